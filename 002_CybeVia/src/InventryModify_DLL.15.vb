' Consumed-item lines of a saved voucher for the stock voucher form, read back as SaveInvVoucherConsumed writes them.
Partial Module InventryModify_DLL
    Public Sub LoadModify_InvVch_GridInfo_Consumed_DLL(ByVal VchCode As Long, ByVal InventryVchtype As Long, ByRef GridInfoConsumed() As InventryVoucherUDT.TranInvBodyDetails, Optional ByVal FormID As String = "")
        Dim Udt As New InventryVoucherUDT()
        Udt.LoadInvVoucherLinesConsumed(VchCode, GridInfoConsumed)
        For i As Integer = 0 To UBound(GridInfoConsumed)
            If GridInfoConsumed(i).ItemCode = 0 Then Exit For
            GridInfoConsumed(i).VchType = InventryVchtype
        Next
    End Sub
End Module
