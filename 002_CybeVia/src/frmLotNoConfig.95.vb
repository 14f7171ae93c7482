Partial Public Class frmLotNoConfig
    ' True when the lot number is already saved on another voucher (BundleUID of the books), or held by
    ' another row of this voucher (BundleUID of FormID other than grid row RowIndex of this item line).
    Private Function CheckNew_LotNoDuplicate(ByVal LotNo As String, ByVal VchCode As Long, ByVal RowIndex As Integer) As Boolean
        If Len(Trim(LotNo)) = 0 Then Return False
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select count(*) as n From BundleUID where LotUID = ? and vchcode <> ?", 1, LotNo, VchCode)
        If Not Rs.EOF AndAlso Val(Rs.Fields("n").Value & "") > 0 Then Return True
        Rs = GlobalConstant.KP_Query("Select count(*) as n From BundleUID where FormID = ? and LotUID = ? and not (ItemSrno = ? and bincode = ? and Srno = ?)", 2, FormID, LotNo, ItemGridSrno, BINCode, RowIndex + 1)
        Return Not Rs.EOF AndAlso Val(Rs.Fields("n").Value & "") > 0
    End Function
End Class
