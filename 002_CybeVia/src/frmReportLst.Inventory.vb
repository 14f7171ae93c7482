' frmReportLst's inventory reports: True where NewMasterType is one of them. Most are one family (LoadInvFamily): the
' stock movements of the items (MasterBinItem: the item's opening and each stock line's rows by location and bin, V1 the
' signed main quantity; with the line's Tran2 row for its MRP V56, barcode T26 and parameters T27-T31), of their
' batches (BatchDetails), parameter batches and lots (ItemParameterDetails) or serial numbers (ItemSerialNumer), keyed
' by one of those and shown as stock, ledger, ageing, expiry ...; the stock registers, bill sundry ledger, free
' quantity, critical level and physical stock reports have loaders of their own (frmReportLst.Inventory2.vb).
Partial Class frmReportLst
    Private Const InvSupplier As String = "(Select name From Master1 Where code = T.Supplier)"
    Private Const InvParams As String = "L.T27, L.T28, L.T29, L.T30, L.T31"

    Private Function LoadInventoryReport() As Boolean
        Select Case NewMasterType
            ' Stock status
            Case "ItemWiseBinWise" : LoadInvFamily("Stock Status (Item Bin Wise)", "B", "(Select name From Master1 Where code = T.MasterCode2)", "Bin", "IK", "Bal")
            Case "BinWiseItemWise" : LoadInvFamily("Stock Status (Bin Item Wise)", "B", "(Select name From Master1 Where code = T.MasterCode2)", "Bin", "KI", "Bal")
            Case "StockStatusHSNCode_Wise" : LoadInvFamily("Stock Status (HSN Wise)", "B", "(Select T5 From Master1 Where code = T.MasterCode)", "HSN Code", "KI", "Det")
            Case "BundlingItems" : LoadInvFamily("Stock Status (Location Wise Combined)", "B", "(Select name From Master1 Where code = T.MasterCode1)", "Location", "KI", "Bal")
            Case "ClosingStockSupplierwise" : LoadInvFamily("Stock Status (Supplier Wise)", "B", "(Select name From Master1 Where code = (Select top 1 P.v1 From Tran1 P Inner Join Tran2 Q On Q.vchcode = P.vchcode Where P.vchtype = 2 And Q.trantype = 1 And Q.mastercode1 = T.MasterCode And P.vchcode Not In (Select vchcode From Tran1 Where Cancelled <> 0) Order By P.dated Desc))", "Supplier", "KI", "Bal")
            Case "ClosingStockAlphabeticalwithImage" : LoadInvFamily("Closing Stock with Image", "B", "''", "", "I", "Bal") : InvImages()
            ' Stock reports
            Case "StockLedgerItemWiseBin" : LoadInvFamily("Item Ledger (Bin Wise)", "B", "(Select name From Master1 Where code = T.MasterCode2)", "Bin", "IK", "Ledger")
            Case "StockLedgerBinWiseItem" : LoadInvFamily("Bin Wise Item Movement", "B", "(Select name From Master1 Where code = T.MasterCode2)", "Bin", "KI", "Ledger")
            Case "MergedItems" : LoadInvFamily("Merged Item Ledger", "B", "'All Items'", "", "K", "Ledger")
            Case "ItemDayBook" : LoadInvFamily("Item Day Book", "B", "''", "", "I", "Ledger")
            Case "ItemMCLedger" : LoadInvFamily("Item Location Ledger", "B", "(Select name From Master1 Where code = T.MasterCode1)", "Location", "IK", "Ledger")
            Case "BillSundryLedger" : LoadBillSundryLedger()
            ' Batches (BatchDetails), and the batches of parameterized items (ItemParameterDetails)
            Case "BatchRefDtl" : LoadInvFamily("Batch Wise Ledger", "T", "T.BatchNo", "Batch No.", "IK", "Ledger")
            Case "BatchExp" : LoadInvFamily("Batch Expiry", "T", "T.BatchNo", "Batch No.", "IK", "Exp")
            Case "BatchAgeing" : LoadInvFamily("Batch Wise Ageing", "T", "T.BatchNo", "Batch No.", "IK", "Age")
            Case "OnAccBatchEntry" : LoadInvFamily("On Account Batch Entries", "T", "T.BatchNo", "Batch No.", "IK", "OnAcc")
            Case "SupplierBatchNoStk" : LoadInvFamily("Supplier Batch No. Stock", "T", "(Select name From Master1 Where code = T.SupplierName), T.BatchNo", "Supplier / Batch No.", "KI", "Bal")
            Case "ParameterBatchRefDtl" : LoadInvFamily("Batch Reference Details", "P", "T.BatchNo", "Batch No.", "IK", "Ledger")
            Case "ParameterBatchExp" : LoadInvFamily("Batch Expiry", "P", "T.BatchNo", "Batch No.", "IK", "Exp")
            Case "ParameterBatchAgeing" : LoadInvFamily("Batch Wise Ageing", "P", "T.BatchNo", "Batch No.", "IK", "Age")
            Case "ParameterBatchNoWise" : LoadInvFamily("Batch No. Wise Stock", "P", "T.BatchNo", "Batch No.", "KI", "Det")
            ' Parameters and lots
            Case "ClDetailed" : LoadInvFamily("Parameterized Stock (Detailed)", "B", InvParams, "Parameters", "IK", "Det")
            Case "ClAutoconfigured" : LoadInvFamily("Parameterized Stock (Columnar)", "B", InvParams, "Parameters", "IK", "Col")
            Case "ParameterizedStockLedger" : LoadInvFamily("Parameterized Stock Ledger", "B", InvParams, "Parameters", "IK", "Ledger")
            Case "ParameterizedAgeing" : LoadInvFamily("Parameterized Stock Ageing", "B", InvParams, "Parameters", "IK", "Age")
            Case "ParameterTransactionReport" : LoadInvFamily("Parameterized Transactions", "B", InvParams, "Parameters", "IK", "Trans")
            Case "OnAccParameterEntry" : LoadInvFamily("On Account Parameters", "B", InvParams, "Parameters", "IK", "OnAcc")
            Case "Supplierwiseparameterstock" : LoadInvFamily("Supplier Wise Parameter Stock", "P", InvSupplier & ", T.Para1, T.Para2, T.Para3, T.Para4, T.Para5", "Supplier / Parameters", "KI", "Bal")
            Case "LotNoWiseReport" : LoadInvFamily("Lot No. Wise Stock", "P", "T.LotNo", "Lot No.", "IK", "Bal")
            Case "LotNumberLeger" : LoadInvFamily("Lot Number Ledger", "P", "T.LotNo", "Lot No.", "IK", "Ledger")
            Case "Minimum" : LoadCriticalLevel("Parameterized Minimum Levels", "MinLevel", -1, True)
            Case "Reorder" : LoadCriticalLevel("Parameterized Reorder Levels", "ReOrderLevel", 0, True)
            Case "Maximum" : LoadCriticalLevel("Parameterized Maximum Levels", "MaxLevel", 1, True)
            ' Barcodes (UBC)
            Case "BarcodeStock" : LoadInvFamily("Barcode Stock", "B", "L.T26", "Barcode", "IK", "Bal")
            Case "BarcodeStock_Detailed" : LoadInvFamily("Barcode Stock (Detailed)", "B", "L.T26", "Barcode", "IK", "Det")
            Case "BCNWiseOpeningStock" : LoadInvFamily("UBC Wise Opening Stock", "B", "L.T26", "Barcode", "IK", "Open")
            Case "BarcodeWiseAgeing" : LoadInvFamily("Barcode Wise Ageing", "B", "L.T26", "Barcode", "IK", "Age")
            Case "ParameterBcnNoWise" : LoadInvFamily("UBC Ledger", "B", "L.T26", "Barcode", "KI", "Ledger")
            ' Serial numbers
            Case "ItemSerialNoHis" : LoadInvFamily("Serial No. History", "S", "T.SerialNo", "Serial No.", "IK", "Ledger")
            Case "SerialAgeing" : LoadInvFamily("Serial No. Ageing", "S", "T.SerialNo", "Serial No.", "IK", "Age")
            Case "ItemSerialNoDuplicate" : LoadInvFamily("Duplicate Serial Nos.", "S", "T.SerialNo", "Serial No.", "KI", "Dup")
            Case "OnAccSrNoEntry" : LoadInvFamily("On Account Serial Nos.", "S", "T.SerialNo", "Serial No.", "IK", "OnAcc")
            Case "SupplierSerialNoStk" : LoadInvFamily("Supplier Serial No. Stock", "S", InvSupplier & ", T.SerialNo", "Supplier / Serial No.", "KI", "Bal")
            ' MRP
            Case "MRPBalanceOnly" : LoadInvFamily("MRP Wise Stock", "B", "iif(L.V56 <> 0, L.V56, '')", "MRP", "IK", "Bal")
            Case "MRPDetailed" : LoadInvFamily("MRP Wise Stock (Detailed)", "B", "iif(L.V56 <> 0, L.V56, '')", "MRP", "IK", "Det")
            Case "MRPWiseStockLedger" : LoadInvFamily("MRP Wise Ledger", "B", "iif(L.V56 <> 0, L.V56, '')", "MRP", "IK", "Ledger")
            ' Free quantity, critical levels, physical stock, registers
            Case "FreeQtyDetailsItemWise" : LoadFreeQty(False)
            Case "FreeQtyDetailsPartyWise" : LoadFreeQty(True)
            Case "ItemCriticalMinimumLevel" : LoadCriticalLevel("Minimum Level (Item Wise)", "minqty", -1, False)
            Case "ItemCriticalReorderLevel" : LoadCriticalLevel("Reorder Level (Item Wise)", "ReOrdQty", 0, False)
            Case "ItemCriticalMaximumLevel" : LoadCriticalLevel("Maximum Level (Item Wise)", "MaxQty", 1, False)
            Case "PSTSummaryWithStock" : LoadPSTStock(False)
            Case "ItemsMissingInPST" : LoadPSTStock(True)
            Case "InvRegStdSalesRegister" : LoadInvRegister("Sales Register", 9)
            Case "InvRegStdSalesReturnRegister" : LoadInvRegister("Sales Return Register", 3)
            Case "InvRegStdPurchaseRegister" : LoadInvRegister("Purchase Register", 2)
            Case "InvRegStdPurchaseReturnRegister" : LoadInvRegister("Purchase Return Register", 10)
            Case "InvRegStdStockDeliveryNoteRegister" : LoadInvRegister("Delivery Note Register", 11)
            Case "InvRegStdStockMaterialRcvdNoteRegister" : LoadInvRegister("Material Receipt Note Register", 4)
            Case "GatePassOutRegister" : LoadInvRegister("Gate Pass Out Register", 29)
            Case "GatePassRegister" : LoadInvRegister("Gate Pass In Register", 28)
            Case "IndentRegister" : LoadInvRegister("Indent Register", 31)
            Case "InvRegStdStockTransferRegister" : LoadInvRegister("Stock Transfer Register", 5)
            Case "InvRegStdStockJournalRegister" : LoadInvRegister("Stock Journal Register", 8)
            Case "WorkOrderRegister" : LoadInvRegister("Work Order Register", 30)
            Case "InvRegStdJobWorkTransferRegister" : LoadInvRegister("Job Work Transfer Register", 39)
            Case "InvRegStdProductionRegister" : LoadInvRegister("Production Register", 6)
            Case "InternalChallanIssueProcessRegister" : LoadInvRegister("Internal Challan Issue Register", 40)
            Case "InternalChallanReceivedProcessregister" : LoadInvRegister("Internal Challan Receipt Register", 41)
            Case "PSTRegister" : LoadInvRegister("Physical Stock Register", 36)
            ' Stock value reconciliation (House Keeping)
            Case "ItemVsParameter" : LoadInvReconcile("Item v/s Parameter", "P", "Parameter Stock", "", "", "")
            Case "ItemVsParameterVsBin" : LoadInvReconcile("Item v/s Parameter v/s Bin", "P", "Parameter Stock", "(Select name From Master1 Where code = T.MasterCode2)", "(Select name From Master1 Where code = T.BinCode)", "Bin")
            Case "ItemVsParameter2" : LoadInvReconcile("Item v/s Parameter (Voucher Wise)", "P", "Parameter Stock", "T.vchcode", "T.vchcode", "Voucher")
            Case "ItemVsSerialNo" : LoadInvReconcile("Item v/s Serial No.", "S", "Serial No. Stock", "", "", "")
            Case "ItemVsBatch" : LoadInvReconcile("Item v/s Batch", "T", "Batch Stock", "", "", "")
            Case Else : Return False
        End Select
        Return True
    End Function

    ' The stock movements up to EDate, oldest first: item I, date D, signed main quantity Q, batch expiry X, the voucher
    ' (none for an item's opening) and its party, then the key columns Keys. Src "B" reads MasterBinItem (T) with the
    ' line's Tran2 row (L), "P" ItemParameterDetails (T), "T" BatchDetails (T, MasterCode2 the item), "S" ItemSerialNumer
    ' (T); the items' openings (vchcode 0) and stock vouchers, as StockLines.
    Private Function InvMoves(ByVal Src As String, ByVal Keys As String, ByVal EDate As Date) As ADODB.Recordset
        Dim Cols As String, From As String
        Select Case Src
            Case "B" : Cols = "T.MasterCode as I, T.Dated as D, T.V1 as Q, '' as X" : From = "MasterBinItem T Left Join Tran2 L On L.vchcode = T.vchcode And L.trantype = 1 And L.SrNo = T.MCSrNo"
            Case "P" : Cols = "T.ItemCode as I, T.Dated as D, T.MainQty as Q, T.ExpDated as X" : From = "ItemParameterDetails T"
            Case "T" : Cols = "T.MasterCode2 as I, T.Dated as D, T.MainQty as Q, T.ExpDated as X" : From = "BatchDetails T"
            Case Else : Cols = "T.ItemCode as I, T.Dated as D, T.MainQty as Q, '' as X" : From = "ItemSerialNumer T"
        End Select
        Return GlobalConstant.KP_Query("Select " & Cols & ", T.vchcode, V.vchtype, V.seriescode, V.VchNo, (Select name From Master1 Where code = V.v1) as Party, " & Keys & " From " & From & " Left Join Tran1 V On V.vchcode = T.vchcode Where T.Dated <= ?" & NotCancelled & " And (T.vchcode = 0 Or (1 = 1" & StockVch & ")) Order By T.Dated, T.vchcode", 1, EDate)
    End Function

    ' One family of stock reports on InvMoves(Src, Keys): Levels "IK" item then key, "KI" key then item, "I" item only,
    ' "K" key only. Mode "Bal" closing stock, "Det" opening / inward / outward / closing, "Open" the opening at the From
    ' date, "Col" each item's closing with a column per key, "Ledger" each movement of the period with the running
    ' balance, "Trans" the period's movements, "OnAcc" those with no key, "Age" the closing stock by the age of the
    ' inward lines it is left from (first in, first out), "Exp" the closing stock with its expiry, "Dup" the keys
    ' taken in more than once.
    Private Sub LoadInvFamily(ByVal Title As String, ByVal Src As String, ByVal Keys As String, ByVal KeyHead As String, ByVal Levels As String, ByVal Mode As String)
        Dim Head As String = If(Levels = "IK", "Item / " & KeyHead, If(Levels = "KI", KeyHead & " / Item", If(Levels = "I", "Item", KeyHead)))
        Select Case Mode
            Case "Bal" : RepColumns(Title, Head, "Closing")
            Case "Det" : RepColumns(Title, Head, "Opening", "Inward", "Outward", "Closing")
            Case "Open" : RepColumns(Title, Head, "Opening")
            Case "Ledger" : RepColumns(Title, "Particulars", "Date", "Vch Type", "Vch No.", "Inward", "Outward", "Balance")
            Case "Trans", "OnAcc" : RepColumns(Title, "Item", KeyHead, "Date", "Vch Type", "Vch No.", "Party", "Inward", "Outward")
            Case "Age" : RepColumns(Title, Head, "0-30 Days", "31-60 Days", "61-90 Days", "Above 90 Days", "Total")
            Case "Exp" : RepColumns(Title, "Item", KeyHead, "Expiry", "Days Left", "Quantity")
            Case "Dup" : RepColumns(Title, KeyHead, "Item", "Date", "Vch Type", "Vch No.", "Quantity")
        End Select
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        If Mode = "Bal" OrElse Mode = "Exp" OrElse Mode = "Age" Then Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        ' Each movement as {outer, inner, date, qty, expiry, tag, vch type, vch no, party}, grouped by outer and inner.
        Dim Pairs As New SortedDictionary(Of String, List(Of Object()))
        Dim rs As ADODB.Recordset = InvMoves(Src, Keys, EDate), NKeys As Integer = 1, Depth As Integer
        For Each Ch As Char In Keys
            If Ch = "(" Then Depth += 1 Else If Ch = ")" Then Depth -= 1 Else If Ch = "," AndAlso Depth = 0 Then NKeys += 1
        Next
        Do While Not rs.EOF
            Dim Parts As New List(Of String)
            For i As Integer = 0 To NKeys - 1
                Dim P As String = Trim(rs.Fields(9 + i).Value & "")
                If P <> "" Then Parts.Add(P)
            Next
            Dim K As String = Join(Parts.ToArray(), " / "), Item As String = GlobalConstant.C_MS.MasterCode2Name(rs.Fields("I").Value)
            If (K = "") = (Mode = "OnAcc") OrElse KeyHead = "" Then
                Dim O As String = If(Levels.StartsWith("K"), K, Item), N As String = If(Levels = "IK", K, If(Levels = "KI", Item, ""))
                If Not Pairs.ContainsKey(O & vbTab & N) Then Pairs(O & vbTab & N) = New List(Of Object())
                Pairs(O & vbTab & N).Add({O, N, CDate(rs.Fields("D").Value), Val(rs.Fields("Q").Value & ""), rs.Fields("X").Value, VchTag(rs), If(IsDBNull(rs.Fields("vchtype").Value), "Opening", VchName(Val(rs.Fields("vchtype").Value & ""))), Trim(rs.Fields("VchNo").Value & ""), rs.Fields("Party").Value & ""})
            End If
            rs.MoveNext()
        Loop
        Select Case Mode
            Case "Ledger", "Trans", "OnAcc", "Dup" : InvMovementRows(Pairs, Mode, SDate)
            Case "Col" : InvColumnar(Pairs, Title)
            Case Else : InvStockRows(Pairs, Mode, SDate, EDate, Levels.Length = 2)
        End Select
    End Sub

    ' Stock value reconciliation: the closing stock of each item (by bin or voucher where KeyHead names one) in its stock
    ' rows (InvMoves "B", keyed by KeyB) beside that in the detail rows of Src (keyed by KeyX) and their difference, for the
    ' items that have detail rows, and for parameters each parameter-wise item, one with no parameter rows too.
    Private Sub LoadInvReconcile(ByVal Title As String, ByVal Src As String, ByVal SrcHead As String, ByVal KeyB As String, ByVal KeyX As String, ByVal KeyHead As String)
        RepColumns(Title, If(KeyHead = "", "Item", "Item / " & KeyHead), "Item Stock", SrcHead, "Difference")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        Dim Cl As New SortedDictionary(Of String, Double()), Items As New HashSet(Of String)
        For i As Integer = 0 To 1
            Dim rs As ADODB.Recordset = InvMoves(If(i = 0, "B", Src), If(KeyHead = "", "''", If(i = 0, KeyB, KeyX)), EDate)
            Do While Not rs.EOF
                Dim Item As String = GlobalConstant.C_MS.MasterCode2Name(rs.Fields("I").Value), K As String = Trim(rs.Fields(9).Value & "")
                If KeyHead = "Voucher" Then K = If(IsDBNull(rs.Fields("vchtype").Value), "Opening", VchName(Val(rs.Fields("vchtype").Value & "")) & " " & Trim(rs.Fields("VchNo").Value & ""))
                K = Item & If(K = "", "", " / " & K)
                If Not Cl.ContainsKey(K) Then Cl(K) = New Double(1) {}
                Cl(K)(i) += Val(rs.Fields("Q").Value & "")
                If i = 1 OrElse (Src = "P" AndAlso Not Items.Contains(Item) AndAlso MasterStuctures.LoadItemMaster(rs.Fields("I").Value).ParameterDet) Then Items.Add(Item)
                rs.MoveNext()
            Loop
        Next
        For Each P In Cl
            If Items.Contains(Split(P.Key, " / ")(0)) Then MastList.Items.Add(New ListViewItem({P.Key, Format(P.Value(0), "0.00"), Format(P.Value(1), "0.00"), Format(P.Value(0) - P.Value(1), "0.00")}))
        Next
    End Sub

    ' Opening (before SDate, and the items' openings), inward and outward of the movements M.
    Private Shared Function InvSums(ByVal M As List(Of Object()), ByVal SDate As Date) As Double()
        Dim V(2) As Double
        For Each R In M
            If CDate(R(2)) < SDate OrElse R(6) = "Opening" Then V(0) += R(3) Else If R(3) > 0 Then V(1) += R(3) Else V(2) -= R(3)
        Next
        Return V
    End Function

    ' The stock modes: a row per outer (with its inner rows under it when Nested), then the total.
    Private Sub InvStockRows(ByVal Pairs As SortedDictionary(Of String, List(Of Object())), ByVal Mode As String, ByVal SDate As Date, ByVal EDate As Date, ByVal Nested As Boolean)
        Dim Cells As Func(Of String, Double(), String()) = Function(Name, V)
                                                               Dim C As Double = V(0) + V(1) - V(2)
                                                               Select Case Mode
                                                                   Case "Det" : Return {Name, Format(V(0), "0.00"), Format(V(1), "0.00"), Format(V(2), "0.00"), Format(C, "0.00")}
                                                                   Case "Open" : Return {Name, Format(V(0), "0.00")}
                                                                   Case "Age" : Return {Name, Format(V(3), "0.00"), Format(V(4), "0.00"), Format(V(5), "0.00"), Format(V(6), "0.00"), Format(C, "0.00")}
                                                               End Select
                                                               Return {Name, Format(C, "0.00")}
                                                           End Function
        Dim Tot(6) As Double, Outer As String = Nothing, G(6) As Double, Rows As New List(Of ListViewItem), GAt As Integer
        For Each P In Pairs
            Dim V As Double() = InvSums(P.Value, SDate), C As Double = V(0) + V(1) - V(2)
            ReDim Preserve V(6)
            If Mode = "Age" Then InvAge(P.Value, C, EDate, V)
            If Mode = "Exp" Then
                If Math.Round(C, 3) > 0 Then
                    Dim Ex As Object = P.Value.Max(Function(x) If(IsDate(x(4)), CDate(x(4)), Date.MinValue))
                    MastList.Items.Add(New ListViewItem({P.Value(0)(0), P.Value(0)(1), If(Ex = Date.MinValue, "", Format(Ex, "dd-MM-yyyy")), If(Ex = Date.MinValue, "", CStr((CDate(Ex).Date - EDate.Date).Days)), Format(C, "0.00")}))
                    Tot(0) += C
                End If
                Continue For
            End If
            If Math.Round(Math.Abs(V(0)) + V(1) + V(2), 3) = 0 OrElse (Mode <> "Det" AndAlso Math.Round(If(Mode = "Open", V(0), C), 3) = 0) Then Continue For
            If Nested AndAlso P.Value(0)(0) <> Outer Then
                If Outer IsNot Nothing Then Rows(GAt) = New ListViewItem(Cells(Outer, G))
                Outer = P.Value(0)(0) : G = New Double(6) {} : GAt = Rows.Count : Rows.Add(Nothing)
            End If
            For i As Integer = 0 To 6 : G(i) += V(i) : Tot(i) += V(i) : Next
            Rows.Add(New ListViewItem(Cells(If(Nested, "   " & P.Value(0)(1), P.Value(0)(0)), V)))
        Next
        If Outer IsNot Nothing Then Rows(GAt) = New ListViewItem(Cells(Outer, G))
        If Mode = "Exp" Then MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(Tot(0), "0.00")})) : Exit Sub
        MastList.Items.AddRange(Rows.ToArray())
        MastList.Items.Add(New ListViewItem(Cells("Total", Tot)))
    End Sub

    ' The closing quantity C of movements M by the age at EDate of the inward lines it is left from: the outward
    ' quantity takes the oldest inward first. V(3) to V(6) get the 0-30, 31-60, 61-90 and above 90 days parts.
    Private Shared Sub InvAge(ByVal M As List(Of Object()), ByVal C As Double, ByVal EDate As Date, ByVal V As Double())
        Dim Out As Double = -M.Where(Function(x) x(3) < 0).Sum(Function(x) CDbl(x(3)))
        For Each R In M.Where(Function(x) x(3) > 0)
            Dim Left As Double = R(3) - Math.Min(Out, R(3)) : Out -= R(3) - Left
            If Left > 0 Then V(3 + Math.Min(3, Math.Max(0, (EDate.Date - CDate(R(2)).Date).Days - 1) \ 30)) += Left
        Next
    End Sub

    ' The movement modes: Ledger gives each outer / inner its opening, the period's movements with the running balance
    ' and closing; Trans and OnAcc the period's movements; Dup each movement of a key taken in more than once.
    Private Sub InvMovementRows(ByVal Pairs As SortedDictionary(Of String, List(Of Object())), ByVal Mode As String, ByVal SDate As Date)
        Dim TIn, TOut As Double
        If Mode = "Dup" Then
            For Each K In Pairs.Values.GroupBy(Function(x) CStr(x(0)(0)))
                Dim All As List(Of Object()) = K.SelectMany(Function(x) x).ToList()
                If All.Where(Function(x) x(3) > 0).Count() < 2 Then Continue For
                For Each R In All
                    MastList.Items.Add(New ListViewItem({R(0), R(1), Format(R(2), "dd-MM-yyyy"), R(6), R(7), Format(R(3), "0.00")}) With {.Tag = R(5)})
                Next
            Next
            Exit Sub
        End If
        For Each P In Pairs
            Dim Bal As Double = InvSums(P.Value, SDate)(0), Name As String = P.Value(0)(0) & If(P.Value(0)(1) <> "", " - " & P.Value(0)(1), "")
            Dim Period As List(Of Object()) = P.Value.FindAll(Function(x) CDate(x(2)) >= SDate AndAlso x(6) <> "Opening")
            If Period.Count = 0 AndAlso (Mode <> "Ledger" OrElse Math.Round(Bal, 3) = 0) Then Continue For
            If Mode = "Ledger" Then MastList.Items.Add(New ListViewItem({Name, Format(SDate, "dd-MM-yyyy"), "Opening", "", "", "", Format(Bal, "0.00")}))
            For Each R In Period
                Dim N As Double = R(3), Q() As String = {If(N > 0, Format(N, "0.00"), ""), If(N < 0, Format(-N, "0.00"), "")}
                Bal += N
                If N > 0 Then TIn += N Else TOut -= N
                If Mode = "Ledger" Then
                    MastList.Items.Add(New ListViewItem({"   " & R(8), Format(R(2), "dd-MM-yyyy"), R(6), R(7), Q(0), Q(1), Format(Bal, "0.00")}) With {.Tag = R(5)})
                Else
                    MastList.Items.Add(New ListViewItem({R(0), R(1), Format(R(2), "dd-MM-yyyy"), R(6), R(7), R(8), Q(0), Q(1)}) With {.Tag = R(5)})
                End If
            Next
        Next
        MastList.Items.Add(New ListViewItem(If(Mode = "Ledger", {"Total", "", "", "", Format(TIn, "0.00"), Format(TOut, "0.00"), ""}, {"Total", "", "", "", "", "", Format(TIn, "0.00"), Format(TOut, "0.00")})))
    End Sub

    ' Each item's closing stock with a column per key.
    Private Sub InvColumnar(ByVal Pairs As SortedDictionary(Of String, List(Of Object())), ByVal Title As String)
        Dim Cl As New Dictionary(Of String, Double)
        For Each P In Pairs
            Dim V As Double() = InvSums(P.Value, Date.MaxValue)
            If Math.Round(V(0), 3) <> 0 Then Cl(P.Key) = V(0)
        Next
        Dim Cols As List(Of String) = Cl.Keys.Select(Function(x) Split(x, vbTab)(1)).Distinct().OrderBy(Function(x) x).ToList()
        Dim Hd As String = Lbl_Header3.Text
        RepColumns(Title, New String() {"Item"}.Concat(Cols).Concat({"Total"}).ToArray())
        Lbl_Header3.Text = Hd
        For Each Item In Cl.Keys.Select(Function(x) Split(x, vbTab)(0)).Distinct()
            Dim Row As New List(Of String) From {Item}
            For Each C In Cols : Row.Add(If(Cl.ContainsKey(Item & vbTab & C), Format(Cl(Item & vbTab & C), "0.00"), "")) : Next
            Row.Add(Format(Cl.Where(Function(x) x.Key.StartsWith(Item & vbTab)).Sum(Function(x) x.Value), "0.00"))
            MastList.Items.Add(New ListViewItem(Row.ToArray()))
        Next
    End Sub

    ' The item's picture (the item image folder's file of its name, or print name as the item form shows it) beside its stock.
    Private Sub InvImages()
        MastList.Columns.Add("Image", 360)
        For Each R As ListViewItem In MastList.Items
            If R.Text = "Total" Then Continue For
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select printname From Master1 Where mastertype = 6 And name = ?", 1, R.Text)
            Dim F As String = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & If(GlobalConstant.ConfInventoryVij.ItemImageBasis = 2 AndAlso Not rs.EOF, rs.Fields("printname").Value & "", R.Text) & ".jpg"
            R.SubItems.Add(If(IO.File.Exists(F), F, ""))
        Next
    End Sub
End Class
