' Fills a ListView with the parameter stock still available for an item, keyed by lot number,
' barcode, batch number or first parameter. Four public wrappers each fix the key column, its
' caption and the exclusion list that applies, then pass the rest to one shared loader. The loader
' builds the columns, runs one grouped stock query and adds a line for each stock combination not
' already taken. Each wrapper returns True when at least one line was added, so the caller can
' tell whether there is anything to pick.
Imports System.Windows.Forms
Partial Module BatchParamSrNoList
    ' The pending lists of frmItemSaleParameter: the parameter stock of the item at its material centre
    ' and bin up to Dated (ItemParameterDetails, other vouchers, stock vouchers as in the parameter
    ' stock balance), one line per lot/barcode/batch and parameter combination still in stock, less
    ' the values the form's other rows already hold (Taken, the form's "Æ"-joined quoted list).
    Private Function LoadParamStockList(ByVal List As ListView, ByVal KeyColumn As String, ByVal KeyTitle As String, ByVal Taken As String, ByVal ItemCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal VchCode As Long, ByVal Dated As Date) As Boolean
        List.Items.Clear()
        List.Columns.Clear()
        ' Ten columns, in the same order the subitems are added below: the key, five parameter
        ' names, MRP and the three quantities.
        For Each H As String In New String() {KeyTitle, "Param 1", "Param 2", "Param 3", "Param 4", "Param 5", "MRP", "Main Qty", "Alt Qty", "Sub Qty"}
            List.Columns.Add(H, 100)
        Next
        Dim TakenList As New List(Of String)
        ' Taken is split on "Æ" and each part is stripped of spaces and single quotes, so "'L1'Æ
        ' 'L2'" excludes L1 and L2. An empty Taken yields one empty entry, which matches nothing
        ' because blank keys are skipped anyway.
        For Each T As String In Split(Taken & "", "Æ")
            TakenList.Add(Trim(T).Trim("'"c))
        Next
        ' The four ? placeholders take ItemCode, MCCode, BinCode and VchCode in that order, while
        ' the date is spliced in as text and KeyColumn becomes the sort column. Because the
        ' grouping includes LotNo, BCN and BatchNo together with the parameters, one key can
        ' appear on several lines, for example a lot split across two barcodes.
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select LotNo, BCN, BatchNo, Para1, Para2, Para3, Para4, Para5, MRP, sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq From ItemParameterDetails " & _
            "where ItemCode = ? and MasterCode1 = ? and BinCode = ? and VchCode <> ? and VchDate <= " & GlobalConstant.C_MS.getLongDate(Dated) & _
            " and (VchType in (5,8,6,11,4,0,40,41) or (VchType in (2,10,9,3) and VchCode not in (Select VchCode From Tran1 where AdjRecType in (25,8)))) " & _
            "group by LotNo, BCN, BatchNo, Para1, Para2, Para3, Para4, Para5, MRP having sum(MainQty) > 0 order by " & KeyColumn, 1, ItemCode, MCCode, BinCode, VchCode)
        Do While Not Rs.EOF
            Dim Key As String = Rs.Fields(KeyColumn).Value & ""
            ' Blank keys and keys already in Taken are dropped; the comparison uses the raw stored
            ' value, before any name lookup.
            If Len(Trim(Key)) > 0 And Not TakenList.Contains(Trim(Key)) Then
                ' Only for the Para1 key is the first column turned from a parameter code into its
                ' name; the other keys are shown as stored.
                Dim It As ListViewItem = List.Items.Add(If(KeyColumn = "Para1", GlobalConstant.C_MS.MasterParameterCode2Name(Key), Key))
                For p As Integer = 1 To 5
                    It.SubItems.Add(GlobalConstant.C_MS.MasterParameterCode2Name(Rs.Fields("Para" & p).Value & ""))
                Next
                It.SubItems.Add(Val(Rs.Fields("MRP").Value & ""))
                ' Each quantity is formatted with its own configured number of decimals from
                ' ConfInventoryVij.
                It.SubItems.Add(KPQuantityFormat(Val(Rs.Fields("mq").Value & ""), ConfInventoryVij.QtyDecimal))
                It.SubItems.Add(KPQuantityFormat(Val(Rs.Fields("aq").Value & ""), ConfInventoryVij.AltQtyDecimal))
                It.SubItems.Add(KPQuantityFormat(Val(Rs.Fields("sq").Value & ""), ConfInventoryVij.SubUnitDecimal))
            End If
            Rs.MoveNext()
        Loop
        Return List.Items.Count > 0
    End Function

    Public Function LoadLotNoPendingList2(ByVal List As ListView, ByVal ItemCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal VchCode As Long, ByVal Dated As Date, ByVal Ref1 As String, ByVal Ref2 As String, ByVal Ref3 As String, ByVal Ref4 As String, ByVal Ref5 As String, ByVal Collection_LotNo As String, ByVal Collection_MRP As String, ByVal VchSalePriceOption As Integer, ByVal ItemGridSrno As Integer, ByVal ItemGrpCode As Long, ByVal FormID As String, ByVal Vchtype As Long) As Boolean
        Return LoadParamStockList(List, "LotNo", "Lot No.", Collection_LotNo, ItemCode, MCCode, BinCode, VchCode, Dated)
    End Function
    Public Function LoadBCNParamPendingList2(ByVal List As ListView, ByVal ItemCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal VchCode As Long, ByVal Dated As Date, ByVal Ref1 As String, ByVal Ref2 As String, ByVal Ref3 As String, ByVal Ref4 As String, ByVal Ref5 As String, ByVal Collection_BCN As String, ByVal Collection_MRP As String, ByVal VchSalePriceOption As Integer, ByVal ItemGridSrno As Integer, ByVal ItemGrpCode As Long, ByVal FormID As String, ByVal Vchtype As Long) As Boolean
        Return LoadParamStockList(List, "BCN", "Barcode", Collection_BCN, ItemCode, MCCode, BinCode, VchCode, Dated)
    End Function
    Public Function LoadBatchParamPendingList2(ByVal List As ListView, ByVal ItemCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal VchCode As Long, ByVal Dated As Date, ByVal Ref1 As String, ByVal Ref2 As String, ByVal Ref3 As String, ByVal Ref4 As String, ByVal Ref5 As String, ByVal Collection_Batch As String, ByVal Collection_MRP As String, ByVal VchSalePriceOption As Integer, ByVal ItemGridSrno As Integer, ByVal ItemGrpCode As Long, ByVal FormID As String, ByVal Vchtype As Long) As Boolean
        Return LoadParamStockList(List, "BatchNo", "Batch No.", Collection_Batch, ItemCode, MCCode, BinCode, VchCode, Dated)
    End Function
    Public Function LoadParameterPendingList2(ByVal List As ListView, ByVal ItemCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal VchCode As Long, ByVal Dated As Date, ByVal Ref1 As String, ByVal Ref2 As String, ByVal Ref3 As String, ByVal Ref4 As String, ByVal Ref5 As String, ByVal Collection_BCN As String, ByVal Collection_MRP As String, ByVal VchSalePriceOption As Integer, ByVal ItemGridSrno As Integer, ByVal ItemGrpCode As Long, ByVal FormID As String, ByVal Vchtype As Long) As Boolean
        ' This wrapper is keyed on the first parameter and excludes the values in Ref1 rather than
        ' a collection argument.
        Return LoadParamStockList(List, "Para1", "Param 1", Ref1, ItemCode, MCCode, BinCode, VchCode, Dated)
    End Function
End Module
