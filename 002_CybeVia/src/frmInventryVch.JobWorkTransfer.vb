Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ' Save of a job work transfer (laid out for its two job workers under VchType.STOCK_TRANSFER_OUT_SITE): the target job
    ' worker (txtParty2) is the voucher's second party, and each line gets its job-work detail (jobWorkSave_JobWorkTransfer)
    ' as a working row of this voucher.
    Private Sub JobWorkTransfer_Details()
        If InventryVchtype <> VchType.STOCK_TRANSFER_OUT_SITE Then Exit Sub
        vchData.Party2 = C_MS.MasterName2Code(txtParty2.TextBox1.Text, 2, 0)
        For I As Integer = 0 To UBound(vchData.GridInfo)
            If vchData.GridInfo(I).ItemCode <> 0 Then jobWorkSave_JobWorkTransfer(I)
        Next
    End Sub

    ' After the save, the details are kept under the saved voucher (SaveInvVoucherJobDetails).
    Private Sub JobWorkTransfer_Save(ByVal VchCode As Long)
        If InventryVchtype = VchType.STOCK_TRANSFER_OUT_SITE Then SaveData.SaveInvVoucherJobDetails(VchCode, FormID)
    End Sub
End Class
