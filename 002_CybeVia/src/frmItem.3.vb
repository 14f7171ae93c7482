' Handles keyboard commands for an item master form. Captions raised by KpBackScreen1's ShortCutId
' event and raw keys pressed on the form lead to the same actions: help, configuration, pasting a
' copied master, the list, quit, save, copy or duplicate, delete, and paging between masters.
' Shared fields carry results across dialogs: YesNoClick is preset before each yes/no dialog and
' read after it. GlobalConstant.CopiedMaster holds the master code kept on the clip board, and
' ModMasterCode2 tells the caller which master was open on exit. FirstTime_Keypress, set by the
' KeyPress handler, decides whether Escape quits at once or asks first.
Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the sender's Text caption, compared as exact strings through a late-bound
    ''' call. A caption that matches no branch does nothing.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        ElseIf sender.text = "Alt C - Copy" Then
        ElseIf sender.text = "Alt V - Paste" Then
            ' A CopiedMaster of 0 means nothing was copied; a negative value matches neither
            ' branch, so nothing happens.
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 Then
                ' YesNoClick is reset to 0 so that closing the dialog without answering counts as
                ' No. A value of 27 is also treated as a refusal.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The copied master is loaded by pointing ModMasterCode at it for the duration of
                ' ModifyMaster_Load. ModMasterCode is then reset to 0, so the form no longer
                ' refers to the source master. Stock quantity and value are cleared so the pasted
                ' fields do not carry them over.
                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
                txtStkQty.TextBox1.Text = "0.00"
                txtStkValue.TextBox1.Text = "0.00"
            End If


        ElseIf sender.text = "F11 - Show List" Then
            frmListFilter.NewMasterType1 = 6
            frmListFilter.ShowDialog(Me)
            frmListFilter.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            ' Tells the caller which master was open. Mono validates a dialog's fields on Close (.NET does not): quitting leaves them unchecked.
            ModMasterCode2 = ModMasterCode
            ' The flag is cleared only around Close and restored straight after, so validation
            ' stays on for the rest of the form's life.
            bValidateTextBox = False : Me.Close() : bValidateTextBox = True
        ElseIf sender.text = "F2/Alt S - Save" Then
            ' Matches the button: while Save is disabled the shortcut does nothing.
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' The OK button is relabelled Copy and Cancel is relabelled Duplicate, so 1 means Copy
            ' and 0 means Duplicate. Presetting 1 makes a dialog closed without a choice fall into
            ' the Copy branch.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' Duplicate opens a second instance of this form modally, seeded with the current
                ' code and Master_Duplicate set, and also records the code in CopiedMaster. Copy
                ' only records the code and confirms it, and only when a master is loaded.
                Dim FRM As New frmItem

                GlobalConstant.CopiedMaster = ModMasterCode
                FRM.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                FRM.ModMasterCode = Me.ModMasterCode
                FRM.Master_Duplicate = True
                FRM.ShowDialog(Me)
                FRM.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                GlobalConstant.CopiedMaster = ModMasterCode
            End If
        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 And ConfUserControl.MasterDetails.Item_Delete And ConfUserControl.MasterDetails.Item_Modify Then
            ' Codes below 1390 are refused with the predefined-master message. For example, code
            ' 1200 stops here and code 1500 goes on to the next check.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If
            ' A non-blank result from GetMasterExistInMaster blocks deletion and is itself shown
            ' as the reason. The function is called twice: once to test and once for the message.
            If Len(Trim(GetMasterExistInMaster(Me.ModMasterCode))) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(Me.ModMasterCode)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' After deleting, ModMasterCode2 is set to 0 so the caller sees no open master.
                ' The form then closes without toggling bValidateTextBox, unlike Quit.
                MasterStuctures.DeleteMaster(Me.ModMasterCode, False)
                ModMasterCode2 = 0
                Me.Close()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Key-level counterpart of the shortcut handler. A disabled form swallows every key so nothing
    ''' below runs.
    ''' </summary>
    Private Sub frmItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Me.Enabled = False Then
            e.SuppressKeyPress = True
            e.Handled = True
            Exit Sub
        End If
        ' Before any character key has been typed, Escape quits immediately; afterwards it asks
        ' first. Master_F3 and Master_AltM are cleared on both paths.
        If e.KeyCode = Keys.Escape And FirstTime_Keypress = False Then
            If cmdQuit.Enabled = False Then Exit Sub
            Master_F3 = "" : Master_AltM = ""
            ModMasterCode2 = ModMasterCode
            bValidateTextBox = False : Me.Close() : bValidateTextBox = True
        ElseIf e.KeyCode = Keys.Escape And FirstTime_Keypress = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            Master_F3 = "" : Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Only an explicit 1 quits. Either way the handler exits here, so Escape triggers no
            ' other key logic.
            If YesNoClick = 1 Then
                ModMasterCode2 = ModMasterCode
                bValidateTextBox = False : Me.Close() : bValidateTextBox = True
            End If
            Exit Sub
        End If
        ' ShortcutUniverse is looked up twice, with keys built from the Alt flag or the Control
        ' flag joined to the key code text. On a match, the key is forwarded to KpBackScreen1 with
        ' a "True" prefix and handling stops. Otherwise the bare code is forwarded unless a
        ' KPListBox or KPGridW has focus, and handling continues below.
        If ShortcutUniverse(CStr(e.Alt) & CStr(e.KeyCode)) = True Or ShortcutUniverse(CStr(e.Control) & CStr(e.KeyCode)) = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(e.KeyCode)
            Exit Sub
        ElseIf Not Me.ActiveControl.GetType().Name = "KPListBox" And Not Me.ActiveControl.GetType().Name = "KPGridW" Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = CStr(e.KeyCode)
        End If
        ' F4 runs Button18_Click even while cmdQuit is disabled.
        If e.KeyCode = Keys.F4 Then Button18_Click(sender, e)

        ' The first branch takes every Ctrl+S and Alt+S, plus F2 when Button16 is visible and Save
        ' is enabled. Because And binds tighter than Or, the second branch in practice sees only
        ' F2 in the other cases. There, F2 moves to the next tab when a name is entered, or else
        ' focuses the name box.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Me.Button16.Visible = True And Me.cmdSave.Enabled = True) Then
            If Me.cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            If Len(txtName.TextBox1.Text) > 0 Then
                If TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then Me.TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            Else
                txtName.Focus()
            End If
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            Me.TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        End If
        ' Alt+V repeats the paste logic of the shortcut handler, guarded by cmdQuit.
        If e.KeyCode = Keys.V And e.Alt Then
            If cmdQuit.Enabled = False Then Exit Sub
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
                txtStkQty.TextBox1.Text = "0.00"
                txtStkValue.TextBox1.Text = "0.00"
            End If
        ElseIf e.KeyCode = Keys.F11 And e.Alt = False Then
            If cmdQuit.Enabled = False Then Exit Sub
            frmListFilter.NewMasterType1 = 6
            frmListFilter.ShowDialog(Me)
            frmListFilter.Dispose()
        End If
        ' Plain F12 offers copy or duplicate. Because this is an If/ElseIf pair, the delete keys
        ' below are only checked when the key is not a plain F12.
        If e.KeyCode = Keys.F12 And e.Alt = False Then
            If cmdQuit.Enabled = False Then Exit Sub

            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                Dim FRM As New frmItem

                GlobalConstant.CopiedMaster = ModMasterCode
                FRM.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                FRM.ModMasterCode = Me.ModMasterCode
                FRM.Master_Duplicate = True
                FRM.ShowDialog(Me)
                FRM.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                GlobalConstant.CopiedMaster = ModMasterCode
            End If
        ElseIf (e.KeyCode = Keys.D And e.Alt Or e.KeyCode = Keys.F8) And ModMasterCode > 0 And ConfUserControl.MasterDetails.Item_Delete And ConfUserControl.MasterDetails.Item_Modify Then
            If cmdQuit.Enabled = False Then Exit Sub
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf ModMasterCode > 0 Then
                If Len(Trim(GetMasterExistInMaster(Me.ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(Me.ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    MasterStuctures.DeleteMaster(Me.ModMasterCode, False)
                    ModMasterCode2 = 0
                    Me.Close()
                End If
            End If
        End If
        ' PageUp and PageDown call PageUp_MasterPrv or PageDown_MasterNext and then return focus
        ' to txtName. Both are guarded by cmdQuit.
        If e.KeyCode = Keys.PageUp Then
            If cmdQuit.Enabled = False Then Exit Sub
            PageUp_MasterPrv()
            txtName.Focus()
        ElseIf e.KeyCode = Keys.PageDown Then
            If cmdQuit.Enabled = False Then Exit Sub
            PageDown_MasterNext()
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' KeyPress follows KeyDown, so the KeyDown of the very first character still sees
    ''' FirstTime_Keypress as False. Once set, the flag is never cleared by this code, so every
    ''' later Escape asks before quitting.
    ''' </summary>
    Private Sub frmItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        FirstTime_Keypress = True
    End Sub

End Class
