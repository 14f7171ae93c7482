' Runs the keyboard and on-screen shortcut commands of a bill sundry master form: help,
' configuration, pasting a copied master, the master list, save, copy or duplicate, delete, quit,
' tab stepping and PageUp/PageDown navigation. Two entry points share this logic.
' KpBackScreen1_ShortCutId dispatches on the caption of the shortcut clicked, and
' frmBSundry2_KeyDown dispatches on the key pressed. Both work through shared state: CopiedMaster
' acts as the clipboard, ModMasterCode is the master being edited (0 when none), and YesNoClick
' carries the answer back from the modal frmMsgYesNo dialog. Nearly every command first checks
' that cmdQuit is enabled.
Partial Public Class frmBSundry2
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        ' Validation is switched off while the pointer rests on Quit and switched back on in
        ' MouseLeave, so the two handlers must stay paired.
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Dispatch compares the sender's caption through late binding, so each literal must match
        ' the shortcut caption exactly, spacing included.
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
            ' A CopiedMaster of 0 means nothing has been copied; only positive codes can be
            ' pasted.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                ' YesNoClick is cleared before the dialog so that an unanswered dialog reads as 0,
                ' which aborts like 27 below.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The copied master's data is loaded, and ModMasterCode is then reset to 0 so the
                ' form does not keep the source master's code as the one being edited.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
        ElseIf sender.text = "F11 - Show List" Then
            frmMasterList.NewMasterType = 9
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()

        ElseIf sender.text = "Esc - Quit" Then
            Close()

        ElseIf sender.text = "F2/Alt S - Save" Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)

        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' YesNoClick is preset to 1 before the Copy/Duplicate dialog. Afterward 0 opens a
            ' duplicate form, while 1 with a loaded master records a copy.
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
                ' A new instance of this same form is opened with Master_Duplicate set and the
                ' current code passed in, and it is disposed after it closes.
                Dim frm As New frmBSundry2
                CopiedMaster = ModMasterCode
                frm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                frm.ModMasterCode = ModMasterCode
                frm.Master_Duplicate = True
                frm.ShowDialog(Me)
                frm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
                Exit Sub
            End If


        ElseIf (sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 And ConfUserControl.MasterDetails.BillSundry_Delete And ConfUserControl.MasterDetails.BillSundry_Modify) Then


            ' A non-blank result from GetMasterExistInMaster is shown as the reason, and deletion
            ' is refused. The lookup runs twice, once to test and once for the text.
            If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' After deleting, the form closes so it no longer shows a master that is gone.
                DeleteMaster(ModMasterCode)
                Close()
            End If
        End If
    End Sub

    Private Sub loadProg()
        ' The bar is filled in 50 steps of 2, so i = 50 gives Value 100. DoEvents around the 1 ms
        ' sleep lets the bar repaint between steps.
        For i As Integer = 1 To 50
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = i * 2
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            Application.DoEvents()

        Next
        KpBackScreen1.ProgBar.Visible = False
    End Sub


    Private Sub frmBSundry2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' While the form is disabled, every key is swallowed so that no command runs.
        If Me.Enabled = False Then
            e.SuppressKeyPress = True
            e.Handled = True
            Exit Sub
        End If

        ' The lookup key is a string joining the modifier's Boolean state with the key code. A
        ' match is forwarded to KpBackScreen1 with a "True" prefix, and local handling stops.
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            If Not cmdQuit.Enabled Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        End If

        ' Key codes are forwarded to KpBackScreen1 unless the focused control is a KPListBox or
        ' KPGridW. The local branches below still run either way.
        If Not Me.ActiveControl.GetType().Name = "KPListBox" And Not Me.ActiveControl.GetType().Name = "KPGridW" Then

            If Not cmdQuit.Enabled Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
        End If

        If e.KeyCode = Keys.V And e.Alt Then
            If Not cmdQuit.Enabled Then Exit Sub
            ' This Alt+V branch repeats the on-screen "Alt V - Paste" logic, so changes must be
            ' made in both places.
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
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf e.KeyCode = Keys.F11 And e.Alt = False Then
            If Not cmdQuit.Enabled Then Exit Sub
            frmMasterList.NewMasterType = 9
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()

        ElseIf e.KeyCode = Keys.F1 And e.Alt Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        ElseIf e.KeyCode = Keys.F12 And e.Alt = False Then
            ' F12 without Alt repeats the Copy/Duplicate logic of the on-screen shortcut.
            If Not cmdQuit.Enabled Then Exit Sub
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
                Dim frm As New frmBSundry2
                CopiedMaster = ModMasterCode
                frm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                frm.ModMasterCode = ModMasterCode
                frm.Master_Duplicate = True
                frm.ShowDialog(Me)
                frm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
                Exit Sub
            End If

        ElseIf (e.KeyCode = Keys.D And e.Alt Or e.KeyCode = Keys.F8) And ModMasterCode > 0 And ConfUserControl.MasterDetails.BillSundry_Delete And ConfUserControl.MasterDetails.BillSundry_Modify Then

            If Not cmdQuit.Enabled Then Exit Sub
            If ModMasterCode > 0 Then
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                Else
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    DeleteMaster(ModMasterCode)
                    Close()
                End If
            End If

        ElseIf e.KeyCode = Keys.Escape Then
            If Not cmdQuit.Enabled Then Exit Sub
            ' Master_F3 and Master_AltM are cleared before the quit prompt is shown, so they are
            ' empty even if the user stays.
            Master_F3 = ""
            Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Here an answer of 1 or 27 closes the form, which is unlike the prompts above, where
            ' 27 cancels.
            If YesNoClick = 1 Or YesNoClick = 27 Then Me.Close()

        ElseIf (e.KeyCode = Keys.S And e.Control Or e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 And cmdNextStk.Visible And cmdSave.Enabled Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)

        ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            If TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)

        ElseIf e.KeyCode = Keys.PageUp Then 'MASTER NAVIGATE
            If Not cmdQuit.Enabled Then Exit Sub

            ' PageUp moves to the previous master and PageDown to the next, each only while Quit
            ' is enabled.
            PageUp_MasterPrv()

        ElseIf e.KeyCode = Keys.PageDown Then 'MASTER NAVIGATE
            If Not cmdQuit.Enabled Then Exit Sub

            PageDown_MasterNext()
        End If
    End Sub
End Class
