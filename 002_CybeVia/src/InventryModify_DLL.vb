' CybeVia copies of the inventory voucher loaders (the _DLL ones the voucher forms call): a saved
' voucher's header and item lines read back as GALRAZO's SaveInvVoucher writes them. The form's
' working tables (bins, parameters, packing rows ...) are filled by the InventryModify loaders; a
' line's bins (MasterBinItem) go back into it and into FormID's VchBinItem rows the bin screen reads.
Module InventryModify_DLL
    Public Function LoadModify_InvVch_DLL(ByVal VchCode As Long, Optional ByVal FormID As String = "") As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return New InventryVoucherUDT().LoadInvVoucher(VchCode)
    End Function

    Public Sub LoadModify_InvVch_GridInfo_DLL(ByVal VchCode As Long, ByVal InventryVchtype As Long, ByRef GridInfo() As InventryVoucherUDT.TranInvBodyDetails, Optional ByVal FormID As String = "")
        Dim Udt As New InventryVoucherUDT()
        Udt.LoadInvVoucherLines(VchCode, GridInfo)
        For i As Integer = 0 To UBound(GridInfo)
            If GridInfo(i).ItemCode = 0 Then Exit For
            GridInfo(i).VchType = InventryVchtype
            LoadModify_InvGridInfo_MasterBinItem(VchCode, InventryVchtype, GridInfo, FormID, i + 1)
        Next
    End Sub
End Module
