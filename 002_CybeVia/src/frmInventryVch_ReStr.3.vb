' Moves the form's modify mode to the neighbouring voucher in the same series. Each routine gets
' the next or previous code after ModVchCode from GlobalConstant, then blanks the form, stores the
' code and reloads, or shows a message when none exists.
Imports GALRAZO.InventryVoucherUDT

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form



    Private Sub PageDown_ModifyNextVch()
        Dim NextVchCode As Long

        NextVchCode = GlobalConstant.ModifyNextVch(ModVchCode, vchData.SeriesCode)

        ' A code of zero or less means there is no further voucher, so the current voucher stays
        ' loaded.
        If NextVchCode > 0 Then
            NewBlankVchSetting()
            ModVchCode = NextVchCode
            LoadModify_InvData()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No more records found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

    End Sub

    Private Sub PageUp_PageDown_ModifyPrvVch()
        Dim PrvVchCode As Long

        PrvVchCode = GlobalConstant.ModifyPrvVch(ModVchCode, vchData.SeriesCode)


        If PrvVchCode > 0 Then
            ' The form is blanked before ModVchCode changes and LoadModify_InvData runs.
            NewBlankVchSetting()
            ModVchCode = PrvVchCode
            LoadModify_InvData()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No more records found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub

End Class
