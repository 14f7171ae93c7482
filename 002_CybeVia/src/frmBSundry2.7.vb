' Handles the interactive parts of a bill sundry master form. F3 or Alt+C on the party head field
' opens the account master dialog for adding an account, and Alt+M or Ctrl+M opens it for
' modifying one; the name the dialog returns is copied back into that field. The dialog hands its
' result back through the shared Master_F3 and Master_AltM values, which this code reads after the
' dialog closes and clears once it has used them. Changing the "percentage applied on" choice
' shows the controls that belong to that option and hides the rest. Buttons switch tabs.
' ModMasterCode holds the code of the master on screen, and stepping to the previous or next
' master reloads the form only when a neighbour is found.
Partial Public Class frmBSundry2
    Inherits System.Windows.Forms.Form

    Private Sub txtPartyHeadPost_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartyHeadPost.Text_KeyDown
        ' F3 or Alt+C starts adding a new account from inside this form.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Users without add permission for accounts get no response to the shortcut.
            If ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a leftover value cannot be taken
            ' for a newly added account; if it is still empty afterwards, nothing was added.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' once the result has been read.
            frmAccount.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The list is replaced with the single new name and that entry is selected, so the
                ' text box and the list selection agree; both shared result values are then
                ' cleared.
                txtPartyHeadPost.ListBox1.Items.Clear()
                txtPartyHeadPost.ListBox1.Items.Add(Master_F3)
                txtPartyHeadPost.ListBox1.SelectedIndex = 0
                txtPartyHeadPost.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            End If
        End If
        ' Alt+M or Ctrl+M opens the account currently named in the field for modification.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' Single quotes are doubled before the name-to-code lookup, so a name typed as A'B is
            ' passed as A''B.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtPartyHeadPost.TextBox1.Text.Replace("'", "''"), 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' An empty Master_AltM after the dialog leaves the field unchanged.
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtPartyHeadPost.ListBox1.Items.Clear()
                txtPartyHeadPost.ListBox1.Items.Add(Master_AltM)
                txtPartyHeadPost.ListBox1.SelectedIndex = 0
                txtPartyHeadPost.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub


    Private Sub txtPrvBSNo_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrvBSNo.Text_Change
        ' Val reads the leading number in the text, so "2" shows the consolidated amount field,
        ' while "1", blank or non-numeric text (which Val reads as 0) hides it.
        If Val(txtPrvBSNo.TextBox1.Text) > 1 Then
            txtConsBSAmt.Visible = True
            lblConsBSAmt.Enabled = True
        Else
            txtConsBSAmt.Visible = False
            lblConsBSAmt.Enabled = False
        End If
    End Sub

    Private Sub txtPerAppOn_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerAppOn.Text_Change
        ' Each recognised option enables only its own dependent controls and hides the controls of
        ' the other options.
        If txtPerAppOn.TextBox1.Text = "Previous Bill Sundry Amount" Then
            HideSelectiveTotalFields()
            lblPrvBS.Enabled = True
            txtPrvBSNo.Visible = True
            lblBSCalOn.Enabled = False
            txtBSCaluOn.Visible = False
            txtAccCalOn.Visible = False
            lblBSCalAcc.Enabled = False
        ElseIf txtPerAppOn.TextBox1.Text = "Other Bill Sundry" Then
            HideSelectiveTotalFields()
            lblBSCalOn.Enabled = True
            txtBSCaluOn.Visible = True
            txtAccCalOn.Visible = True
            lblBSCalAcc.Enabled = True
            lblPrvBS.Enabled = False
            txtPrvBSNo.Visible = False
        ElseIf txtPerAppOn.TextBox1.Text = "Selective Total" Then
            ' Selective Total hides the previous-sundry and other-sundry controls and enables the
            ' group; each amount field inside the group then depends on its own configuration
            ' flag.
            lblBSCalOn.Enabled = False
            txtBSCaluOn.Visible = False
            txtAccCalOn.Visible = False
            lblBSCalAcc.Enabled = False
            lblPrvBS.Enabled = False
            txtPrvBSNo.Visible = False

            KpGroup1.Enabled = True
            Label17.Enabled = True
            TxtSelListAmt.Visible = True
            Label18.Enabled = True
            TxtSelTaxAmt.Visible = True
            Label19.Enabled = True
            TxtSelItmMrp.Visible = True
            Label24.Enabled = True
            ' The five discount amount fields appear only when item-wise discount is enabled in
            ' the inventory configuration.
            If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = True Then
                TxtSelDiscAmt1.Visible = True
                Label31.Enabled = True
                TxtSelDiscAmt2.Visible = True
                Label23.Enabled = True
                TxtSelDiscAmt3.Visible = True
                Label21.Enabled = True
                TxtSelDiscAmt4.Visible = True
                Label20.Enabled = True
                TxtSelDiscAmt5.Visible = True
            Else
                TxtSelDiscAmt1.Visible = False
                Label31.Enabled = False
                TxtSelDiscAmt2.Visible = False
                Label23.Enabled = False
                TxtSelDiscAmt3.Visible = False
                Label21.Enabled = False
                TxtSelDiscAmt4.Visible = False
                Label20.Enabled = False
                TxtSelDiscAmt5.Visible = False
            End If
            ' The five markup amount fields follow the item-wise markup setting in the same way.
            If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = True Then
                Label25.Enabled = True
                TxtSelMarkAmt1.Visible = True
                Label33.Enabled = True
                TxtSelMarkAmt2.Visible = True
                Label37.Enabled = True
                TxtSelMarkAmt3.Visible = True
                Label26.Enabled = True
                TxtSelMarkAmt4.Visible = True
                Label27.Enabled = True
                TxtSelMarkAmt5.Visible = True
            Else
                Label25.Enabled = False
                TxtSelMarkAmt1.Visible = False
                Label33.Enabled = False
                TxtSelMarkAmt2.Visible = False
                Label37.Enabled = False
                TxtSelMarkAmt3.Visible = False
                Label26.Enabled = False
                TxtSelMarkAmt4.Visible = False
                Label27.Enabled = False
                TxtSelMarkAmt5.Visible = False
            End If
            If GlobalConstant.ConfInventoryVij.EnableNotional = True Then
                Label28.Enabled = True
                TxtSelNotionalAmt.Visible = True
            Else
                Label28.Enabled = False
                TxtSelNotionalAmt.Visible = False
            End If

            ' Cess and additional cess fields follow the GST configuration flags.
            If GlobalConstant.ConfGSTVij.EnableCess = True Then
                Label30.Enabled = True
                TxtSelSurAmt.Visible = True
            Else
                Label30.Enabled = False
                TxtSelSurAmt.Visible = False
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True Then
                Label35.Enabled = True
                TxtSelAcessAmt.Visible = True
            Else
                Label35.Enabled = False
                TxtSelAcessAmt.Visible = False
            End If
        Else
            ' Any other text, including an empty field, hides every dependent control.
            lblBSCalOn.Enabled = False
            txtBSCaluOn.Visible = False
            txtAccCalOn.Visible = False
            lblBSCalAcc.Enabled = False
            lblPrvBS.Enabled = False
            txtPrvBSNo.Visible = False

            HideSelectiveTotalFields()
        End If
    End Sub

    ''' <summary>
    ''' Disables the selective total group and hides all of its fields, whatever the configuration
    ''' flags say; the Selective Total branch then shows only the fields whose flags are on.
    ''' </summary>
    Private Sub HideSelectiveTotalFields()
        KpGroup1.Enabled = False
        Label17.Enabled = False
        TxtSelListAmt.Visible = False
        Label18.Enabled = False
        TxtSelTaxAmt.Visible = False
        Label19.Enabled = False
        TxtSelItmMrp.Visible = False
        Label24.Enabled = False
        TxtSelDiscAmt1.Visible = False
        Label31.Enabled = False
        TxtSelDiscAmt2.Visible = False
        Label23.Enabled = False
        TxtSelDiscAmt3.Visible = False
        Label21.Enabled = False
        TxtSelDiscAmt4.Visible = False
        Label20.Enabled = False
        TxtSelDiscAmt5.Visible = False
        Label25.Enabled = False
        TxtSelMarkAmt1.Visible = False
        Label33.Enabled = False
        TxtSelMarkAmt2.Visible = False
        Label37.Enabled = False
        TxtSelMarkAmt3.Visible = False
        Label26.Enabled = False
        TxtSelMarkAmt4.Visible = False
        Label27.Enabled = False
        TxtSelMarkAmt5.Visible = False
        Label28.Enabled = False
        TxtSelNotionalAmt.Visible = False
        Label30.Enabled = False
        TxtSelSurAmt.Visible = False
        Label35.Enabled = False
        TxtSelAcessAmt.Visible = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Tabs are selected by position, so reordering the tab pages changes which page each of
        ' these buttons opens.
        TabControl1.SelectTab(0)
    End Sub

    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        TabControl1.SelectTab(1)
    End Sub
    Private Sub PageUp_MasterPrv()
        ' The previous-name lookup takes the name as typed; the name it returns is escaped for
        ' the name-to-code lookup.
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "BSundry").Replace("'", "''"), 9)
        ' A zero code means no previous master was found, so the code of the name currently shown
        ' is restored and the form is not reloaded.
        If ModMasterCode = 0 Then
            ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 9)
        Else
            ' With a valid previous code, the form is filled with that master's details.
            ModifyMaster_Load()
        End If

    End Sub

    Private Sub PageDown_MasterNext()
        ' Moving to the next master needs a master already on screen; a zero code means there is
        ' none.
        If ModMasterCode = 0 Then
            Exit Sub
        Else
            ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "BSundry").Replace("'", "''"), 9)
            ' As with the previous master, a missing next master restores the current code so
            ' ModMasterCode stays in step with the name shown.
            If ModMasterCode = 0 Then
                ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 9)
            Else
                ModifyMaster_Load()
            End If
        End If
    End Sub
End Class
