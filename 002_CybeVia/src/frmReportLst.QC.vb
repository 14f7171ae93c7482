' A QC List's row (Transactions > a voucher type > QC List) opens the quality check of its voucher (frmVchQC), which
' reads the voucher's lines and keeps the QC in VchQCItems; the list then shows the voucher Done.
Partial Class frmReportLst
    Private Function OpenVchQC(ByVal V As Long()) As Boolean
        If Not (NewMasterType.StartsWith("QC") And NewMasterType.EndsWith("List")) Then Return False
        Dim frmQC As New frmVchQC
        frmQC.ModVchCode = V(0)
        frmQC.InventryVchtype = V(1)
        frmQC.tmpSeriescode = V(2)
        frmQC.ShowDialog()
        frmQC.Dispose()
        Return True
    End Function
End Class
