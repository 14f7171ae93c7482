' Handles keyboard shortcuts and Quit-button hover for the process BOM master form. KeyDown first
' swallows keys while the form is disabled and forwards shortcut keys to KpBackScreen1. It then
' runs at most one command: quit, paste, print, master list, help, copy or duplicate, delete, or
' save. Commands ask the user through shared frmMsgYesNo or frmMsgOk dialogs, which are shown
' modally and disposed each time, and they read the choice back from the shared YesNoClick value.
' CopiedMaster carries a master code between forms as a clipboard, and ModMasterCode holds the
' code of the master being edited.
Option Explicit On


Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        ' Clears the shared CompInfo.bValidateTextBox flag while the pointer is over Quit;
        ' MouseLeave sets it back to True.
        CompInfo.bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        CompInfo.bValidateTextBox = True
    End Sub

    Private Sub FrmProcessBOM_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub FrmProcessBOM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' A disabled form consumes every key so that no command below can run.
        If Me.Enabled = False Then
            e.SuppressKeyPress = True
            e.Handled = True
            Exit Sub
        End If
        ' Alt+key or Ctrl+key combinations found in the shared shortcut table are passed to the
        ' back screen as "True" plus the key code, and no command here runs.
        If GlobalConstant.ShortcutUniverse(CStr(e.Alt) & CStr(e.KeyCode)) = True Or GlobalConstant.ShortcutUniverse(CStr(e.Control) & CStr(e.KeyCode)) = True Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(e.KeyCode)
            Exit Sub
        End If
        ' The active control is matched by type name, and for list and grid controls the raw key
        ' code is not forwarded.
        If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then
            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
        End If
        If e.KeyCode = Keys.Escape Then
            'Close
            If cmdQuit.Enabled = False Then
                Exit Sub
            End If
            ' YesNoClick is reset before each prompt, so only an explicit Yes, which sets it to 1,
            ' closes the form.
            Master_F3 = ""
            Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
            Exit Sub
        End If
        If e.KeyCode = Keys.V And e.Alt = True Then
            'Paste
            If cmdQuit.Enabled = False Then
                Exit Sub
            End If
            ' Zero means nothing has been copied; a negative value matches neither branch and
            ' nothing happens.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' Zero and 27 (the Escape key code) both count as a refusal.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' ModMasterCode is set to the copied code only for the length of
                ' ModifyMaster_Load, then returns to 0 so the form is not left pointing at the
                ' source master.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
            Exit Sub
        End If
        If e.KeyCode = Keys.P And e.Alt = True Then
            'Print
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Save
            frmMsgYesNo.lblTitle.Text = "Print ?"
            frmMsgYesNo.lblMsg.Text = "Print this Master ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                ' The print preview receives the current ModMasterCode as both its voucher code
                ' and its format code.
                D_PrintID = 1
                FrmPrintingPreview.Copies = Val(1)
                FrmPrintingPreview.PrintCopyTitle = Val(1)
                FrmPrintingPreview.P_FormatName = "Bom"
                FrmPrintingPreview.VchCode = ModMasterCode
                FrmPrintingPreview.MasterFormatCode = ModMasterCode
                FrmPrintingPreview.MastType = 206
                FrmPrintingPreview.ShowDialog(Me)
                FrmPrintingPreview.Dispose()
            End If
            Exit Sub
        End If
        If e.KeyCode = Keys.F11 And e.Alt = False Then
            'Master List
            If cmdQuit.Enabled = False Then
                Exit Sub
            End If
            ' This branch has no Exit Sub, but none of the later checks match F11, so nothing else
            ' runs.
            frmMasterList.NewMasterType = 208
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        End If
        If e.KeyCode = Keys.F1 And e.Alt = True Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        If e.KeyCode = Keys.F12 And e.Alt = False Then
            'Duplicate Master
            If cmdQuit.Enabled = False Then
                Exit Sub
            End If
            ' The value starts at 1, so unless the dialog changes it, the Copy branch below runs.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.Smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' Duplicate opens a second instance of this form seeded with the same code and
                ' Master_Duplicate set, and it also records the code as copied.
                Dim tForm As FrmProcessBOM
                tForm = New FrmProcessBOM
                CopiedMaster = ModMasterCode
                tForm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                tForm.ModMasterCode = ModMasterCode
                tForm.Master_Duplicate = True
                tForm.ShowDialog(Me)
                tForm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
                Exit Sub
            End If
            Exit Sub
        End If
        ' And binds tighter than Or, so the ModMasterCode and ProcessBOM rights checks apply only
        ' to F8. Ctrl+D and Alt+D reach the ProcessBOM_Delete check below without them.
        If e.KeyCode = Keys.D And e.Control = True Or e.KeyCode = Keys.D And e.Alt = True _
            Or e.KeyCode = Keys.F8 And ModMasterCode > 0 _
            And NewGlobalConstant.ConfUserControl.MasterDetails.ProcessBOM_Delete = True _
            And NewGlobalConstant.ConfUserControl.MasterDetails.ProcessBOM_Modify = True Then
            'Delete Master
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessBOM_Delete = False Then
                ' This check is what guards Ctrl+D and Alt+D, which bypass the rights test in the
                ' condition above.
                Exit Sub
            End If
            If cmdQuit.Enabled = False Then
                Exit Sub
            End If
            ' Codes under 1390 are refused as predefined. A new master with code 0 reached through
            ' Ctrl+D also lands here: 0 < 1390 gives the predefined message.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf ModMasterCode > 0 Then
                ' A non-empty result means the master is still referenced, and that text becomes
                ' the message. The function is called a second time to fill it.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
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
                    ' Keys.Escape equals 27, matching the cancel check used for paste.
                    If YesNoClick = 0 Or YesNoClick = Keys.Escape Then Exit Sub
                    ' The form closes after deletion because the master it shows no longer exists.
                    DeleteMaster(ModMasterCode, 0)
                    Me.Close()
                End If
            End If
            Exit Sub
        End If
        ' F2 pressed in the KpGridW3 grid saves, with the same effect as the general F2 handling
        ' below.
        If e.KeyCode = Keys.F2 And Me.ActiveControl.Name = "KpGridW3" Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            cmdSave_Click(sender, e)
            Exit Sub
        End If
        ' And binds tighter than Or, so this matches Alt+S or F2 with any modifier.
        If e.KeyCode = Keys.S And e.Alt = True _
        Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            cmdSave_Click(sender, e)
            Exit Sub
        End If
    End Sub
End Class
