' Handles the Quit button's hover events and the keyboard-shortcut bar of a form that edits a
' sale-type or purchase-type master, with tmpSTPTType_Load equal to "SaleType" selecting the sale
' variant. The shortcut handler picks an action by the exact caption of the sender, then shows
' shared message dialogs, lists masters, copies, pastes, duplicates, saves or deletes. Results
' pass through shared state: YesNoClick is preset before a yes/no dialog and read after it closes,
' CopiedMaster holds the clipboard master code, and ModMasterCode is the master being edited (0
' when none).
Imports CybeVia.GlobalConstant

Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        ' bValidateTextBox is False only while the pointer is over Quit, because MouseLeave sets
        ' it back to True.
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId

        ' Captions are matched as exact strings on a late-bound Text property, so changing a
        ' caption on the shortcut bar makes its branch unreachable.
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            ' Disposing the default-instance dialog after each ShowDialog means the next use
            ' starts with a fresh form.
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : Exit Sub

        ElseIf sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type" : frmShortCut.ShowDialog(Me) : frmShortCut.Dispose()
            Exit Sub

        ElseIf sender.text = "Alt C - Copy" Then

        ElseIf sender.text = "Alt V - Paste" Then
            ' A CopiedMaster of 0 means nothing has been copied; a negative value matches neither
            ' branch and the paste does nothing.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                ' YesNoClick was preset to 0, so leaving it at 0 or at 27 both cancel the paste.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The copied code is set only for the duration of ModifyMaster_Load, which fills
                ' the form from it, and is then reset to 0.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
            Exit Sub

        ElseIf sender.text = "F11 - Show List" Then
            ' The list dialog gets master type 13 in sale mode and 14 otherwise.
            If tmpSTPTType_Load = "SaleType" Then
                frmMasterList.NewMasterType = 13
            Else
                frmMasterList.NewMasterType = 14
            End If
            frmMasterList.ShowDialog(Me) : frmMasterList.Dispose() : Exit Sub
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close() : Exit Sub
        ElseIf sender.text = "F2/Alt S - Save" Then
            cmdSave_Click(sender, e)
            Exit Sub
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' In this dialog OK is relabelled Copy and Cancel is relabelled Duplicate; after it
            ' closes, 0 selects Duplicate and 1 selects Copy.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog() : frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' Duplicate opens a second instance of this form on the same master code and mode,
                ' flagged with Master_Duplicate, and also places the code on the clipboard.
                Dim tmp As New frmSaleType2
                CopiedMaster = ModMasterCode
                tmp.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                tmp.ModMasterCode = ModMasterCode
                tmp.tmpSTPTType_Load = tmpSTPTType_Load
                tmp.Master_Duplicate = True
                tmp.ShowDialog(Me) : tmp.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            End If
            Exit Sub
        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
            ' Deleting needs both delete and modify rights for the type being edited, as with F8.
            If (ConfUserControl.MasterDetails.SaleType_Delete = False Or ConfUserControl.MasterDetails.SaleType_Modify = False) And tmpSTPTType_Load = "SaleType" Then Exit Sub
            ' This line checks the purchase-type rights, applied when the mode is anything other
            ' than "SaleType".
            If (ConfUserControl.MasterDetails.PurchaseType_Delete = False Or ConfUserControl.MasterDetails.PurchaseType_Modify = False) And Not tmpSTPTType_Load = "SaleType" Then Exit Sub
            If ModMasterCode > 0 Then
                ' Non-blank text from GetMasterExistInMaster blocks the deletion and is shown as
                ' the message.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ' Once the master is deleted the form closes, so it never keeps showing a
                    ' record that no longer exists.
                    MasterStuctures.DeleteMaster(ModMasterCode)
                    Me.Close()
                End If
            End If
            Exit Sub
        End If
    End Sub

End Class
