' Maintains the account master form: keyboard shortcuts on the group and category fields open
' their master dialogs and copy the resulting name back, flag fields switch dependent controls on
' or off, the GST number is checked when its field is left, and buttons and paging routines move
' between tabs and neighbouring accounts. Dialogs pass results back through shared values
' (Master_F3, Master_AltM, YesNoClick), which are read after ShowDialog returns and then reset.
' Paging keeps the current record in ModMasterCode and redraws the form through ModifyMaster_Load.
Imports GALRAZO
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the account group dialog from the group field, to add (F3 or Alt+C) or modify (Alt+M
    ''' or Ctrl+M), and puts the resulting name into the field as its only list entry.
    ''' </summary>
    Private Sub txtGrpName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGrpName.Text_KeyDown
        ' And binds tighter than Or in VB, so this is true for F3 alone or for Alt+C; F3 does not
        ' need Alt.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            ' Without the add permission the key is ignored and no dialog opens.
            If ConfUserControl.MasterDetails.AccountGroup_Add = False Then Exit Sub
            frmAccGrp.Master_F3New = True
            ' Master_F3 is emptied before the dialog so a leftover name from an earlier call
            ' cannot be mistaken for a new one.
            Master_F3 = ""
            frmAccGrp.KpBackScreen1.lblTitle.Text = "Account Group Master - Add"
            frmAccGrp.ShowDialog(Me)
            frmAccGrp.Dispose()

            ' An empty value after the dialog closes leaves the field unchanged.
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' Clearing the list before adding makes the new name the only entry, so SelectedIndex
            ' 0 always selects it.
            txtGrpName.ListBox1.Items.Clear()
            txtGrpName.ListBox1.Items.Add(Master_F3)
            txtGrpName.ListBox1.SelectedIndex = 0
            txtGrpName.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        ' Parsed as (Alt and M) or (Control and M); both combinations open the modify dialog.
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.AccountGroup_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccGrp.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            ' The current text has single quotes doubled before the name is turned into a code, so
            ' a name such as O'Neil is passed as O''Neil.
            frmAccGrp.ModMasterCode = C_MS.MasterName2Code((txtGrpName.TextBox1.Text.Replace("'", "''")), 1)
            frmAccGrp.ShowDialog(Me)
            frmAccGrp.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            End If
            txtGrpName.ListBox1.Items.Clear()
            txtGrpName.ListBox1.Items.Add(Master_AltM)
            txtGrpName.ListBox1.SelectedIndex = 0
            txtGrpName.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub


    ''' <summary>
    ''' Same add and modify flow as the group field, for the category field with the category dialog
    ''' and permissions.
    ''' </summary>
    Private Sub txtCategory1_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCategory1.Text_KeyDown

        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            If ConfUserControl.MasterDetails.AccountCategory_Add = False Then Exit Sub
            frmAccCategory.Master_F3New = True
            Master_F3 = ""
            frmAccCategory.ShowDialog(Me)
            frmAccCategory.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            End If
            txtCategory1.ListBox1.Items.Clear()
            txtCategory1.ListBox1.Items.Add(Master_F3)
            txtCategory1.ListBox1.SelectedIndex = 0
            txtCategory1.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Both shared result values are cleared after an add, so the later modify branch
            ' starts from an empty Master_AltM.
            Master_AltM = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.AccountCategory_Modify = False Then Exit Sub
            frmAccCategory.KpBackScreen1.lblTitle.Text = "Modify Account Category Master"
            ' Same name-to-code lookup as the group field, but with 101 as the second argument.
            frmAccCategory.ModMasterCode = C_MS.MasterName2Code((txtCategory1.TextBox1.Text.Replace("'", "''")), 101)
            frmAccCategory.ShowDialog(Me)
            frmAccCategory.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            End If
            txtCategory1.ListBox1.Items.Clear()
            txtCategory1.ListBox1.Items.Add(Master_AltM)
            txtCategory1.ListBox1.SelectedIndex = 0
            txtCategory1.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    Private Sub txtCategory2_Load(sender As Object, e As EventArgs) Handles txtCategory2.Load

    End Sub

    Private Sub txtPrvDrCr_Load(sender As Object, e As EventArgs) Handles txtPrvDrCr.Load

    End Sub

    Private Sub txtMultiCurrency_Load(sender As Object, e As EventArgs) Handles txtMultiCurrency.Load

    End Sub

    ''' <summary>
    ''' Only the exact values "Y" and "N" change anything; any other text leaves the opening balance
    ''' controls as they are.
    ''' </summary>
    Private Sub txtMultiCurrency_Text_Change(sender As Object, e As EventArgs) Handles txtMultiCurrency.Text_Change

        ' With "Y" the opening balance and its Dr/Cr field are disabled; "N" enables both again.
        If txtMultiCurrency.TextBox1.Text = "Y" Then
            txtOpnBal.Enabled = False : txtOpDrCr.Enabled = False
        ElseIf txtMultiCurrency.TextBox1.Text = "N" Then
            txtOpnBal.Enabled = True : txtOpDrCr.Enabled = True
        End If

    End Sub

    Private Sub txtOpnBal_Load(sender As Object, e As EventArgs) Handles txtOpnBal.Load

    End Sub
    ''' <summary>
    ''' Shows the progress bar and advances it in 50 steps before hiding it again.
    ''' </summary>
    Private Sub loadProg()
        Dim i As Integer

        For i = 1 To 50
            KpBackScreen1.ProgBar.Visible = True
            ' i runs from 1 to 50, so the value goes 2, 4, ... 100 and ends exactly at 100.
            KpBackScreen1.ProgBar.Value = i * 2
            ' DoEvents before and after the short sleep lets the form repaint the bar while the
            ' loop blocks the UI thread.
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        KpBackScreen1.ProgBar.Visible = False
    End Sub

    Private Sub txtGST_Load(sender As Object, e As EventArgs) Handles txtGST.Load

    End Sub

    Private Sub txtGST_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGST.Text_KeyDown

    End Sub
    Private Sub txtGST_Text_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGST.Text_KeyPress

    End Sub
    ''' <summary>
    ''' Checks the GST number against the dealer type, the state and a fixed character layout when
    ''' the field is left. Each warning lets the user continue or go back, and each one ends the
    ''' checks.
    ''' </summary>
    Private Sub txtGST_Validated(sender As Object, e As EventArgs) Handles txtGST.Validated


        Dim i As Integer
        Dim s As Char
        Dim TT As Boolean

        ' The checks run only for India and only while refreshTest is True.
        If txtCountry.TextBox1.Text <> "India" Then
            Exit Sub
        End If


        If refreshTest = False Then
            Exit Sub
        End If

        ' Unregistered dealer with a GSTIN: Yes switches the type to Registered and stops; No
        ' clears the GSTIN and the checks below continue on the empty value.
        If txtTypeDealer.TextBox1.Text = "Un-Registered" And Len(txtGST.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.lblTitle.Text = "Warning !"
            frmMsgYesNo.lblMsg.Text = "Account type is Un-Registered. Do you want to change it to Register?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                txtTypeDealer.Focus()
                txtTypeDealer.TextBox1.Text = "Registered"
                Exit Sub
            Else
                txtGST.TextBox1.Text = ""
                txtCSTTINNo.Focus()
            End If
        End If

        ' Any type other than the exact text "Un-Registered" counts as registered here.
        If txtTypeDealer.TextBox1.Text <> "Un-Registered" And Len(txtGST.TextBox1.Text) = 0 Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Warning !"
            frmMsgYesNo.lblMsg.Text = "Type of dealer is Registered but GSTIN is missing. Do you want to convert it to unregistered ?"
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Yes converts the dealer to unregistered and marks that field valid, so the remaining
            ' checks are skipped.
            If YesNoClick = 1 Then
                txtTypeDealer.TextBox1.Text = "Un-Registered"
                txtTypeDealer.TextListValid = TextListValid.ValidTrue
                txtTypeDealer.Focus()
                ' Focus moves first, then a space is queued, then the text is written again and
                ' EnterKey_NotValid is set, in that order.
                SendKeys.Send(" ")
                txtTypeDealer.TextBox1.Text = "Un-Registered"
                EnterKey_NotValid = True
                Exit Sub
            ElseIf YesNoClick = 0 Then
                txtGST.Focus()
                Exit Sub
            End If
        ElseIf txtTypeDealer.TextBox1.Text <> "Un-Registered" And Len(txtGST.TextBox1.Text) <> 15 Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Warning !"
            frmMsgYesNo.lblMsg.Text = "GSTTIN/UIN should be of 15 digits. Would you like to Continue ?"
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Continuing keeps the length as entered and only confirms the dealer type as
            ' Registered.
            If YesNoClick = 1 Then
                txtTypeDealer.TextBox1.Text = "Registered"
                txtTypeDealer.ListBox1.Text = "Registered"
                txtTypeDealer.TextListValid = TextListValid.ValidTrue
                Exit Sub
            ElseIf YesNoClick = 0 Then
                txtGST.Focus()
                Exit Sub
            End If
        End If
        ' Without a state the prefix and layout checks cannot run.
        If Len(txtState.TextBox1.Text) = 0 Then
            Exit Sub
        End If
        If txtTypeDealer.TextBox1.Text = "Un-Registered" Then
            Exit Sub
        End If
        If txtTypeDealer.TextBox1.Text <> "Un-Registered" Then
            If Len(txtGST.TextBox1.Text) > 0 Then


                ' The first two characters are read with Val and compared with the state's code;
                ' "27..." gives 27, and a non-numeric prefix gives 0.
                If MasterState2StateCode(DatabaseFullPath, txtState.TextBox1.Text, 56) <> Val(txtGST.TextBox1.Text.Substring(0, 2)) Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Warning !"
                    ' Format with "00" pads the expected code, so code 7 is shown as "07".
                    frmMsgYesNo.lblMsg.Text = "GSTIN should start with ' " & Format(MasterState2StateCode(DatabaseFullPath, txtState.TextBox1.Text, 56), "00") & " ' " _
                        & "as Party belongs to " & txtState.TextBox1.Text & ". Would you like to Continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        txtGST.Focus()
                    End If
                    Exit Sub
                End If
            End If
            ' TT starts True and is cleared if any of characters 3 to 7 (indices 2 to 6) is a
            ' digit.
            TT = True
            ' Substring(2, 5) needs at least 7 characters; the length checks above make sure of
            ' this on the paths that reach it.
            For i = 0 To Len(txtGST.TextBox1.Text.Substring(2, 5)) - 1
                s = txtGST.TextBox1.Text.Substring(2, 5).Chars(i)
                If IsNumeric(s) = True Then
                    TT = False
                End If
            Next
            If TT = False Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Warning !"
                frmMsgYesNo.lblMsg.Text = "3rd to 7th characters should be alphabetic in GSTIN. Would you like to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Then
                    txtGST.Focus()
                End If
                Exit Sub
            End If
            ' Characters 8 to 11 (indices 7 to 10) must all be digits; a value shorter than 11
            ' ends the checks without a warning.
            If Len(txtGST.TextBox1.Text) >= 11 Then
                TT = True
                For i = 0 To Len(txtGST.TextBox1.Text.Substring(7, 4)) - 1
                    s = txtGST.TextBox1.Text.Substring(7, 4).Chars(i)
                    If IsNumeric(s) = False Then
                        TT = False
                    End If
                Next
                If TT = False Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Warning !"
                    frmMsgYesNo.lblMsg.Text = "8th to 11th characters should be Numberic in GSTIN. Would you like to Continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        txtGST.Focus()
                    End If
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            ' The 12th character (index 11) must not be a digit.
            If Len(txtGST.TextBox1.Text) >= 12 Then


                TT = True
                For i = 0 To Len(txtGST.TextBox1.Text.Substring(11, 1)) - 1
                    s = txtGST.TextBox1.Text.Substring(11, 1).Chars(i)
                    If IsNumeric(s) = True Then
                        TT = False
                    End If
                Next
                If TT = False Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Warning !"
                    frmMsgYesNo.lblMsg.Text = "12th characters should be Alphabet in GSTIN. Would you like to Continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        txtGST.Focus()
                    End If
                    Exit Sub
                End If

            Else
                Exit Sub
            End If
            ' Only the 14th character (index 13) is compared, and only with an uppercase "Z"; the
            ' 13th and 15th characters are not checked.
            If Len(txtGST.TextBox1.Text) >= 14 Then

                If txtGST.TextBox1.Text.Substring(13, 1) <> "Z" Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Warning !"
                    frmMsgYesNo.lblMsg.Text = "14th characters should be 'Z'in GSTIN. Would you like to Continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        txtGST.Focus()
                    End If
                    Exit Sub
                End If
                ' When every check passes, the PAN field is filled with characters 3 to 12 of the
                ' GSTIN, the ten characters starting at index 2.
                txtPan.TextBox1.Text = (txtGST.TextBox1.Text.Substring(2, 10))
            Else
                Exit Sub
            End If
        End If

    End Sub

    Private Sub txtMaintainCr_Load(sender As Object, e As EventArgs) Handles txtMaintainCr.Load


    End Sub

    ''' <summary>
    ''' Any value other than "Y", including empty, hides the maximum credit field and disables its
    ''' label.
    ''' </summary>
    Private Sub txtMaintainCr_Text_Change(sender As Object, e As EventArgs) Handles txtMaintainCr.Text_Change
        If txtMaintainCr.TextBox1.Text = "Y" Then
            txtMaxCr.Visible = True
            lblMaxCrLmt.Enabled = True
        Else
            txtMaxCr.Visible = False
            lblMaxCrLmt.Enabled = False
        End If
    End Sub

    Private Sub txtName_Load_1(sender As Object, e As EventArgs) Handles txtName.Load

    End Sub

    Private Sub txtAlias_Load_1(sender As Object, e As EventArgs) Handles txtAlias.Load

    End Sub

    Private Sub txtRateDep2_Load(sender As Object, e As EventArgs) Handles txtRateDep2.Load

    End Sub

    Private Sub txtRateDep1_Load(sender As Object, e As EventArgs) Handles txtRateDep1.Load

    End Sub

    Private Sub txtAltAdd1_Load(sender As Object, e As EventArgs) Handles txtAltAdd1.Load

    End Sub

    ''' <summary>
    ''' The forward buttons step through tab indexes 1 to 6 and then 8; the back buttons return
    ''' through 6, 4, 3, 2, 1 and 0.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        TabControl1.SelectTab(5)
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        TabControl1.SelectTab(6)
    End Sub

    ''' <summary>
    ''' This jumps from the tab at index 6 straight to index 8; none of these buttons selects index
    ''' 7.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        TabControl1.SelectTab(8)
    End Sub

    ''' <summary>
    ''' Button14 selects the same tab as Button13.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        TabControl1.SelectTab(6)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        TabControl1.SelectTab(0)
    End Sub

    Private Sub txtCompAct_Load(sender As Object, e As EventArgs) Handles txtCompAct.Load

    End Sub

    Private Sub txtIFSCCode_Load(sender As Object, e As EventArgs) Handles txtIFSCCode.Load


    End Sub

    Private Sub txtGrpName_Load(sender As Object, e As EventArgs) Handles txtGrpName.Load

    End Sub
    ''' <summary>
    ''' Val reads the leading number of the text, so "150abc" counts as 150 and non-numeric text
    ''' counts as 0. Only values above 100 are rejected; negatives pass.
    ''' </summary>
    Private Sub txtRateDep2_Text_Change(sender As Object, e As EventArgs) Handles txtRateDep2.Text_Change
        If Val(txtRateDep2.TextBox1.Text) > 100 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = " Not Greater than 100 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' A rejected value is replaced with 0 and focus goes back to the field so a new rate
            ' can be entered.
            txtRateDep2.TextBox1.Text = 0
            txtRateDep2.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtRateDep1_Text_Change(sender As Object, e As EventArgs) Handles txtRateDep1.Text_Change
        ' The annual rate has the same 0 to 100 limit as the half-year rate above.
        If Val(txtRateDep1.TextBox1.Text) > 100 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = " Not Greater than 100 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtRateDep1.TextBox1.Text = 0
            txtRateDep1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Loads the previous account relative to the current name and keeps the current record when no
    ''' previous one exists.
    ''' </summary>
    Private Sub PageUp_MasterPrv()

        ' A code of 0 means no existing account is loaded, so there is nothing to page from.
        If ModMasterCode = 0 Then Exit Sub
        Dim tmpMasterCode As Long

        tmpMasterCode = ModMasterCode
        ' The previous account's name comes from the current name and the "Account" type; its
        ' quotes are doubled and it is turned back into a code with argument 2.
        ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "Account").Replace("'", "''"), 2)

        ' A code of 0 means no previous account; the saved code is put back so the form still
        ' points at the record on screen.
        If ModMasterCode = 0 Then

            ModMasterCode = tmpMasterCode
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        If ModMasterCode = 0 Then
            ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "Account").Replace("'", "''"), 2)
        End If
        ModifyMaster_Load()
    End Sub

    ''' <summary>
    ''' Loads the next account relative to the current name, using the same lookup as the
    ''' previous-record routine.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub
        Dim tmpMasterCode As Long

        tmpMasterCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "Account").Replace("'", "''"), 2)

        ' Here the end is detected when the lookup returns the same code as before, not 0 as in
        ' the previous-record routine; ModMasterCode keeps that same code.
        If tmpMasterCode = ModMasterCode Then

            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ModifyMaster_Load()

    End Sub

End Class
