' Form-side keyboard and shortcut handling for the tax category master screen (list type 25). Keys
' reach the form through KeyDown; shortcut keys are written into KpBackScreen1's ShortcutUniverse
' text, and that control's ShortCutId event runs the matching action by its caption. Both paths
' drive the same actions: help, master list, copy, paste, duplicate, delete, save and quit. They
' coordinate through shared state: ModMasterCode holds the current record, CopiedMaster holds a
' record code for pasting, and YesNoClick holds the answer set by frmMsgYesNo. Most actions do
' nothing while cmdQuit is disabled.
Partial Public Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears bValidateTextBox while the pointer is over cmdQuit, and MouseLeave sets it back.
    ''' Closing the form uses the same off-then-on pattern.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(sender As Object, e As EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub
#Region "Short Cut KeyUp Mode"
    ''' <summary>
    ''' Chooses the action by the text of the sender, which is read late-bound because sender is
    ''' typed Object. A caption that matches no branch, such as "Alt C - Copy", does nothing.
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

        ElseIf sender.text = "F11 - Show List" Then
            frmMasterList.NewMasterType = 25
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()

        ElseIf sender.text = "Alt C - Copy" Then
        ElseIf sender.text = "Alt V - Paste" Then
            ' CopiedMaster is 0 when nothing has been copied. A positive value is a record code
            ' that can be pasted.
            If CopiedMaster = 0 Then

                frmMsgOk.MsgImg.Image = My.Resources.Cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

            ElseIf CopiedMaster > 0 Then
                'Master is available in clip board, Can be copy
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                ' YesNoClick was preset to 0, so a dialog closed without an answer counts as No. A
                ' value of 27 (Escape) is also No.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub 'No

                ' Loads the copied record into this form by pointing ModMasterCode at it for the
                ' call to ModifyMaster_Load. The code is then cleared to 0, so later delete
                ' checks, which need a code above 0, find no current record.
                ModMasterCode = CopiedMaster
                Call ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf sender.text = "Esc - Quit" Then
            bValidateTextBox = False : Me.Close() : bValidateTextBox = True

        ElseIf sender.text = "F2/Alt S - Save" Then
            If cmdSave.Enabled = False Then Exit Sub
            Call cmdSave_Click(sender, e)

        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' The preset of 1 means the dialog's Copy button (cmdOk) is the result unless
            ' Duplicate (cmdCancel) changes it to 0.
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
                'Duplicate
                Dim objfrm As New frmTaxCategory
                CopiedMaster = ModMasterCode
                objfrm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                objfrm.ModMasterCode = ModMasterCode
                objfrm.Master_Duplicate = True
                objfrm.ShowDialog(Me)
                objfrm.Dispose()

            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' Only the record code is stored.
                CopiedMaster = ModMasterCode
            End If

        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
            ''''''''Delete Master
            If ModMasterCode > 0 Then

                ' A non-empty text from GetMasterExistInMaster blocks the delete. That same text
                ' is shown to the user, and no confirmation is asked.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.Delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If

                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"

                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ' DeleteMaster runs only after the user confirms. The form then closes because its
                ' record is gone.
                Call DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If

        End If


    End Sub
#End Region

    ''' <summary>
    ''' Key handling runs in order and stops at the first action that exits. Keys that
    ''' ShortcutUniverse recognises, with Alt or with Control, are handed to KpBackScreen1 and go no
    ''' further. Any other key is also copied to KpBackScreen1 unless a KPListBox or KPGridW has
    ''' focus, and then falls through to the checks below.
    ''' </summary>
    Private Sub frmTaxCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub

        ElseIf Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then

            If cmdQuit.Enabled = False Then Exit Sub

            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode

        End If

        ' Key code 122 is F11. It opens the master list for type 25, the same list as the "F11 -
        ' Show List" shortcut.
        If e.KeyCode = 122 And e.Alt = False Then
            If cmdQuit.Enabled = False Then Exit Sub
            frmMasterList.NewMasterType = 25
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
            Exit Sub
        End If

        ' Key code 112 is F1. Alt+F1 shows the help notice, even while cmdQuit is disabled.
        If e.KeyCode = 112 And e.Alt = True Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub

        End If
        ' Key code 123 is F12, and it offers the same Copy or Duplicate choice as the shortcut
        ' handler.
        If e.KeyCode = 123 And e.Alt = False Then
            If cmdQuit.Enabled = False Then Exit Sub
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
                'Duplicate
                Dim objfrm As New frmTaxCategory
                CopiedMaster = ModMasterCode
                objfrm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                objfrm.ModMasterCode = ModMasterCode
                objfrm.Master_Duplicate = True
                objfrm.ShowDialog(Me)
                objfrm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
                Exit Sub
            End If
        End If


        ''''''''Delete Master
        If (e.KeyCode = 68 And e.Alt = True Or e.KeyCode = 119) And ModMasterCode > 0 And NewGlobalConstant.ConfUserControl.MasterDetails.TaxCategory_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.TaxCategory_Modify = True Then
            If cmdQuit.Enabled = False Then Exit Sub

            If ModMasterCode > 0 Then

                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.Delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If

                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"

                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                Call DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        End If
        ' Escape clears the Master_F3 and Master_AltM globals before asking, so they are cleared
        ' even if the user decides not to quit.
        If e.KeyCode = 27 Then
            If cmdQuit.Enabled = False Then Exit Sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then bValidateTextBox = False : Me.Close() : bValidateTextBox = True

            Exit Sub
        End If
        ' Key code 86 with Alt is Alt+V, the paste action. It follows the same rules as the "Alt V
        ' - Paste" shortcut.
        If e.KeyCode = 86 And e.Alt = True Then
            'Paste from Clip Board
            If cmdQuit.Enabled = False Then Exit Sub
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

            ElseIf CopiedMaster > 0 Then
                'Master is available in clip board, Can be copy
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"

                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ModMasterCode = CopiedMaster
                Call ModifyMaster_Load()
                ModMasterCode = 0
            End If

            Exit Sub
        End If

        ' The save keys are Ctrl+S, Alt+S, or F2 (113). F2 counts only while Button2 is visible
        ' and cmdSave is enabled. Alt+S always matches this line, so it exits here even when
        ' cmdSave is disabled.
        If (e.KeyCode = 83 And e.Control = True Or e.KeyCode = 83 And e.Alt = True Or e.KeyCode = 113 And Button2.Visible = True And cmdSave.Enabled = True) Then
            If cmdSave.Enabled = False Then Exit Sub
            Call cmdSave_Click(sender, e)
            Exit Sub
        End If
        ' F2 gets here only when Button2 is hidden or cmdSave is disabled, and then it moves to
        ' the next tab, if there is one.
        If e.KeyCode = 83 And e.Alt = True Or e.KeyCode = 113 Then
            If TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            Exit Sub
        End If

        ' Plain F1 reaches here only without Alt, since Alt+F1 exited above. It moves to the
        ' previous tab unless the first tab is already selected.
        If e.KeyCode = 112 And TabControl1.SelectedIndex > 0 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
            Exit Sub

        End If

        ' Page Up and Page Down step to the previous or next master record through
        ' PageUp_MasterPrv and PageDown_MasterNext, unless cmdQuit is disabled.
        If e.KeyCode = Keys.PageUp Then
            If cmdQuit.Enabled = False Then Exit Sub
            PageUp_MasterPrv()
            Exit Sub
        End If

        If e.KeyCode = Keys.PageDown Then
            If cmdQuit.Enabled = False Then Exit Sub
            PageDown_MasterNext()
            Exit Sub
        End If

    End Sub

End Class
