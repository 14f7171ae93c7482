' Steps the form, in modify mode, to the next or previous voucher of the current series. A helper
' returns the neighbouring row code from the current ModVchCode. A positive code clears the form,
' becomes the new ModVchCode and is loaded; otherwise a dialog reports no more records.
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    '********* MODIFY RECORDS ######################
    Private Sub PageDown_ModifyNextVch()
        Dim rowcode As Long = ModifyNextVch(ModVchCode, vchData.SeriesCode)
        If rowcode > 0 Then
            ' The form is blanked before ModVchCode changes and the new voucher is loaded.
            NewBlankVchSetting()
            ModVchCode = rowcode
            LoadModify_InvData()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No more records found."
            frmMsgOk.ShowDialog(Me)
            ' The dialog is disposed right after it closes.
            frmMsgOk.Dispose()
        End If
    End Sub
    Private Sub PageUp_PageDown_ModifyPrvVch()
        Dim rowcode As Long = ModifyPrvVch(ModVchCode, vchData.SeriesCode)
        If rowcode > 0 Then
            NewBlankVchSetting()
            ModVchCode = rowcode
            LoadModify_InvData()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No more records found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub

End Class
