' frmReportLst's inventory summaries (an item's daily and monthly movement, each item's balances, ageing and movement by
' voucher type, read from the stock lines frmReportLst.4's StockLines gives), the profitability reports (sales lines at the
' program's own item costing) and purchase planning (the pending sale orders against stock and the pending purchase orders).
Partial Class frmReportLst
    ''' <summary>
    ''' Runs the loader that matches NewMasterType and returns True. It returns False only when no
    ''' case matches, and then nothing is loaded. Several reports share one loader and are told
    ''' apart by the title and the kind letter passed to it.
    ''' </summary>
    Private Function LoadAdvanceReport2() As Boolean
        Select Case NewMasterType
            Case "ItemDailyBalances" : LoadItemSummary("Daily Balances", False, True)
            Case "DailySummary" : LoadItemSummary("Daily Summary", False, False)
            Case "InventorySummaryVertical" : LoadItemSummary("Monthly Summary", True, False)
            Case "MonthlySummaryHorizontal" : LoadItemMonthly()
            ' The title is set after the loader has run, so it replaces any title the loader put
            ' on lblTitle. The same holds for the item group case below.
            Case "ConsolidatedSummaryItemWise" : LoadStockStatus(True) : KpBackScreen1.lblTitle.Text = "Consolidated Summary (Item Wise)"
            Case "ItemGroupWise" : LoadStockGrouped(True, False) : KpBackScreen1.lblTitle.Text = "Consolidated Summary (Item Group Wise)"
            Case "TransactionSummary" : LoadItemWalk("T")
            Case "MinMaxBalances" : LoadItemWalk("M")
            Case "CheckNegativeStock" : LoadItemWalk("N")
            Case "UnmovedItems" : LoadItemWalk("U")
            Case "StockAgeingFIFOBasis" : LoadItemWalk("A")
            Case "ItemWiseDiscount" : LoadProfitability("Item Wise Discount Summary", "D")
            Case "ProfitabilityBillWise" : LoadProfitability("Bill Wise Profitability", "B")
            Case "ProfitabilityPartyWise" : LoadProfitability("Party Wise Profitability", "P")
            Case "ProfitabilityMCWise" : LoadProfitability("Location Wise Profitability", "M")
            Case "ProfitabilityItemWise" : LoadProfitability("Item Wise Profitability", "I")
            Case "ProfitabilityParameterWise" : LoadProfitability("Parameter Wise Profitability", "T")
            Case "ProfitabilityBatchWise" : LoadProfitability("Batch Wise Profitability", "H")
            Case "ProfitabilityBCNWise" : LoadProfitability("BCN Wise Profitability", "C")
            Case "ProfitabilitySerialWise" : LoadProfitability("Serial No. Wise Profitability", "S")
            Case "PurchasePlanning" : LoadPlanning("Purchase Planning")
            Case "RawMaterialPlanningMRP" : LoadMaterialPlanning()
            Case "PartyAbstract" : LoadPartyAbstract()
            Case "InventorySummaryVendorItemWiseStock" : LoadVendorItemStock()
            Case "partydetails" : LoadPartyDates()
            Case "Budgetvariance" : LoadBudgetVariance("Budget Variance", 1)
            Case "Targetvariance" : LoadBudgetVariance("Target Variance", 2)
            Case "FundsFlow" : LoadFundsFlow()
            Case "MultiCompanyResults" : LoadMultiCompany()
            ' Work orders (30) and the job cards they open (references of RecType 41, each of a process), as frmPendingVch reads them.
            Case "WorkOrderStatement" : LoadRefReport("Work Order Statement", "V.vchtype = 30", "S")
            Case "PendingStockTransferStatement" : LoadRefReport("Pending Items for Stock Transfer", "V.vchtype = 30", "I")
            Case "WorkOrderNoWiseStatement" : LoadRefReport("Work Order No. History", "V.vchtype = 30", "H")
            Case "OpenJobCardDetailed" : LoadRefReport("Job Card Wise History", "V.vchtype = 30 And T.rectype = 41", "H")
            Case "OpenJobCardSatusReport" : LoadRefReport("Job Card Statement", "V.vchtype = 30 And T.rectype = 41", "S")
            ' Both report names run the same reference report with kind "R". Only the title
            ' differs, and it is picked by which name matched.
            Case "ProcessWisePendency", "Openingjobcardrefstatus" : LoadRefReport(If(NewMasterType = "ProcessWisePendency", "Process Wise Pendency", "Job Card Status (Process Wise)"), "V.vchtype = 30 And T.rectype = 41", "R")
            Case "ProcessWisePendencyInOut" : LoadProdPendency("Process Wise Pendency In/Out", False)
            Case "WorkOrderReport" : LoadProdPendency("Process Wise Pendency (Columner)", True)
            Case "LabourChargesReport" : LoadProdLabour("Worker Wise Process Wise Report", "W")
            Case "VoucherLabourChargesReport" : LoadProdLabour("Voucher Wise Worker & Process Wise Report", "V")
            Case "CostSheet" : LoadProdLabour("Cost Sheet", "C")
            Case "TrackingnowiseStatement" : LoadProdTracking("Tracking No. Wise Statement", False)
            Case "TrackingnoParameterwiseStatement" : LoadProdTracking("Tracking No. Parameter wise Statement", True)
            Case Else : Return False
        End Select
        Return True
    End Function

    ' An item's (ReportFilters(0)) movement per day (or month with ByMonth) of the period with the running balance; BalOnly
    ' shows the balance alone.
    Private Sub LoadItemSummary(ByVal Title As String, ByVal ByMonth As Boolean, ByVal BalOnly As Boolean)
        ' The item's name is taken from ReportFilters(0). It is used both in the heading and to
        ' look up the item master below.
        Title &= " - " & ReportFilters(0)
        If BalOnly Then RepColumns(Title, "Date", "Balance") Else RepColumns(Title, If(ByMonth, "Month", "Date"), "Inward", "Outward", "Balance")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 1)
        ' The item master of type 6 is found by name. Its V2 is taken as the item's opening
        ' quantity before any stock line.
        Dim m As ADODB.Recordset = GlobalConstant.KP_Query("Select code, V2 From Master1 Where mastertype = 6 And name = ?", 1, ReportFilters(0))
        ' If no item has that name, the report stops with its columns set and no rows.
        If m.EOF Then Exit Sub
        Dim Bal As Double = Val(m.Fields("V2").Value & ""), Key As String = "", Ins, Outs, TIn, TOut As Double
        ' The loops rely on the lines coming in date order. The first loop stops at the first line
        ' dated on or after SDate, and every line after that is grouped as part of the period.
        Dim rs As ADODB.Recordset = StockLines(EDate, CLng(m.Fields("code").Value))
        ' Lines before the period are folded into the opening balance and get no rows of their
        ' own.
        Do While Not rs.EOF AndAlso CDate(rs.Fields("dated").Value) < SDate
            Bal += Val(rs.Fields("Qty").Value & "") : rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem(If(BalOnly, {"Opening", Format(Bal, "0.00")}, {"Opening", "", "", Format(Bal, "0.00")})))
        ' Each pass either adds the current line to its group or closes the group. At the end of
        ' the recordset, K is "", which differs from the last Key, so the final day or month is
        ' still written before the loop exits.
        Do
            Dim K As String = If(rs.EOF, "", Format(CDate(rs.Fields("dated").Value), If(ByMonth, "MMMM yyyy", "dd-MM-yyyy")))
            ' A row is written only when the key changes. Key is "" before the first line, so
            ' nothing is flushed then. Example: opening 10, with +5 and −2 on one date, gives the
            ' row Inward 5.00, Outward 2.00, Balance 13.00.
            If Key <> "" AndAlso K <> Key Then
                Bal += Ins - Outs
                MastList.Items.Add(New ListViewItem(If(BalOnly, {Key, Format(Bal, "0.00")}, {Key, Format(Ins, "0.00"), Format(Outs, "0.00"), Format(Bal, "0.00")})))
                TIn += Ins : TOut += Outs : Ins = 0 : Outs = 0
            End If
            If rs.EOF Then Exit Do
            Key = K
            Dim N As Double = Val(rs.Fields("Qty").Value & "")
            ' Positive quantities count as inward. Negative ones are added to Outs as positive
            ' amounts, so Ins − Outs is the day's net change.
            If N > 0 Then Ins += N Else Outs -= N
            rs.MoveNext()
        Loop
        ' The totals cover only the period's movement. The Balance column shows the closing
        ' balance, which includes the opening.
        If Not BalOnly Then MastList.Items.Add(New ListViewItem({"Total", Format(TIn, "0.00"), Format(TOut, "0.00"), Format(Bal, "0.00")}))
    End Sub

    ' Monthly summary (horizontal): each item's balance at the end of each month of the period.
    Private Sub LoadItemMonthly()
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Cols As New List(Of String) From {"Item"}
        ' One column is made for each calendar month the period touches, starting at the first of
        ' SDate's month. Example: 15 Apr to 10 Jun gives Apr, May and Jun, so Cols holds 4 entries
        ' including "Item".
        Dim D As Date = New Date(SDate.Year, SDate.Month, 1)
        Do While D <= EDate
            Cols.Add(Format(D, "MMM yyyy")) : D = D.AddMonths(1)
        Loop
        RepColumns("Monthly Summary (Horizontal)", Cols.ToArray())
        Lbl_Header3.Text = Format(SDate, "dd-MM-yyyy") & " to " & Format(EDate, "dd-MM-yyyy")
        ' Index 0 of each item's array from StockQty is used as the balance going into the period.
        ' Net collects each item's movement per month column.
        Dim Q As Dictionary(Of Long, Double()) = StockQty(SDate, SDate.AddDays(-1)), Net As New Dictionary(Of Long, Double())
        Dim rs As ADODB.Recordset = StockLines(EDate, 0)
        Do While Not rs.EOF
            Dim K As Long = Val(rs.Fields("mastercode1").Value & ""), Dt As Date = CDate(rs.Fields("dated").Value)
            ' Lines before SDate are skipped, because their effect is already in the opening from
            ' StockQty.
            If Dt >= SDate Then
                ' The array has one slot per month column, which is Cols.Count − 1.
                If Not Net.ContainsKey(K) Then Net(K) = New Double(Cols.Count - 2) {}
                ' The month slot is the year difference times 12 plus the month difference.
                ' Example: SDate in April 2023 and a line in February 2024 gives 12 + 2 − 4 = 10.
                Net(K)((Dt.Year - SDate.Year) * 12 + Dt.Month - SDate.Month) += Val(rs.Fields("Qty").Value & "")
            End If
            rs.MoveNext()
        Loop
        rs = GlobalConstant.KP_Query("Select code, name From Master1 Where mastertype = 6 Order By name", 1)
        Do While Not rs.EOF
            Dim K As Long = CLng(rs.Fields("code").Value), Bal As Double = If(Q.ContainsKey(K), Q(K)(0), 0)
            ' An item is listed only if it has a nonzero opening or some movement in the period.
            If Bal <> 0 OrElse Net.ContainsKey(K) Then
                Dim Row As New List(Of String) From {rs.Fields("name").Value & ""}
                For i As Integer = 0 To Cols.Count - 2
                    ' Each month's movement is added before the value is written, so each column
                    ' shows the balance at that month's end.
                    If Net.ContainsKey(K) Then Bal += Net(K)(i)
                    Row.Add(Format(Bal, "0.00"))
                Next
                MastList.Items.Add(New ListViewItem(Row.ToArray()))
            End If
            rs.MoveNext()
        Loop
    End Sub

    ' Each item's stock lines up to the To date walked with its running balance (from its master opening): Kind "T" the
    ' period's inward and outward by voucher type, "M" each item's lowest and highest balance of the period, "N" the lines
    ' that left an item below zero, "U" the items with stock and no line in the period, "A" each item's closing stock by
    ' the age of the inward lines it is left from (first in, first out: the latest inward lines are what is left).
    Private Sub LoadItemWalk(ByVal Kind As String)
        Select Case Kind
            Case "T" : RepColumns("Transaction Summary", "Voucher Type", "Vouchers", "Inward", "Outward")
            Case "M" : RepColumns("Item Wise Minimum & Maximum Balance", "Item", "Minimum", "Date", "Maximum", "Date", "Closing")
            Case "N" : RepColumns("Item Wise Negative Stock Statement", "Item", "Date", "Vch Type", "Vch No.", "Balance")
            Case "U" : RepColumns("Unmoved Items Summary", "Item", "Closing")
            Case Else : RepColumns("Stock Ageing (FIFO Basis)", "Item", "0-30 Days", "31-60 Days", "61-90 Days", "Above 90 Days", "Total")
        End Select
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Items As New SortedDictionary(Of String, List(Of Object())), Codes As New Dictionary(Of Long, String)
        ' Op is the day before the books' year begins. When FYBegin is not set (Date.MinValue), it
        ' is the day before the period instead.
        Dim m As ADODB.Recordset = GlobalConstant.KP_Query("Select code, name, V2 From Master1 Where mastertype = 6", 1), Op As Date = If(CompanyInfoIxdatix.FYBegin = Date.MinValue, SDate, CompanyInfoIxdatix.FYBegin).AddDays(-1)
        Do While Not m.EOF
            ' An item's opening stands as an inward line dated the day before the books' year (or the period).
            Codes(CLng(m.Fields("code").Value)) = m.Fields("name").Value & ""
            ' Each entry is {date, quantity, voucher tag, voucher type, voucher number}. The
            ' opening entry uses type −1 and has no tag. Items are keyed by name, so the walk and
            ' the rows run in name order.
            Items(m.Fields("name").Value & "") = New List(Of Object()) From {New Object() {Op, Val(m.Fields("V2").Value & ""), Nothing, -1, ""}}
            m.MoveNext()
        Loop
        Dim rs As ADODB.Recordset = StockLines(EDate, 0)
        Do While Not rs.EOF
            Dim K As Long = Val(rs.Fields("mastercode1").Value & "")
            ' Stock lines whose item code has no type 6 master are dropped. The others are
            ' appended after the opening entry in the order StockLines returns them.
            If Codes.ContainsKey(K) Then Items(Codes(K)).Add({CDate(rs.Fields("dated").Value), Val(rs.Fields("Qty").Value & ""), VchTag(rs), Val(rs.Fields("vchtype").Value & ""), Trim(rs.Fields("VchNo").Value & "")})
            rs.MoveNext()
        Loop
        ' For each voucher type, ByType holds {voucher count, inward, outward}. Seen records
        ' type|number|date, so a voucher with several lines is counted once. Tot holds the column
        ' totals for "U" and "A".
        Dim ByType As New SortedDictionary(Of Integer, Double()), Seen As New HashSet(Of String), Tot(4) As Double
        For Each Itm In Items.Keys
            Dim L As List(Of Object()) = Items(Itm), Bal As Double, Moved As Boolean = False, Lo As Object() = Nothing, Hi As Object() = Nothing
            ' A local declared inside a loop without an initializer keeps its value from the
            ' previous pass in VB. The explicit reset is what starts each item's balance at zero.
            Bal = 0
            For Each R In L
                Dim Dt As Date = R(0), N As Double = R(1)
                ' On the first line inside the period, the minimum and maximum start at the
                ' balance just before it, dated SDate.
                If Dt >= SDate AndAlso Lo Is Nothing Then Lo = {Bal, SDate} : Hi = {Bal, SDate}
                Bal += N
                If Dt < SDate Then Continue For
                Moved = True
                ' The comparisons are strict, so the earliest date on which the lowest or highest
                ' balance is reached is the one kept.
                If Bal < Lo(0) Then Lo = {Bal, Dt}
                If Bal > Hi(0) Then Hi = {Bal, Dt}
                ' Balances are rounded to 3 places so that tiny floating-point remainders are not
                ' reported as negative. Each line that leaves the balance below zero is listed,
                ' with its voucher tag on the row.
                If Kind = "N" AndAlso Math.Round(Bal, 3) < 0 Then MastList.Items.Add(New ListViewItem({Itm, Format(Dt, "dd-MM-yyyy"), VchName(R(3)), R(4), Format(Bal, "0.00")}) With {.Tag = R(2)})
                If Kind = "T" Then
                    If Not ByType.ContainsKey(R(3)) Then ByType(R(3)) = New Double(2) {}
                    ' HashSet.Add returns True only the first time a key is added, so each voucher
                    ' is counted once per type. It still adds every line's quantity below.
                    If Seen.Add(R(3) & "|" & R(4) & "|" & Format(Dt, "yyyyMMdd")) Then ByType(R(3))(0) += 1
                    ' Inward and outward are both summed as absolute quantities. A zero quantity
                    ' adds nothing to the outward column.
                    ByType(R(3))(If(N > 0, 1, 2)) += Math.Abs(N)
                End If
            Next
            ' If the item had no line in the period, its minimum and maximum are both its balance
            ' at SDate.
            If Lo Is Nothing Then Lo = {Bal, SDate} : Hi = {Bal, SDate}
            If Kind = "M" AndAlso (Moved OrElse Bal <> 0) Then MastList.Items.Add(New ListViewItem({Itm, Format(Lo(0), "0.00"), Format(Lo(1), "dd-MM-yyyy"), Format(Hi(0), "0.00"), Format(Hi(1), "dd-MM-yyyy"), Format(Bal, "0.00")}))
            If Kind = "U" AndAlso Not Moved AndAlso Math.Round(Bal, 3) <> 0 Then MastList.Items.Add(New ListViewItem({Itm, Format(Bal, "0.00")})) : Tot(0) += Bal
            If Kind = "A" AndAlso Math.Round(Bal, 3) > 0 Then
                Dim Age(4) As Double, Left As Double = Bal
                ' The list is walked from the newest entry back to the oldest. Each positive
                ' entry, including the opening, fills the remaining closing stock until it is used
                ' up. Example: closing 15, with 10 received 20 days before EDate and 8 received 45
                ' days before, gives 10 in 0-30 and 5 in 31-60.
                For i As Integer = L.Count - 1 To 0 Step -1
                    If Left <= 0 Then Exit For
                    If CDbl(L(i)(1)) <= 0 Then Continue For
                    ' Age is counted in whole days from the entry's date to EDate, using the date
                    ' parts only.
                    Dim Take As Double = Math.Min(Left, CDbl(L(i)(1))), Days As Integer = (EDate.Date - CDate(L(i)(0)).Date).Days
                    Age(If(Days <= 30, 0, If(Days <= 60, 1, If(Days <= 90, 2, 3)))) += Take : Left -= Take
                Next
                ' Any closing stock that no inward entry covers is put in the Above 90 bucket. The
                ' total column is the closing balance itself.
                Age(3) += Left : Age(4) = Bal
                For i As Integer = 0 To 4 : Tot(i) += Age(i) : Next
                MastList.Items.Add(New ListViewItem({Itm, Format(Age(0), "0.00"), Format(Age(1), "0.00"), Format(Age(2), "0.00"), Format(Age(3), "0.00"), Format(Age(4), "0.00")}))
            End If
        Next
        If Kind = "T" Then
            ' The keys are sorted integers, so the rows come in numeric voucher type order.
            ' VchName supplies the label for each.
            For Each T In ByType.Keys
                MastList.Items.Add(New ListViewItem({VchName(T), CStr(ByType(T)(0)), Format(ByType(T)(1), "0.00"), Format(ByType(T)(2), "0.00")}))
            Next
        End If
        If Kind = "U" Then MastList.Items.Add(New ListViewItem({"Total", Format(Tot(0), "0.00")}))
        If Kind = "A" Then MastList.Items.Add(New ListViewItem({"Total", Format(Tot(0), "0.00"), Format(Tot(1), "0.00"), Format(Tot(2), "0.00"), Format(Tot(3), "0.00"), Format(Tot(4), "0.00")}))
    End Sub

    ' The period's sales less sales returns, each line at the program's item costing on its date (its own voucher left out):
    ' By bill ("B"), party ("P"), location ("M") or item ("I") their quantity, value, cost and profit; "D" each item's
    ' discount instead. By parameters ("T"), batch ("H") or UBC ("C") the parameter rows of the sales (ItemParameterDetails)
    ' at that parameter set's costing, by serial number ("S") the serial rows (ItemSerialNumer): their quantities are
    ' stored signed, a sale's negative.
    Private Sub LoadProfitability(ByVal Title As String, ByVal By As String)
        Dim Head As String = If(By = "B", "Bill", If(By = "P", "Party", If(By = "M", "Location", If(By = "T", "Item / Parameters", If(By = "H", "Item / Batch No.", If(By = "C", "UBC", If(By = "S", "Item / Serial No.", "Item")))))))
        If By = "D" Then RepColumns(Title, Head, "Quantity", "Discount", "Amount") Else RepColumns(Title, Head, "Quantity", "Sale Value", "Cost", "Profit", "Profit %")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset
        If "THC".Contains(By) Then
            ' MainQty is stored signed, with sales negative. Negating it makes sales positive and
            ' returns negative, so returns subtract from the quantity and amount.
            rs = GlobalConstant.KP_Query("Select T.vchcode, T.ItemCode as mastercode1, T.Para1, T.Para2, T.Para3, T.Para4, T.Para5, T.BatchNo, T.BCN, T.VchDate as dated, -T.MainQty as Q, -T.MainQty * T.MainPrice as A, 0 as Dis From ItemParameterDetails T Where T.VchType In (9, 3) And T.VchDate >= ? And T.VchDate <= ?" & NotCancelled & " Order By T.VchDate, T.vchcode", 1, SDate, EDate)
        ElseIf By = "S" Then
            rs = GlobalConstant.KP_Query("Select T.vchcode, T.ItemCode as mastercode1, T.SerialNo, T.Dated as dated, -T.MainQty as Q, -T.MainQty * T.MainPrice as A, 0 as Dis From ItemSerialNumer T Where T.VchType In (9, 3) And T.Dated >= ? And T.Dated <= ?" & NotCancelled & " Order By T.Dated, T.vchcode", 1, SDate, EDate)
        Else
            ' v1, v3 and v62 are the line's quantity, amount and discount. For voucher type 3 they
            ' are multiplied by −1, so returns reduce every total.
            rs = GlobalConstant.KP_Query("Select T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, T.mastercode1, T.mastercode2, T.v1 * (Case When V.vchtype = 3 Then -1 Else 1 End) as Q, T.v3 * (Case When V.vchtype = 3 Then -1 Else 1 End) as A, T.v62 * (Case When V.vchtype = 3 Then -1 Else 1 End) as Dis, (Select name From Master1 Where code = V.v1) as Party From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 1 And T.SrNo < 1000 And V.vchtype In (9, 3) And V.dated >= ? And V.dated <= ?" & NotCancelled & " Order By V.dated, T.vchcode, T.SrNo", 1, SDate, EDate)
        End If
        Dim Rows As New Dictionary(Of String, Double()), Tags As New Dictionary(Of String, Object), Tot(3) As Double
        Do While Not rs.EOF
            Dim Qty As Double = Val(rs.Fields("Q").Value & ""), Item As String = GlobalConstant.C_MS.MasterCode2Name(Val(rs.Fields("mastercode1").Value & "")), K As String, Cost As Double
            ' P holds Para1 to Para5 at 0–4, the batch number at 5 and the BCN at 6. For the other
            ' groupings it is Nothing, and that choice also decides which costing is used below.
            Dim P() As String = If("THC".Contains(By), {rs.Fields("Para1").Value & "", rs.Fields("Para2").Value & "", rs.Fields("Para3").Value & "", rs.Fields("Para4").Value & "", rs.Fields("Para5").Value & "", rs.Fields("BatchNo").Value & "", rs.Fields("BCN").Value & ""}, Nothing)
            Select Case By
                Case "B" : K = Format(rs.Fields("dated").Value, "dd-MM-yyyy") & "  " & Trim(rs.Fields("VchNo").Value & "") & "  " & rs.Fields("Party").Value
                Case "P" : K = rs.Fields("Party").Value & ""
                Case "M" : K = GlobalConstant.C_MS.MasterCode2Name(Val(rs.Fields("mastercode2").Value & ""))
                ' The parameter key joins only the non-blank parameters, with single spaces
                ' between them.
                Case "T" : K = Item & " / " & String.Join(" ", P.Take(5).Where(Function(x) x <> ""))
                Case "H" : K = Item & " / " & P(5)
                Case "C" : K = P(6)
                Case "S" : K = Item & " / " & rs.Fields("SerialNo").Value
                Case Else : K = Item
            End Select
            If P IsNot Nothing Then
                ' The cost is the quantity times the unit cost of that item and parameter set on
                ' the line's date. A return has a negative quantity, so its cost is negative too.
                Cost = Qty * GlobalConstant.C_MS.ItemParamCosting(rs.Fields("mastercode1").Value, 0, rs.Fields("dated").Value, 1, P(0), P(1), P(2), P(3), P(4), rs.Fields("vchcode").Value, P(5), P(6))
            ElseIf By <> "D" Then
                ' The discount report skips costing. Its third column is filled from Dis instead.
                Cost = Qty * GlobalConstant.C_MS.ItemCosting(rs.Fields("mastercode1").Value, 0, rs.Fields("dated").Value, Nothing, rs.Fields("vchcode").Value)
            End If
            ' Only bill rows carry a tag, taken from the first line of each bill.
            If Not Rows.ContainsKey(K) Then Rows(K) = New Double(2) {} : Tags(K) = If(By = "B", VchTag(rs), Nothing)
            ' The same three-slot layout is used for every grouping: quantity, sale value, and
            ' then either cost or discount.
            Dim V As Double() = {Qty, Val(rs.Fields("A").Value & ""), If(By = "D", Val(rs.Fields("Dis").Value & ""), Cost)}
            For i As Integer = 0 To 2 : Rows(K)(i) += V(i) : Tot(i) += V(i) : Next
            rs.MoveNext()
        Loop
        Dim Row As Func(Of String, Double(), ListViewItem) = Function(N, V)
                                                                 If By = "D" Then Return New ListViewItem({N, Format(V(0), "0.00"), Format(V(2), "0.00"), Format(V(1), "0.00")})
                                                                 ' Profit is sale value minus cost. Profit % is taken
                                                                 ' on sale value and left blank when the value is
                                                                 ' zero. Example: value 1000 and cost 800 give 200.00
                                                                 ' and 20.00.
                                                                 Return New ListViewItem({N, Format(V(0), "0.00"), Format(V(1), "0.00"), Format(V(2), "0.00"), Format(V(1) - V(2), "0.00"), If(V(1) = 0, "", Format((V(1) - V(2)) * 100 / V(1), "0.00"))})
                                                             End Function
        ' Bill keys start with a dd-MM-yyyy date, so a text sort would not be in date order. They
        ' are taken unsorted, while every other grouping is sorted by its text.
        For Each K In If(By = "B", Rows.Keys.ToList(), Rows.Keys.OrderBy(Function(x) x).ToList())
            Dim It As ListViewItem = Row(K, Rows(K)) : It.Tag = Tags(K)
            MastList.Items.Add(It)
        Next
        ' The total row uses the same formatter, so its Profit % is worked out from the summed
        ' value and cost.
        MastList.Items.Add(Row("Total", Tot))
    End Sub

    ' What the references opened by the vouchers of VchType leave pending at EDate, by item.
    Private Function PendingByItem(ByVal VchType As Integer, ByVal EDate As Date) As Dictionary(Of Long, Double)
        ' References are read from the earliest date up to EDate. Each row's Pen is taken as its
        ' pending quantity.
        Dim P As New Dictionary(Of Long, Double), r As ADODB.Recordset = RefRows("V.vchtype = " & VchType, New Date(1900, 1, 1), EDate, "T.ItemCode")
        Do While Not r.EOF
            Dim K As Long = Val(r.Fields("ItemCode").Value & ""), N As Double = Val(r.Fields("Pen").Value & "")
            ' Only positive pending quantities are added. A reference that has gone past its
            ' quantity does not lower another one's pending amount.
            If N > 0 Then P(K) = If(P.ContainsKey(K), P(K), 0) + N
            r.MoveNext()
        Loop
        Return P
    End Function

    ' Purchase planning at the To date: what to buy, pending sale orders less stock and pending purchase orders.
    Private Sub LoadPlanning(ByVal Title As String)
        RepColumns(Title, "Item", "Pending Sale Orders", "Closing", "Pending Purchase Orders", "Required")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        ' An item's closing stock at EDate is taken as index 0 plus index 1 minus index 2 of its
        ' StockQty array. Items with no entry count as zero.
        Dim Q As Dictionary(Of Long, Double()) = StockQty(EDate, EDate)
        ' Pending references of voucher type 12 are used as sale orders and those of type 13 as
        ' purchase orders.
        Dim SO As Dictionary(Of Long, Double) = PendingByItem(12, EDate), PO As Dictionary(Of Long, Double) = PendingByItem(13, EDate)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.code, M.name From Master1 M Where M.mastertype = 6 Order By M.name", 1)
        Do While Not rs.EOF
            Dim K As Long = CLng(rs.Fields("code").Value), Cl As Double = If(Q.ContainsKey(K), Q(K)(0) + Q(K)(1) - Q(K)(2), 0)
            Dim S As Double = If(SO.ContainsKey(K), SO(K), 0), P As Double = If(PO.ContainsKey(K), PO(K), 0)
            ' Negative stock is treated as zero, so it does not raise what must be bought.
            ' Example: sale orders 100, closing 30 and purchase orders 50 give 20 required. A
            ' closing of −10 would give 50. Only items with a positive requirement are listed.
            If S > Math.Max(Cl, 0) + P Then MastList.Items.Add(New ListViewItem({rs.Fields("name").Value & "", Format(S, "0.00"), Format(Cl, "0.00"), Format(P, "0.00"), Format(S - Math.Max(Cl, 0) - P, "0.00")}))
            rs.MoveNext()
        Loop
    End Sub
End Class
