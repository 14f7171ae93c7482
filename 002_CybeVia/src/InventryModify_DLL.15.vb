' Consumed-item lines of a saved voucher for the stock voucher form, read back as SaveInvVoucherConsumed writes them,
' with their bins (also into FormID's VchBinItem rows the bin screen reads).
Partial Module InventryModify_DLL
    Public Sub LoadModify_InvVch_GridInfo_Consumed_DLL(ByVal VchCode As Long, ByVal InventryVchtype As Long, ByRef GridInfoConsumed() As InventryVoucherUDT.TranInvBodyDetails, Optional ByVal FormID As String = "")
        Dim Udt As New InventryVoucherUDT()
        Udt.LoadInvVoucherLinesConsumed(VchCode, GridInfoConsumed)
        For i As Integer = 0 To UBound(GridInfoConsumed)
            If GridInfoConsumed(i).ItemCode = 0 Then Exit For
            GridInfoConsumed(i).VchType = InventryVchtype
            ' Its bins are saved at MCSrNo SrNo + 1000 (SaveInvVoucherLines), the key the consumed grid gives its VchBinItem
            ' rows: the item-line loader reads them on an array reaching that slot (it takes the voucher type from slot 0).
            Dim Sn As Integer = GridInfoConsumed(i).SrNo + 1000
            Dim B(Sn - 1) As InventryVoucherUDT.TranInvBodyDetails
            B(0).VchType = InventryVchtype
            LoadModify_InvGridInfo_MasterBinItem(VchCode, InventryVchtype, B, FormID, Sn)
            GridInfoConsumed(i).udtVchItemMCBinRef = B(Sn - 1).udtVchItemMCBinRef
        Next
    End Sub
End Module
