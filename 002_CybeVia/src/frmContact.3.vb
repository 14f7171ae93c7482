' Handles this contact form's shortcuts from two entry points: the back screen's ShortCutId event,
' which matches the sender's caption text, and the form's KeyDown, which matches key and modifier
' combinations. Both paths offer help, paste, master list, quit, save, copy or duplicate, and
' delete. They share module-level state: CopiedMaster holds the code put on the in-app clip board,
' ModMasterCode is the master on screen, and YesNoClick is preset before a modal frmMsgYesNo and
' read after it closes to learn the answer. KeyPress sets FirstTime_Keypress, which decides
' whether Escape asks before closing.
Partial Public Class frmContact
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sender is an Object, so sender.text is late bound and compared as an exact caption string;
    ''' if a caption on the back screen changes, its branch stops matching without any error.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Help and configuration each exit early, so they never fall into the If/ElseIf chain
        ' below.
        If sender.text = "Alt F1 - Help" Then
            With frmMsgOk
                .MsgImg.Image = My.Resources.Question
                .lblTitle.Text = "Alert !"
                .lblMsg.Text = "Help file Coming Soon."
                .ShowDialog(Me)
                .Dispose()
            End With
            Exit Sub
        End If

        If sender.text = "Alt F - Configuration" Then
            With frmShortCut
                .lblTitle.Text = "Configuration Type"
                .ShowDialog(Me)
                .Dispose()
            End With
            Exit Sub
        End If

        If sender.text = "Alt C - Copy" Then
            'Active Screen Copy

        ElseIf sender.text = "Alt V - Paste" Then
            'Paste
            If CopiedMaster = 0 Then
                ' Zero means nothing has been copied yet; a negative value matches neither branch,
                ' so nothing happens.
                With frmMsgOk
                    .MsgImg.Image = My.Resources.cry
                    .lblTitle.Text = "No Master Available !"
                    .lblMsg.Text = "No Master is available in Clip Board for copying."
                    .ShowDialog(Me)
                    .Dispose()
                End With
            ElseIf CopiedMaster > 0 Then
                ' Preset to 0 so that a dialog closed without a button press counts as No.
                YesNoClick = 0
                With frmMsgYesNo
                    .MsgImg.Image = My.Resources.Question
                    .lblTitle.Text = "Paste Master ?"
                    .lblMsg.Text = C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                    .ShowDialog(Me)
                    .Dispose()
                End With
                ' Both 0 and 27 cancel the paste; any other value goes on.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' ModMasterCode is pointed at the copied master only while ModifyMaster_Load fills
                ' the form, then reset to 0. For example, CopiedMaster 1500 loads 1500 and leaves
                ' ModMasterCode 0, so delete, which needs ModMasterCode > 0, is not offered for
                ' the pasted data.
                ModMasterCode = CopiedMaster
                Me.ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf sender.text = "F11 - Show List" Then
            With frmMasterList
                ' The same type code is passed by the F11 key path in KeyDown.
                .NewMasterType = 109
                .ShowDialog(Me)
                .Dispose()
            End With
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()
            Exit Sub
        ElseIf sender.text = "F2/Alt S - Save" Then
            ' Checking cmdSave first stops the shortcut from saving while the button is disabled.
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)

        ElseIf sender.text = "F12- Copy/Duplicate" Then

            ' Preset to 1 rather than 0, so closing the chooser without a button press counts as
            ' Copy, not Duplicate.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            With frmMsgYesNo
                .MsgImg.Image = My.Resources.smile
                .lblTitle.Text = "Alert"
                .lblMsg.Text = "Select Option for Copy or Duplicate."
                .cmdOk.Text = "Copy"
                .cmdCancel.Text = "Duplicate"
                .ShowDialog()
                .Dispose()
            End With
            ' 0 is the cmdCancel ("Duplicate") answer: a fresh frmContact is opened modally on the
            ' same master code with Master_Duplicate set, and the code is also put on the clip
            ' board.
            If YesNoClick = 0 Then
                Dim DuplicateForm As New frmContact
                CopiedMaster = ModMasterCode
                DuplicateForm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                DuplicateForm.ModMasterCode = ModMasterCode
                DuplicateForm.Master_Duplicate = True
                DuplicateForm.ShowDialog(Me)
                DuplicateForm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                ' Copy runs only for a master with a code above 0; on a form with code 0 it does
                ' nothing and shows no message.
                With frmMsgOk
                    .MsgImg.Image = My.Resources.smile
                    .lblTitle.Text = "Master Copied !"
                    .lblMsg.Text = "Master Copied to Clip Board."
                    .ShowDialog(Me)
                    .Dispose()
                End With
                CopiedMaster = ModMasterCode
            End If

        ElseIf (sender.text = "F8/Alt D - Delete") And ModMasterCode > 0 And ConfUserControl.MasterDetails.Contact_Delete = True And ConfUserControl.MasterDetails.Contact_Modify = True Then


            ' Reached only when ModMasterCode > 0 and both the Contact_Delete and Contact_Modify
            ' rights are true. Codes below 1390 are refused as predefined: 1200 is refused, while
            ' 1390 goes on to the usage check.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                With frmMsgOk
                    .MsgImg.Image = My.Resources.delete
                    .lblTitle.Text = "Delete Voucher ?"
                    .lblMsg.Text = "Can't Delete. It is predefined master."
                    .ShowDialog(Me)
                    .Dispose()
                End With
            ElseIf Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                With frmMsgOk
                    .MsgImg.Image = My.Resources.delete
                    .lblTitle.Text = "Delete Master ?"
                    .lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    .ShowDialog(Me)
                    .Dispose()
                End With
                Exit Sub
            Else
                YesNoClick = 0
                With frmMsgYesNo
                    .MsgImg.Image = My.Resources.delete
                    .lblTitle.Text = "Delete Voucher ?"
                    .lblMsg.Text = "Do you want to delete this Master ?"
                    .ShowDialog(Me)
                    .Dispose()
                End With
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The form closes after deleting, since the master it showed no longer exists.
                DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        End If
    End Sub
    Private Sub frmContact_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The lookup key joins the modifier flag and the key code. A match is forwarded to the
        ' back screen with "True" in front, and none of the local handling below runs for that
        ' key.
        If ShortcutUniverse(e.Alt & e.KeyCode) = True Or ShortcutUniverse(e.Control & e.KeyCode) = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
        Else
            ' Keys pressed inside the list box or grid are not forwarded, but they still reach the
            ' local handling below.
            If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then
                If cmdQuit.Enabled = False Then Exit Sub
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
            ' Mirrors the paste branch of ShortCutId, with the same 0 preset and the same 0 or 27
            ' cancel.
            If e.KeyCode = Keys.V And e.Alt = True Then
                If cmdQuit.Enabled = False Then Exit Sub
                If CopiedMaster = 0 Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.cry
                        .lblTitle.Text = "No Master Available !"
                        .lblMsg.Text = "No Master is available in Clip Board for copying."
                        .ShowDialog(Me)
                        .Dispose()
                    End With
                ElseIf CopiedMaster > 0 Then
                    YesNoClick = 0
                    With frmMsgYesNo
                        .MsgImg.Image = My.Resources.Question
                        .lblTitle.Text = "Paste Master ?"
                        .lblMsg.Text = C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                        .ShowDialog(Me)
                        .Dispose()
                    End With
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ModMasterCode = CopiedMaster
                    Me.ModifyMaster_Load()
                    ModMasterCode = 0
                End If
            ElseIf e.KeyCode = Keys.F11 And e.Alt = False Then
                If cmdQuit.Enabled = False Then Exit Sub
                With frmMasterList
                    .NewMasterType = 109
                    .ShowDialog(Me)
                    .Dispose()
                End With
            End If
            'Help
            If e.KeyCode = Keys.F1 And e.Alt = True Then
                ' Unlike most keys here, help is not blocked when cmdQuit is disabled.
                With frmMsgOk
                    .MsgImg.Image = My.Resources.Question
                    .lblTitle.Text = "Alert !"
                    .lblMsg.Text = "Help file Coming Soon."
                    .ShowDialog(Me)
                    .Dispose()
                End With
                'Copy/Duplicate
            ElseIf e.KeyCode = Keys.F12 And e.Alt = False Then
                If cmdQuit.Enabled = False Then Exit Sub
                ' As in ShortCutId, the 1 preset makes a dismissed chooser mean Copy.
                YesNoClick = 1
                With frmMsgYesNo
                    .tmpfocusNo = True
                    .MsgImg.Image = My.Resources.smile
                    .lblTitle.Text = "Alert"
                    .lblMsg.Text = "Select Option for Copy or Duplicate."
                    .cmdOk.Text = "Copy"
                    .cmdCancel.Text = "Duplicate"
                    .ShowDialog()
                    .Dispose()
                End With
                If YesNoClick = 0 Then
                    Dim DuplicateForm As New frmContact
                    CopiedMaster = ModMasterCode
                    DuplicateForm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                    DuplicateForm.ModMasterCode = ModMasterCode
                    DuplicateForm.Master_Duplicate = True
                    DuplicateForm.ShowDialog(Me)
                    DuplicateForm.Dispose()
                ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.smile
                        .lblTitle.Text = "Master Copied !"
                        .lblMsg.Text = "Master Copied to Clip Board."
                        .ShowDialog(Me)
                        .Dispose()
                    End With
                    CopiedMaster = ModMasterCode
                End If
            ElseIf ((e.KeyCode = Keys.D And e.Alt = True) Or e.KeyCode = Keys.F8) And ModMasterCode > 0 And ConfUserControl.MasterDetails.Contact_Delete = True And ConfUserControl.MasterDetails.Contact_Modify = True Then
                ' Same rules as the delete branch in ShortCutId: the 1390 floor, then the usage
                ' check, then confirmation.
                If cmdQuit.Enabled = False Then Exit Sub
                If ModMasterCode < 1390 Then
                    YesNoClick = 0
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.delete
                        .lblTitle.Text = "Delete Master ?"
                        .lblMsg.Text = "Can't Delete. It is predefined master."
                        .ShowDialog(Me)
                        .Dispose()
                    End With
                ElseIf Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.delete
                        .lblTitle.Text = "Delete Master ?"
                        .lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                        .ShowDialog(Me)
                        .Dispose()
                    End With
                    Exit Sub
                ElseIf ModMasterCode > 0 Then
                    YesNoClick = 0
                    With frmMsgYesNo
                        .MsgImg.Image = My.Resources.delete
                        .lblTitle.Text = "Delete Master ?"
                        .lblMsg.Text = "Do you want to delete this Master ?"
                        .ShowDialog(Me)
                        .Dispose()
                    End With
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    DeleteMaster(ModMasterCode, 0)
                    Me.Close()
                End If
            ElseIf e.KeyCode = Keys.Escape And FirstTime_Keypress = False Then
                If cmdQuit.Enabled = False Then Exit Sub
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                Me.Close()
            ElseIf e.KeyCode = Keys.Escape And FirstTime_Keypress = True Then
                ' Once the user has typed, Escape asks first. Only YesNoClick = 1 closes, so the 0
                ' preset keeps the form open if the dialog is dismissed.
                If cmdQuit.Enabled = False Then Exit Sub
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                YesNoClick = 0
                With frmMsgYesNo
                    .MsgImg.Image = My.Resources.AutoNo
                    .lblTitle.Text = "Quit"
                    .lblMsg.Text = "Do you want to quit ?"
                    .ShowDialog(Me)
                    .Dispose()
                End With
                If YesNoClick = 1 Then
                    Me.Close()
                End If
                Exit Sub
            ElseIf (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And Button15.Visible = True And cmdSave.Enabled = True) Then
                If cmdSave.Enabled = False Then Exit Sub
                cmdSave_Click(sender, e)
            ElseIf ((e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2)) And TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then
                ' F2 that did not save moves to the next tab and stops on the last one. With three
                ' tabs, index 2 stays put.
                TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
                ' Alt+F1 is taken by help earlier in this chain, so only plain F1 steps back a
                ' tab, stopping at index 0.
                TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
            End If
            If e.KeyCode = Keys.PageUp Then
                If cmdQuit.Enabled = False Then Exit Sub
                ' PageUp and PageDown are separate Ifs, so they run whatever the chain above
                ' matched, provided cmdQuit is enabled.
                PageUp_MasterPrv()
            End If
            If e.KeyCode = Keys.PageDown Then
                If cmdQuit.Enabled = False Then Exit Sub
                PageDown_MasterNext()
            End If
        End If
    End Sub
    Private Sub frmContact_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' KeyPress fires only for keys that produce a character, so this marks that the user has
        ' typed something. Nothing here sets it back to False.
        FirstTime_Keypress = True
    End Sub
End Class
