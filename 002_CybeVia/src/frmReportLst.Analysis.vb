' frmReportLst's sales and purchase analysis, audit and approval, custom and CRM reports: True where NewMasterType is one of them.
' The sales / purchase analyses sum the item lines (Tran2 trantype 1, v1 the quantity, V3 the taxable amount) of the period's
' sales (purchases), their returns taken away, by item (I), item group (IG), party (P) or party group (PG).
Partial Class frmReportLst
    ''' <summary>
    ''' Each recognised NewMasterType fills MastList through one loader and returns True. For the
    ''' analyses, Types is the pair of voucher types passed to the query, and lines of the second
    ''' type are negated. Span 0 gives one quantity and amount pair per row, Span 1 gives monthly
    ''' columns and Span 3 gives quarterly columns.
    ''' </summary>
    Private Function LoadAnalysisReport() As Boolean
        Select Case NewMasterType
            ' The sales cases all pass "9,3" and the purchase cases "2,10", so only the second
            ' number changes sign in the query. By2 is "" for single-level reports, which puts
            ' every line of a key into one sub-entry.
            Case "SalesItemWiseStandardDateVoucherWise" : LoadSalePurAnalysis("Item Wise Sales", "9,3", "I", "", 0)
            Case "SalesItemWiseStandardMonthly" : LoadSalePurAnalysis("Item Wise Sales (Monthly)", "9,3", "I", "", 1)
            Case "SalesItemWiseStandardQuarterly" : LoadSalePurAnalysis("Item Wise Sales (Quarterly)", "9,3", "I", "", 3)
            Case "SalesItemGroupWiseStandardDateRange" : LoadSalePurAnalysis("Item Group Wise Sales", "9,3", "IG", "", 0)
            Case "SalesItemGroupWiseStandardMonthly" : LoadSalePurAnalysis("Item Group Wise Sales (Monthly)", "9,3", "IG", "", 1)
            Case "SalesItemGroupWiseStandardQuarterly" : LoadSalePurAnalysis("Item Group Wise Sales (Quarterly)", "9,3", "IG", "", 3)
            Case "SalesPartyWiseStandardDateVoucherWise" : LoadSalePurAnalysis("Party Wise Sales", "9,3", "P", "", 0)
            Case "SalesPartyWiseStandardMonthly" : LoadSalePurAnalysis("Party Wise Sales (Monthly)", "9,3", "P", "", 1)
            Case "SalesPartyWiseStandardQuarterly" : LoadSalePurAnalysis("Party Wise Sales (Quarterly)", "9,3", "P", "", 3)
            Case "SalesPartyGroupWiseStandardDateRange" : LoadSalePurAnalysis("Party Group Wise Sales", "9,3", "PG", "", 0)
            Case "SalesPartyGroupWiseStandardMonthly" : LoadSalePurAnalysis("Party Group Wise Sales (Monthly)", "9,3", "PG", "", 1)
            Case "SalesPartyGroupWiseStandardQuarterly" : LoadSalePurAnalysis("Party Group Wise Sales (Quarterly)", "9,3", "PG", "", 3)
            ' A non-empty By2 adds an indented breakdown under each By1 row. These two-level cases
            ' all use Span 0, so their rows show quantity and amount rather than period columns.
            Case "SalesItemWisePartyWise" : LoadSalePurAnalysis("Item/Party Wise Sales", "9,3", "I", "P", 0)
            Case "SalesOneItemGroupofParties" : LoadSalePurAnalysis("Item/Party Group Wise Sales", "9,3", "I", "PG", 0)
            Case "SalesOneItemGroupGroupParties" : LoadSalePurAnalysis("Item Group/Party Group Wise Sales", "9,3", "IG", "PG", 0)
            Case "SalesPartyWiseItemWise" : LoadSalePurAnalysis("Party/Item Wise Sales", "9,3", "P", "I", 0)
            Case "SalesOnePartyGroupofItems" : LoadSalePurAnalysis("Party/Item Group Wise Sales", "9,3", "P", "IG", 0)
            Case "SalesOnePartyGroupGroupItems" : LoadSalePurAnalysis("Party Group/Item Group Wise Sales", "9,3", "PG", "IG", 0)
            Case "PurchaseItemWiseStandardDateVoucherWise" : LoadSalePurAnalysis("Item Wise Purchase", "2,10", "I", "", 0)
            Case "PurchaseItemWiseStandardMonthly" : LoadSalePurAnalysis("Item Wise Purchase (Monthly)", "2,10", "I", "", 1)
            Case "PurchaseItemWiseStandardQuarterly" : LoadSalePurAnalysis("Item Wise Purchase (Quarterly)", "2,10", "I", "", 3)
            Case "PurchaseItemGroupWiseStandardDateRange" : LoadSalePurAnalysis("Item Group Wise Purchase", "2,10", "IG", "", 0)
            Case "PurchaseItemGroupWiseStandardMonthly" : LoadSalePurAnalysis("Item Group Wise Purchase (Monthly)", "2,10", "IG", "", 1)
            Case "PurchaseItemGroupWiseStandardQuarterly" : LoadSalePurAnalysis("Item Group Wise Purchase (Quarterly)", "2,10", "IG", "", 3)
            Case "PurchasePartyWiseStandardDateVoucherWise" : LoadSalePurAnalysis("Party Wise Purchase", "2,10", "P", "", 0)
            Case "PurchasePartyWiseStandardMonthly" : LoadSalePurAnalysis("Party Wise Purchase (Monthly)", "2,10", "P", "", 1)
            Case "PurchasePartyWiseStandardQuarterly" : LoadSalePurAnalysis("Party Wise Purchase (Quarterly)", "2,10", "P", "", 3)
            Case "PurchasePartyGroupWiseStandardDateRange" : LoadSalePurAnalysis("Party Group Wise Purchase", "2,10", "PG", "", 0)
            Case "PurchasePartyGroupWiseStandardMonthly" : LoadSalePurAnalysis("Party Group Wise Purchase (Monthly)", "2,10", "PG", "", 1)
            Case "PurchasePartyGroupWiseStandardQuarterly" : LoadSalePurAnalysis("Party Group Wise Purchase (Quarterly)", "2,10", "PG", "", 3)
            Case "PurchaseOneItemAllParties" : LoadSalePurAnalysis("Item/Party Wise Purchase", "2,10", "I", "P", 0)
            Case "PurchaseOneItemGroupofParties" : LoadSalePurAnalysis("Item/Party Group Wise Purchase", "2,10", "I", "PG", 0)
            Case "PurchaseOneItemGroupAllParties" : LoadSalePurAnalysis("Item Group/Party Group Wise Purchase", "2,10", "IG", "PG", 0)
            Case "PurchaseOnePartyAllItems" : LoadSalePurAnalysis("Party/Item Wise Purchase", "2,10", "P", "I", 0)
            Case "PurchaseOnePartyGroupofItems" : LoadSalePurAnalysis("Party/Item Group Wise Purchase", "2,10", "P", "IG", 0)
            Case "PurchaseOnePartyGroupAllItems" : LoadSalePurAnalysis("Party Group/Item Group Wise Purchase", "2,10", "PG", "IG", 0)
            ' An empty Where lists every master of the types AnalysisMasterTypes names. The extra
            ' arguments are the column names LoadMasterList maps to query fields.
            Case "AuditTrailRepMasters" : LoadMasterList("Audit Trail - List of Masters", "", "Group", "Alias")
            Case "AuditTrailRepAcc" : LoadAuditTrail(False)
            Case "AuditTrailRepInv" : LoadAuditTrail(True)
            Case "MasterApproval1" : RepColumns("Unverified Masters", "Master", "Type", "Group")
            Case "MasterApproval2" : RepColumns("Unapproved Masters", "Master", "Type", "Group")
            Case "MasterApproval3" : RepColumns("Unverified Vouchers", "Party", "Voucher Type", "Vch No.", "Date", "Amount")
            Case "MasterApproval4" : RepColumns("Unapproved Vouchers", "Party", "Voucher Type", "Vch No.", "Date", "Amount")
            Case "MasterApproval5" : RepColumns("Master Status Report", "Master", "Type", "Group", "Status")
            Case "MasterApproval6" : RepColumns("Voucher Status Report", "Party", "Voucher Type", "Vch No.", "Date", "Amount", "Status")
            Case "MasterStatistic" : LoadMasterStatistic()
            Case "VouchersStatistics" : LoadVchStatistic()
            ' The condition is appended straight after the mastertype filter, so it must begin
            ' with " And " and refer to the master as M.
            Case "ListofBlockedMasters" : LoadMasterList("List of Blocked Masters", " And M.code In (Select mastercode From MasterHelp Where BlockMaster <> 0)", "Notes", "Blocked In")
            Case "ListofDeActivatedMasters" : LoadMasterList("List of Deactivated Masters", " And M.b44 <> 0", "Remarks")
            ' The Kind letter selects which numbering check LoadVchNumbering applies to the
            ' period's vouchers.
            Case "BlankVoucherNos" : LoadVchNumbering("Blank Voucher Nos.", "B")
            Case "DuplicateVoucherNos" : LoadVchNumbering("Duplicate Voucher Nos.", "D")
            Case "MissingVoucherNos" : LoadVchNumbering("Missing Voucher Nos.", "M")
            Case "CancelledVoucherNos" : LoadVchNumbering("Cancelled Voucher Nos.", "C")
            Case "UnsequencedVoucherNos" : LoadVchNumbering("Unsequenced Voucher Nos.", "U")
            Case "PurcColumner" : LoadColumnar("Purchase Columner", 2, "A")
            Case "GDeliverynote" : LoadColumnar("Delivery Note Columner", 11, "I")
            Case "GDeliverynote_Pending" : LoadColumnar("Pending Delivery Note Columner", 11, "P")
            Case "StockJournalParm" : LoadItemGenerated("Item Generated (In house Report)", 8)
            Case "StockJobCardParm" : LoadItemGenerated("Item Generated (Work Order)", 6)
            Case "ProfitbilityReportBCNWise" : LoadBCNProfit()
            ' No save keeps a party's loyalty points (earned or redeemed), so these show their columns only.
            Case "PointLedger" : RepColumns("Point Ledger", "Party", "Date", "Vch No.", "Earned", "Redeemed", "Balance")
            Case "PointSummary" : RepColumns("Point Summary", "Party", "Earned", "Redeemed", "Balance")
            ' False tells the caller that NewMasterType is not one of these reports. Every matched
            ' case instead falls through to Return True.
            Case Else : Return False
        End Select
        Return True
    End Function

    ' The name a line is summed under: its item's, its item's group's, its voucher's party's or that party's group's.
    Private Shared Function AnalysisKey(ByVal By As String) As String
        ' A key starting with "I" reads the line's item code, and any other key reads the
        ' voucher's party code. For example, "PG" reads V.v1 and then, because it ends in "G", the
        ' name of that party's parent group.
        Dim Code As String = If(By.StartsWith("I"), "T.mastercode1", "V.v1")
        ' This correlated subquery runs for each selected line. A code with no parent group yields
        ' NULL, which later becomes the key "".
        If By.EndsWith("G") Then Return "(Select G.name From Master1 G Inner Join Master1 M On G.code = M.parentgrp Where M.code = " & Code & ")"
        Return "(Select name From Master1 Where code = " & Code & ")"
    End Function

    ' Sales / purchase analysis of the vouchers of Types (the second a return, taken away) summed by By1, and by By2 under each
    ' By1 row where By2 is given. Span 0 gives each row's quantity and amount; 1 or 3 its amount in each month or quarter from
    ' the From date, and the total.
    Private Sub LoadSalePurAnalysis(ByVal Title As String, ByVal Types As String, ByVal By1 As String, ByVal By2 As String, ByVal Span As Integer)
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        ' The first header names both levels when By2 is given; for example, By2 "IG" gives
        ' "Particulars / Item Group".
        Dim Cols As New List(Of String) From {If(By2 = "", "Particulars", "Particulars / " & If(By2.StartsWith("I"), "Item", "Party") & If(By2.EndsWith("G"), " Group", ""))}
        If Span = 0 Then
            Cols.AddRange({"Quantity", "Amount"})
        Else
            ' Columns start on the first of the From month, so each column covers whole calendar
            ' months counted from there. The bucket index computed below relies on this.
            Dim D As Date = New Date(SDate.Year, SDate.Month, 1)
            ' Columns are added until a start passes EDate, so the last month or quarter can run
            ' beyond the To date. A quarterly label still names its full three months; for
            ' example, a start in April gives "Apr - Jun ...".
            Do While D <= EDate
                Cols.Add(If(Span = 1, Format(D, "MMM yyyy"), Format(D, "MMM") & " - " & Format(D.AddMonths(2), "MMM yyyy"))) : D = D.AddMonths(Span)
            Loop
            Cols.Add("Total")
        End If
        RepColumns(Title, Cols.ToArray())
        Lbl_Header3.Text = Format(SDate, "dd-MM-yyyy") & " to " & Format(EDate, "dd-MM-yyyy")
        ' The parameters fill the placeholders in order: the return type twice (for the quantity
        ' and amount signs), then SDate and EDate. The return's lines therefore subtract from the
        ' same keys as the sales or purchase lines. NotCancelled is appended after the date
        ' filter.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select " & AnalysisKey(By1) & " as K1, " & If(By2 = "", "''", AnalysisKey(By2)) & " as K2, T.dated, T.v1 * (Case When V.vchtype = ? Then -1 Else 1 End) as Qty, T.V3 * (Case When V.vchtype = ? Then -1 Else 1 End) as Amt From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 1 And T.SrNo <= 1000 And V.vchtype In (" & Types & ") And T.dated >= ? And T.dated <= ?" & NotCancelled, 1, Val(Split(Types, ",")(1)), Val(Split(Types, ",")(1)), SDate, EDate)
        ' Each row's quantity, then its amount in each column (Span 0: the one amount column).
        Dim N As Integer = If(Span = 0, 1, Cols.Count - 2)
        ' The sorted dictionaries order both K1 rows and K2 sub-rows by name, and the report shows
        ' them in that order.
        Dim Rows As New SortedDictionary(Of String, SortedDictionary(Of String, Double()))
        Do While Not rs.EOF
            ' Appending "" turns a NULL name into "", so lines without a resolvable master are
            ' still summed under an empty key rather than failing.
            Dim K1 As String = rs.Fields("K1").Value & "", K2 As String = rs.Fields("K2").Value & "", Dt As Date = CDate(rs.Fields("dated").Value)
            If Not Rows.ContainsKey(K1) Then Rows(K1) = New SortedDictionary(Of String, Double())
            If Not Rows(K1).ContainsKey(K2) Then Rows(K1)(K2) = New Double(N) {}
            Rows(K1)(K2)(0) += Val(rs.Fields("Qty").Value & "")
            ' The amount goes into slot 1 plus the whole months elapsed since SDate's month
            ' divided by Span. For example, with Span 3, a From date in April and a line in
            ' September, 5 \ 3 = 1, so the amount lands in slot 2, the second quarter's column.
            ' Quantity always accumulates in slot 0.
            Rows(K1)(K2)(1 + If(Span = 0, 0, ((Dt.Year - SDate.Year) * 12 + Dt.Month - SDate.Month) \ Span)) += Val(rs.Fields("Amt").Value & "")
            rs.MoveNext()
        Loop
        ' For Span 0 this builds quantity and amount. For periodic reports it builds each period
        ' amount plus their sum as the Total, leaving the quantity out even though it was summed.
        Dim Row As Func(Of String, Double(), ListViewItem) = Function(Name, V)
                                                                 Dim Cells As New List(Of String) From {Name}
                                                                 If Span = 0 Then Cells.Add(Format(V(0), "0.00"))
                                                                 For i As Integer = 1 To N : Cells.Add(Format(V(i), "0.00")) : Next
                                                                 If Span <> 0 Then Cells.Add(Format(V.Skip(1).Sum(), "0.00"))
                                                                 Return New ListViewItem(Cells.ToArray())
                                                             End Function
        ' Tot and each Sub1 have the same N+1 slots as the per-key arrays, so the element-wise
        ' sums line up column for column.
        Dim Tot(N) As Double
        For Each K1 In Rows.Keys
            ' Sub1 adds up every K2 entry of the key, so the K1 row shows the key's whole total.
            ' When By2 is "", the key has only the single "" entry.
            Dim Sub1(N) As Double
            For Each V In Rows(K1).Values
                For i As Integer = 0 To N : Sub1(i) += V(i) : Tot(i) += V(i) : Next
            Next
            MastList.Items.Add(Row(K1, Sub1))
            If By2 <> "" Then
                ' Sub-rows are indented with spaces, and each shows that pair's own sums beneath
                ' the K1 subtotal.
                For Each K2 In Rows(K1).Keys : MastList.Items.Add(Row("   " & K2, Rows(K1)(K2))) : Next
            End If
        Next
        ' The grand total sums every line once, because Tot is fed inside the same inner loop as
        ' the subtotals.
        MastList.Items.Add(Row("Total", Tot))
    End Sub
End Class
