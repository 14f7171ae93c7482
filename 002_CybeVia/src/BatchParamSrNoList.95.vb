' Lists an item's batches still in stock so they can be picked into a voucher line, after
' deducting what the voucher's other item lines already hold. It first totals this form's
' VchBatchDetails per batch and MRP for the other lines. It then reads saved stock from
' BatchDetails, grouped the same way, and subtracts the first from the second by a shared
' "batch|MRP" key. A line is added only where the main quantity stays positive, and the function
' returns True when any line was added.
Partial Module BatchParamSrNoList
    ' Batches of an item still in stock at its material centre and bin up to Dated (BatchDetails of
    ' other vouchers, as the Batch Wise Stock report counts it), one line per batch and MRP, less what this voucher's
    ' other item lines (VchBatchDetails of FormID) already take; the pairs of Collection_Batch/Collection_MRP
    ' (the grid's other rows) are left out. Tag: BatchNo;MainQty;AltQty;SubQty;MfgDated;ExpDated;ListPrice;MRP;SalePrice.
    Public Function LoadBatchPendingList2(ByVal List As ListView, ByVal ItemCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal VchCode As Long, ByVal Dated As Date, ByVal Collection_Batch As String, ByVal Collection_MRP As String, ByVal VchSalePriceOption As Integer, ByVal ItemGridSrno As Integer, ByVal FormID As String) As Boolean
        List.Items.Clear()
        List.Columns.Clear()
        For Each H As String In New String() {"Batch No.", "MRP", "Main Qty", "Alt Qty", "Sub Qty", "Exp. Date"}
            List.Columns.Add(H, 100)
        Next
        Dim Taken As New List(Of String)
        ' Batches and MRPs are paired by position, so the two comma lists must stay in step; extra
        ' entries in the longer list are ignored. MRP goes through Val, so "120.00" and "120" both
        ' give the key "B1|120", matching the keys built below.
        Dim B() As String = Split(Collection_Batch & "", ","), M() As String = Split(Collection_MRP & "", ",")
        For i As Integer = 0 To Math.Min(B.Length, M.Length) - 1
            Taken.Add(Trim(B(i)).Trim("'"c) & "|" & Val(M(i)))
        Next
        Dim Other As New Dictionary(Of String, Double())
        ' ItemSrno <> ItemGridSrno leaves out the line being edited, so its own current batches do
        ' not reduce the stock it sees.
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select BatchNo, MRP, sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq From VchBatchDetails where FormID = ? and MasterCode2 = ? and BinCode = ? and ItemSrno <> ? group by BatchNo, MRP", 2, FormID, ItemCode, BinCode, ItemGridSrno)
        Do While Not Rs.EOF
            Other(Rs.Fields("BatchNo").Value & "|" & Val(Rs.Fields("MRP").Value & "")) = New Double() {Val(Rs.Fields("mq").Value & ""), Val(Rs.Fields("aq").Value & ""), Val(Rs.Fields("sq").Value & "")}
            Rs.MoveNext()
        Loop
        Rs = GlobalConstant.KP_Query("Select BatchNo, MRP, sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq, max(MfgDated) as mfg, max(ExpDated) as expd, max(ListPrice) as lp, max(SalePrice1) as s1, max(SalePrice2) as s2, max(SalePrice3) as s3 From BatchDetails " &
            "where MasterCode2 = ? and MasterCode1 = ? and BinCode = ? and VchCode <> ? and Dated <= ?" &
            " and BatchNo is not null and BatchNo <> '' and (VchType in (5,8,6,11,4,0,40,41) or (VchType in (2,10,9,3) and VchCode not in (Select VchCode From Tran1 where AdjRecType in (25,8)))) " &
            "group by BatchNo, MRP having sum(MainQty) > 0 order by BatchNo", 1, ItemCode, MCCode, BinCode, VchCode, Dated)
        Do While Not Rs.EOF
            Dim Key As String = Rs.Fields("BatchNo").Value & "|" & Val(Rs.Fields("MRP").Value & "")
            Dim Q() As Double = {Val(Rs.Fields("mq").Value & ""), Val(Rs.Fields("aq").Value & ""), Val(Rs.Fields("sq").Value & "")}
            If Other.ContainsKey(Key) Then
                ' For example, 10 main in stock with 4 on other lines leaves 6; the alt and sub
                ' quantities are reduced the same way.
                For i As Integer = 0 To 2 : Q(i) -= Other(Key)(i) : Next
            End If
            If Q(0) > 0 And Not Taken.Contains(Key) Then
                ' VchSalePriceOption 1 takes SalePrice2, 2 takes SalePrice3, and any other value
                ' takes SalePrice1; the result only goes into the Tag.
                Dim Sale As Double = Val(Rs.Fields(If(VchSalePriceOption = 1, "s2", If(VchSalePriceOption = 2, "s3", "s1"))).Value & "")
                Dim Exp As String = If(IsDBNull(Rs.Fields("expd").Value), "", Format(Rs.Fields("expd").Value, "dd-MM-yyyy"))
                Dim It As ListViewItem = List.Items.Add(Rs.Fields("BatchNo").Value & "")
                It.SubItems.Add(KPCurrencyFormat(Val(Rs.Fields("MRP").Value & ""), 2))
                It.SubItems.Add(KPQuantityFormat(Q(0), ConfInventoryVij.QtyDecimal))
                It.SubItems.Add(KPQuantityFormat(Q(1), ConfInventoryVij.AltQtyDecimal))
                It.SubItems.Add(KPQuantityFormat(Q(2), ConfInventoryVij.SubUnitDecimal))
                It.SubItems.Add(Exp)
                ' The caller reads these nine fields by position after splitting on ";", so their
                ' order must not change. Dates are dd-MM-yyyy, or blank when null.
                It.Tag = Join(New String() {Rs.Fields("BatchNo").Value & "", Q(0), Q(1), Q(2), If(IsDBNull(Rs.Fields("mfg").Value), "", Format(Rs.Fields("mfg").Value, "dd-MM-yyyy")), Exp, Val(Rs.Fields("lp").Value & ""), Val(Rs.Fields("MRP").Value & ""), Sale}, ";")
            End If
            Rs.MoveNext()
        Loop
        Return List.Items.Count > 0
    End Function
End Module
