''' <summary>
''' Edits one master record of type 7, the type used for every name lookup here. ModMasterCode
''' selects the record, and 0 means a new entry. On load, the form reads the rights in
''' ConfUserControl.MasterDetails to decide what can be saved and which shortcut labels show, then
''' ModifyMaster_Load fills the fields through C_MConfig.LoadCurrency when a code is set. Keys
''' arrive two ways, through frmCurrency_KeyDown and through the backscreen's ShortCutId event,
''' which matches on the label text; both lead to the same copy, paste, delete, save, quit and
''' paging actions. Copy and paste go through a shared CopiedMaster value. cmdSave_Click checks
''' rights and name uniqueness, writes through C_MConfig.SetCurrencyMaster, and passes the saved
''' name out through Master_F3 or Master_AltM.
''' </summary>
Public Class frmCurrency
    ''' <summary>
    ''' When True, a successful save stores the new name in Master_F3 and closes the form instead of
    ''' clearing it for another entry.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the record being edited. 0 puts the form in add mode, and the paste and duplicate
    ''' paths reset it to 0 after loading so that the next save adds a record.
    ''' </summary>
    Public ModMasterCode As Integer = New Integer
    ''' <summary>
    ''' Set by the F12 duplicate path on a fresh instance. Load then copies the source record into
    ''' the fields and drops back to add mode.
    ''' </summary>
    Public Master_Duplicate As Boolean
    Private Sub KpBackScreen1_Load(sender As Object, e As EventArgs) Handles KpBackScreen1.Load
        ' The backscreen raises Load with the clicked label as sender, so the label text tells
        ' which action was chosen.
        If sender.text = "Alt.F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        End If
    End Sub
    Private Sub PageUp_MasterPrv()
        ' Paging needs a current record to start from, so it does nothing in add mode.
        If ModMasterCode = 0 Then Exit Sub
        ' Holds the current code so the form can return to it when there is no earlier record.
        Dim ModMasterCode1 As Long
        ModMasterCode1 = ModMasterCode
        ' The neighbouring name is turned back into a code. Single quotes are doubled first, as
        ' for a SQL string literal, so a name such as O'Rand becomes O''Rand.
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Currency").Replace("'", "''"), 7, 0)
        ' A result of 0 means no earlier record was found. The old code is restored so the form
        ' stays on the record it was showing.
        If ModMasterCode = 0 Then
            ModMasterCode = ModMasterCode1
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        If ModMasterCode = 0 Then ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Currency").Replace("'", "''"), 7, 0)
        ModifyMaster_Load()
    End Sub
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub
        Dim ModMasterCode1 As Long
        ModMasterCode1 = ModMasterCode
        ' The next record is found by the current name in the same way as in PageUp_MasterPrv.
        ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "Currency").Replace("'", "''"), 7, 0)
        ' Here the end of the list is detected when the lookup returns the same code again.
        If ModMasterCode1 = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ModifyMaster_Load()
    End Sub
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Each branch compares sender.text with the caption set on a shortcut label in
        ' frmCurrency_Load, so changing a caption in one place and not the other disconnects the
        ' action.
        If sender.text = "Alt F1 - Help" Then  '''''''''''''''''''''''''''''''''''''''''''''''''''''' Help
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        ElseIf sender.text = "Alt C - Copy" Then '''''''''''''''''''''''''''''''''''''''''''''''''''''' Copy to Clipboard
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Master Copied !"
            frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' With a code of 0 (add mode), this stores 0, and a later paste then reports that
            ' nothing is available.
            CopiedMaster = ModMasterCode

        ElseIf sender.text = "Alt V - Paste" Then '''''''''''''''''''''''''''''''''''''''''''''''' Paste From Clipboard
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            ElseIf CopiedMaster > 0 Then
                ' YesNoClick is cleared before the dialog so that closing it without an answer
                ' counts as a refusal. Either 0 or 27 afterwards aborts the action.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The copied record is loaded into the fields only. Resetting the code to 0
                ' afterwards keeps the form in add mode, so saving adds a new record with that
                ' data.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf sender.text = "F11 - Show List" Then '''''''''''''''''''''''''''''''''''''''''''''''''''''' alt S - Show Master List
            frmMasterList.NewMasterType = 7
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()

        ElseIf sender.text = "Esc - Quit" Then '''''''''''''''''''''''''''''''''''''''''''''''''''''' Quit Entry Screen
            Me.Close()

        ElseIf sender.text = "F2/Alt S - Save" Then ''''''''''''''''''''''''''''''F2 - Save F2''''''''''''''''''''''''''''''''''''''''''''
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)

        ElseIf sender.text = "F12- Copy/Duplicate" Then '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' Duplicate
            ' Duplicating opens a second modal instance of this form, which loads the current
            ' record and then switches itself to add mode during its own Load.
            Dim frm3 As New frmCurrency : frm3.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
            frm3.ModMasterCode = ModMasterCode : frm3.Master_Duplicate = True
            frm3.ShowDialog(Me)
            frm3.Dispose()

        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 And _
                ConfUserControl.MasterDetails.Currency_Delete = True And ConfUserControl.MasterDetails.Currency_Modify = True Then '''''''''''''''''''''''''''''''''''''''''''''' Delete Master 
            ' Codes below 1390 are refused as predefined masters.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                ' A non-blank result from GetMasterExistInMaster blocks the delete, and that text
                ' is shown to the user as the reason.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The form closes after deleting because the record it shows no longer exists.
                DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If

        ElseIf sender.text = "Alt. X - Activate" Then '''''''''''''''''''''''''''''''''''''''''''''''' Activate 
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            Exit Sub
        End If
    End Sub
    Private Sub frmCurrency_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The lookup key is the modifier flag's text followed by the key code's text, checked once
        ' for Alt and once for Control. On a match, the key is handed to the backscreen instead of
        ' running the local actions below.
        If ShortcutUniverse(CStr(e.Alt) & CStr(e.KeyCode)) = True Or ShortcutUniverse(CStr(e.Control) & CStr(e.KeyCode)) = True Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
        Else
            ' Keys are not forwarded while a KPListBox or KPGridW control has focus, presumably
            ' leaving those keys to the focused control.
            If Not Me.ActiveControl.GetType.Name = "KPListBox" And Not Me.ActiveControl.GetType.Name = "KPGridW" Then
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
            If e.KeyCode = Keys.C And e.Alt = True Then '''''''''''''''''''''''''''''''''''''''''''''''''''''' Copy to Clipboard
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            ElseIf e.KeyCode = Keys.V And e.Alt = True Then '''''''''''''''''''''''''''''''''''''''''''''' Paste From Clipboard
                If CopiedMaster = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "No Master Available !"
                    frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                ElseIf CopiedMaster > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                    frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ModMasterCode = CopiedMaster
                    ModifyMaster_Load()
                    ModMasterCode = 0
                End If

            ElseIf (e.KeyCode = Keys.D And e.Alt = True Or e.KeyCode = Keys.F8) And _
                    ConfUserControl.MasterDetails.Currency_Delete = True And ConfUserControl.MasterDetails.Currency_Modify = True Then '''''''''''''''''''''''''''''''''''''' Delete
                ' Unlike the ShortCutId path, this check needs both bounds, because ModMasterCode
                ' may be 0 here. A 0 code falls through to the guard at 193.
                If ModMasterCode < 1390 And ModMasterCode > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                Else
                    If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                    If ModMasterCode > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.delete
                        frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                        frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        DeleteMaster(ModMasterCode, 0)
                        Me.Close()
                    End If
                End If
            End If
            ' And binds tighter than Or, so this reads as (S with Alt) or F2. F2 saves even with
            ' modifiers held.
            If e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then ''''''''''''''''''''''''''''''F2 - Save F2''''''''''''''''''''''''''''''''' Save
                ' Saving is disabled when the user lacks rights for the current mode, and the
                ' shortcut respects that.
                If cmdSave.Enabled = False Then Exit Sub
                cmdSave_Click(sender, e)
            End If
            If e.KeyCode = Keys.Escape Then   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' Quit
                ' Clearing both hand-back names before closing tells the caller that nothing was
                ' saved.
                Master_F3 = ""
                Master_AltM = ""
                Me.Close()
            End If
            ' Keys.Prior and Keys.Next are the Page Up and Page Down keys.
            If e.KeyCode = Keys.Prior Then
                PageUp_MasterPrv()
            End If
            If e.KeyCode = Keys.Next Then
                PageDown_MasterNext()
            End If
        End If

    End Sub


    Private Sub frmCurrency_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form fills the screen width. It sits just below the top and is 112 pixels shorter
        ' than ScreenHeight.
        KpBackScreen1.frm = Me : Me.Height = ScreenHeight - 112 : Me.Width = ScreenWidth : Me.Left = 0 : Me.Top = 22
        KpBackScreen1.Left = 0 : KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        KpBackScreen1.BottomGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        KpBackScreen1.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        KpBackScreen1.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        KpBackScreen1.lblTitle.Text = "Add Currency Master"


        ' The order of these items defines the stored CurrencyMode: index 0 is BPA and index 1 is
        ' APB. ModifyMaster_Load and cmdSave_Click both rely on this order.
        txtCurrMode.ListBox1.Items.Add("BPA")
        txtCurrMode.ListBox1.Items.Add("APB")
        txtCurrMode.ListBox1.Text = "BPA"
        txtCurrMode.TextBox1.Text = "BPA"
        txtCurrMode.ListBox1.SelectedIndex = 0
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        ' Delete and Duplicate are shown only when editing an existing record. Delete's visibility
        ' is decided again further down, after the rights are read.
        KpBackScreen1.lbl_Short4.Visible = False
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If
        ' Editing needs Currency_Modify. Currency_Add is checked only for a new or duplicated
        ' currency.
        If ConfUserControl.MasterDetails.Currency_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.Currency_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        ' Delete's label is reset here so that only the rights check below can show it.
        KpBackScreen1.lbl_Short4.Visible = False
        If ConfUserControl.MasterDetails.Currency_Delete = True And ConfUserControl.MasterDetails.Currency_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        If ConfUserControl.MasterDetails.Currency_List = False Then KpBackScreen1.lbl_Short7.Visible = False
        ' Existing data is loaded only after the rights-based setup, so the fields are filled
        ' regardless of whether saving is allowed.
        If ModMasterCode > 0 Then ModifyMaster_Load()

        ' Runs after ModifyMaster_Load has filled the fields. The unchanged name then collides
        ' with the source record, so the save is refused until the user renames it, as the message
        ' says.
        If Master_Duplicate = True Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub
    Private Sub ModifyMaster_Load()
        ' Reads the record for ModMasterCode. Callers must set the code first; the paste path sets
        ' it just before calling.
        Dim udtMasterCurrency As GALRAZO.MasterConfig.udtMasterCurrency = C_MConfig.LoadCurrency(ModMasterCode)

        txtName.TextBox1.Text = udtMasterCurrency.Name
        txtCurrencyString.TextBox1.Text = udtMasterCurrency.CurrencyString
        txtSubString.TextBox1.Text = udtMasterCurrency.CurrencySubString
        ' The stored mode is used as a list index, matching the item order set in
        ' frmCurrency_Load.
        txtCurrMode.ListBox1.SelectedIndex = udtMasterCurrency.CurrencyMode
        ' The text box mirrors the list's selected text, so it shows the mode name rather than the
        ' number.
        txtCurrMode.TextBox1.Text = txtCurrMode.ListBox1.Text

        ' The audit line appears only when both user-detail and checklist options are enabled. It
        ' is built as "(" plus optional added and modified parts plus ")".
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim Rset As ADODB.Recordset = New ADODB.Recordset
            Rset.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' The first checklist row with method 1 for this code gives who added it and when.
            Rset = C_EQ.RunSqLQueryreturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If Rset.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & _
                                                                    "Added By - " & Rset.Fields("username").Value & "  " & Rset.Fields("entrydate").Value
            Rset.Close()

            ' The text is only longer than 5 characters if the "Added By" part was appended, so
            ' the separator goes in only when something precedes it. With no add entry, the text
            ' stays "(".
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "

            ' Only the most recent modification counts, chosen by entrydate1 in descending order.
            Rset = C_EQ.RunSqLQueryreturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If Rset.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & _
                                                                   " Modify By - " & Rset.Fields("username").Value & "  " & Rset.Fields("entrydate").Value
            Rset.Close()

            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        ' Quitting clears both hand-back names so the caller sees no saved master.
        Master_F3 = ""
        Master_AltM = ""
        Me.Close()
    End Sub

    Private Sub KpTextBox3_Text_LostFocus(sender As Object, e As EventArgs) Handles txtSubString.Text_LostFocus
    End Sub

    Private Sub txtName_Load(sender As Object, e As EventArgs) Handles txtName.Load
    End Sub

    Private Sub txtName_Validated(sender As Object, e As EventArgs) Handles txtName.Validated
        ' Validation is skipped entirely while bValidateTextBox is False.
        If bValidateTextBox = False Then Exit Sub   ''' return if the text box is not validated
        Dim STR21 As String

        ' A blank name is only reported when refreshTest is True as well.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' A name clashes only when it belongs to a different record. Example: while editing code
        ' 1500, a lookup returning 1500 passes, but in add mode (code 0) the same lookup is
        ' rejected.
        If C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 7, 0) > 0 And ModMasterCode <> _
        C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 7, 0) Then
            ' The message tells whether the clashing record is deactivated, since such a record
            ' may not appear in the usual lists.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 7, 0)) = True Then
                STR21 = "Master Name Already Exists as Deactivated Master."
            Else : STR21 = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = STR21
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    Private Sub txtSubString_Load(sender As Object, e As EventArgs) Handles txtSubString.Load
    End Sub

    Private Sub txtCurrencyString_Load(sender As Object, e As EventArgs) Handles txtCurrencyString.Load
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' This repeats the rights check from Load, because the save buttons and shortcuts reach
        ' this method too.
        If ConfUserControl.MasterDetails.Currency_Modify = False And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        Dim udtMasterCurrency As GALRAZO.MasterConfig.udtMasterCurrency

        If Len(Trim(txtName.TextBox1.Text)) = 0 Then    ''''''''TO CHECK IF MASTER NAME IS BLANK IN TEXTBOX
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' Same uniqueness rule as txtName_Validated, but with a single message that does not
        ' mention deactivated records.
        If C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 7, 0) > 0 And ModMasterCode <> _
        C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 7, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            Exit Sub
        End If

        ' Both buttons are disabled during the write so the form can't be saved twice or closed
        ' halfway. They are enabled again at the end.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        With udtMasterCurrency
            ' A MasterCode of 0 goes to SetCurrencyMaster for a new or duplicated record, and the
            ' existing code goes for an edit.
            .MasterCode = ModMasterCode '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''SAving Master...
            .Name = txtName.TextBox1.Text
            .CurrencyString = txtCurrencyString.TextBox1.Text
            .CurrencySubString = txtSubString.TextBox1.Text
            ' The mode is stored as the list position, not its text.
            .CurrencyMode = txtCurrMode.ListBox1.SelectedIndex
        End With
        C_MConfig.SetCurrencyMaster(udtMasterCurrency, CurrentUser)

        ' After an edit, the saved name is passed back through Master_AltM.
        If ModMasterCode > 0 Then
            Master_AltM = udtMasterCurrency.Name ''' save user modified master name in Alt_M variable and close form.
            Me.Close()
        End If
        ' The flag is cleared once used, so a later save on the same instance does not report the
        ' name again.
        If Me.Master_F3New = True Then
            Master_F3 = udtMasterCurrency.Name
            Me.Master_F3New = False
            Me.Close()
        End If


        ' Close does not leave the method, so this reset always runs. In add mode the form stays
        ' open, cleared and refocused for the next entry; the mode list keeps its last selection.
        txtName.TextBox1.Text = ""
        txtSubString.TextBox1.Text = ""
        txtCurrencyString.TextBox1.Text = ""
        txtName.Focus()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub

    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim frmReportLst As New frmReportLst
        ' Opens the history report filtered to this record's code. With a code of 0, the filter
        ' gets 0.
        frmReportLst.NewMasterType = "Mastercodehistory"
        frmReportLst.ReportFilters.Add(ModMasterCode)
        Call frmReportLst.ShowDialog(Me)
        Call frmReportLst.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 in an empty name box copies the name of the type 7 master with the highest code as a
        ' starting point. A box that already has text is left alone.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim Rset As ADODB.Recordset = New ADODB.Recordset
            Rset.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rset = C_EQ.RunSqLQueryreturn("SELECT top 1 Name FROM Master1  where mastertype =" & 7 & " order by code desc ", 1)
            If Rset.RecordCount > 0 Then txtName.TextBox1.Text = Rset.Fields("Name").Value
            Rset.Close()
        End If
    End Sub

End Class
