' The statement loaders. Account postings are Tran2 rows with trantype 0 (Amount: debit +, credit -),
' opening balances Master1.V1 with V6 1 Dr / 2 Cr; groups are Master1 type 1 (parentgrp 0 = primary).
Partial Class frmGridViewReportLst
    Private Grps As Dictionary(Of Long, Object())
    Private Accs As Dictionary(Of Long, Object())
    Private OpStk, ClStk As Double
    ' The year database the statements read: the open company's (Nothing), or another company's for Results.
    Private YearConn As ADODB.Connection

    Public Sub New()
        ReportFilters = New ArrayList
        KpGridW1 = New KPGridW With {.Dock = DockStyle.Fill}
        Lbl_Header2 = New Label With {.Dock = DockStyle.Top, .Height = 26, .TextAlign = ContentAlignment.MiddleCenter, .UseMnemonic = False, .Font = New Font("Arial", 11, FontStyle.Bold)}
        Controls.Add(KpGridW1) : Controls.Add(Lbl_Header2)
        KeyPreview = True : WindowState = FormWindowState.Maximized : StartPosition = FormStartPosition.Manual : Bounds = Screen.PrimaryScreen.WorkingArea
    End Sub

    Private Sub frmGridViewReportLst_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Select Case NewMasterType
            Case "TradingAccount" : loadTradingAccount(1)
            Case "ProfitAndLoss" : loadProfitLossAcc(1)
            Case "BalanceSheet" : loadBalanceSheet(1)
            Case "RatioAnalysis" : loadRatioAnalysis()
            Case "CashFlowdetails" : loadCashFlowdetails()
            Case "VATReports_VATAccount" : LoadVATReports_VATAccount()
        End Select
    End Sub

    Private Sub frmGridViewReportLst_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Function FYEnd() As Date
        Return DateAdd(DateInterval.Year, 1, CDate(CompanyInfoIxdatix.FYBegin)).AddDays(-1)
    End Function

    ' Period of the run: month names at 1 and 3 for "Month-Wise", else the dates at 2 and 4; the
    ' financial year when the filters hold no period.
    Private Sub RepDates(ByRef SDate As Date, ByRef EDate As Date)
        SDate = CDate(CompanyInfoIxdatix.FYBegin) : EDate = FYEnd()
        If ReportFilters Is Nothing OrElse ReportFilters.Count < 5 Then Exit Sub
        If ReportFilters(0) = "Month-Wise" Then
            SDate = GlobalConstant.SetDateString_2_DateDDMM(getmonthDate2(ReportFilters(1)))
            EDate = GlobalConstant.SetDateString_2_DateDDMM(getmonthDateEnddate(ReportFilters(3)))
        Else
            SDate = GlobalConstant.SetDateString_2_DateDDMM(ReportFilters(2))
            EDate = GlobalConstant.SetDateString_2_DateDDMM(ReportFilters(4))
        End If
    End Sub

    ' First day (dd-MM-yyyy) of the named month within the twelve months from BooksFrom.
    Public Function getmonthDate2(ByVal MonthNm As String) As String
        Dim BFrom As Date = CompanyInfoIxdatix.BooksFrom
        For i As Integer = 0 To 11
            Dim D As Date = DateAdd(DateInterval.Month, i, BFrom)
            If Trim(MonthNm) = MonthName(Month(D)) Then Return Format(New Date(D.Year, D.Month, 1), "dd-MM-yyyy")
        Next
        Return Format(BFrom, "dd-MM-yyyy")
    End Function

    Private Function getmonthDateEnddate(ByVal MonthNm As String) As String
        Dim D As Date = GlobalConstant.SetDateString_2_DateDDMM(getmonthDate2(MonthNm))
        Return Format(D.AddMonths(1).AddDays(-1), "dd-MM-yyyy")
    End Function

    Private Sub LoadMasters()
        Grps = New Dictionary(Of Long, Object()) : Accs = New Dictionary(Of Long, Object())
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query(If(YearConn, GlobalConntion.KP_DBFY_Conn), "Select code, mastertype, name, parentgrp, V1, V6 From Master1 Where mastertype In (1, 2) Order By name")
        Do While Not rs.EOF
            Dim Row As Object() = {rs.Fields("name").Value & "", Val(rs.Fields("parentgrp").Value & ""), Val(rs.Fields("V1").Value & "") * If(Val(rs.Fields("V6").Value & "") = 2, -1, 1)}
            If Val(rs.Fields("mastertype").Value & "") = 1 Then Grps(CLng(rs.Fields("code").Value)) = Row Else Accs(CLng(rs.Fields("code").Value)) = Row
            rs.MoveNext()
        Loop
    End Sub

    ' True when group Grp is Under or lies below it.
    Private Function InGroup(ByVal Grp As Long, ByVal Under As Long) As Boolean
        For n As Integer = 0 To 50
            If Grp = Under Then Return True
            If Grp = 0 OrElse Not Grps.ContainsKey(Grp) Then Return False
            Grp = CLng(Grps(Grp)(1))
        Next
        Return False
    End Function

    ' Balance per account: postings of non-cancelled vouchers from SDate to EDate, plus the opening.
    Private Function AccBalances(ByVal SDate As Date, ByVal EDate As Date, ByVal WithOpening As Boolean) As Dictionary(Of Long, Double)
        If Accs Is Nothing Then LoadMasters()
        Dim B As New Dictionary(Of Long, Double)
        If WithOpening Then
            For Each K In Accs.Keys
                If CDbl(Accs(K)(2)) <> 0 Then B(K) = CDbl(Accs(K)(2))
            Next
        End If
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query(If(YearConn, GlobalConntion.KP_DBFY_Conn), "Select mastercode1, sum(Amount) as Amt From Tran2 Where trantype = 0 And dated >= ? And dated <= ? And vchcode Not In (Select vchcode From Tran1 Where Cancelled <> 0) Group By mastercode1", SDate, EDate)
        Do While Not rs.EOF
            Dim K As Long = Val(rs.Fields("mastercode1").Value & "")
            B(K) = If(B.ContainsKey(K), B(K), 0) + Val(rs.Fields("Amt").Value & "")
            rs.MoveNext()
        Loop
        Return B
    End Function

    ' Sum of the balances of the accounts under Grp, times Sign.
    Private Function GrpTotal(B As Dictionary(Of Long, Double), ByVal Grp As Long, ByVal Sign As Integer) As Double
        Dim T As Double
        For Each K In B.Keys
            If Accs.ContainsKey(K) AndAlso InGroup(CLng(Accs(K)(1)), Grp) Then T += B(K) * Sign
        Next
        Return T
    End Function

    ' One side of a statement: each group's name and total, then its non-zero accounts (Prefix before
    ' the name) with their amounts.
    Private Function SideRows(B As Dictionary(Of Long, Double), Groups As Long(), ByVal Sign As Integer, ByVal Prefix As String) As List(Of Object())
        Dim L As New List(Of Object())
        For Each G In Groups
            Dim T As Double = GrpTotal(B, G, Sign)
            If T = 0 Then Continue For
            L.Add({If(Grps.ContainsKey(G), CStr(Grps(G)(0)), ""), "", Format(T, "0.00")})
            For Each K In Accs.Keys
                If B.ContainsKey(K) AndAlso B(K) <> 0 AndAlso InGroup(CLng(Accs(K)(1)), G) Then L.Add({Prefix & CStr(Accs(K)(0)), Format(B(K) * Sign, "0.00"), ""})
            Next
        Next
        Return L
    End Function

    ' Lays two sides next to each other: name, amount, total at LeftAt and at RightAt.
    Private Sub ShowSides(Title As String, Heads As String(), Left As List(Of Object()), Right As List(Of Object()), ByVal RightAt As Integer)
        Dim RowNo As Integer = 0
        Lbl_Header2.Text = Title
        Dim G As DataGridView = KpGridW1.Grid
        Dim KeepRow As Integer = If(G.CurrentRow Is Nothing, 0, G.CurrentRow.Index), KeepCol As Integer = If(G.CurrentCell Is Nothing, 0, G.CurrentCell.ColumnIndex)
        G.Rows.Clear() : G.Columns.Clear()
        For c As Integer = 0 To RightAt + 2
            G.Columns.Add("C" & c, If(c < Heads.Length, Heads(c), ""))
            G.Columns(c).Visible = (c < 3 OrElse c >= RightAt)
            G.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
            If c Mod RightAt > 0 Then G.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        For i As Integer = 0 To Math.Max(Left.Count, Right.Count) - 1
            Dim Cells(RightAt + 2) As Object
            If i < Left.Count Then Array.Copy(Left(i), 0, Cells, 0, 3)
            If i < Right.Count Then Array.Copy(Right(i), 0, Cells, RightAt, 3)
            G.Rows.Add(Cells)
        Next
        If G.RowCount > 0 Then G.CurrentCell = G.Rows(Math.Min(KeepRow, G.RowCount - 1)).Cells(If(G.Columns(KeepCol).Visible, KeepCol, 0))
    End Sub

    Private Shared Function SumOf(L As List(Of Object())) As Double
        Dim T As Double
        For Each R In L
            T += Val(R(2) & "")
        Next
        Return T
    End Function

    ' Stock value at the end of day D: each item's quantity (master opening V2 and its stock lines, as the stock status
    ' counts them) by the company's Stock Valuation Method (the item's own, V56, with Separate Stock Valuation Method for
    ' Items and the item's own switch B19 on): Weighted Average at the average cost of its opening value V3 and inward
    ' lines (V45, the value before tax), the others as ValueByMethod gives. Items, where given, takes each item's value.
    Friend Shared Function StockValue(ByVal D As Date, Optional ByVal Conn As ADODB.Connection = Nothing, Optional ByVal Items As Dictionary(Of Long, Double) = Nothing) As Double
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query(If(Conn, GlobalConntion.KP_DBFY_Conn), "Select M.code, M.V2, M.V3, M.V31, M.V56, (M.B19 <> 0) as Own, (Select sum(T.v1 * (Case When T.SrNo > 1000 Or V.vchtype In (9,10,11,40) Then -1 Else 1 End)) From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.mastercode1 = M.code" & StkCond & ") as Q, " &
            "(Select sum(T.v1) From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.mastercode1 = M.code And T.trantype = 1 And V.vchtype Not In (9,10,11,40)" & StkCond & ") as InQ, (Select sum(T.V45) From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.mastercode1 = M.code And T.trantype = 1 And V.vchtype Not In (9,10,11,40)" & StkCond & ") as InV From Master1 M Where M.mastertype = 6", D, D, D)
        Dim Tot As Double
        Do While Not rs.EOF
            Dim Q As Double = Val(rs.Fields("V2").Value & "") + Val(rs.Fields("Q").Value & ""), InQ As Double = Val(rs.Fields("V2").Value & "") + Val(rs.Fields("InQ").Value & "")
            Dim Avg As Double = (Val(rs.Fields("V3").Value & "") + Val(rs.Fields("InV").Value & "")) / InQ, Mth As Integer = If(GlobalConstant.ConfInventoryVij.SeparateStkValuationMethodForItems AndAlso Val(rs.Fields("Own").Value & "") <> 0, Val(rs.Fields("V56").Value & ""), GlobalConstant.ConfInventoryVij.StkValueMethod)
            If Q <> 0 AndAlso InQ <> 0 Then
                Dim V As Double = If(Mth = StkValuation_Weighted_Average, Q * Avg, ValueByMethod(If(Conn, GlobalConntion.KP_DBFY_Conn), rs, D, Mth, Q, Avg))
                Tot += V
                If Items IsNot Nothing Then Items(CLng(rs.Fields("code").Value)) = V
            End If
            rs.MoveNext()
        Loop
        Return Math.Round(Tot, 2)
    End Function

    ' Value of Q of the item of row M at the end of day D by method Mth, from its stock lines latest first (price: V45 by
    ' quantity): FIFO the latest inward lines that make up Q, the rest at the master opening's price (V3 / V2); Last
    ' Purchase, Last Sale and Last Qty. In all of Q at the price of the last purchase, sale or inward line; Self
    ' Evaluation at the item's self valuation price V31 from the books' first day (before it, the opening as entered).
    ' Where no such line is, at the average cost Avg.
    Private Shared Function ValueByMethod(ByVal Conn As ADODB.Connection, ByVal M As ADODB.Recordset, ByVal D As Date, ByVal Mth As Integer, ByVal Q As Double, ByVal Avg As Double) As Double
        If Mth = StkValuation_Self_Evaluation AndAlso D >= CDate(CompanyInfoIxdatix.FYBegin) AndAlso D >= CDate(CompanyInfoIxdatix.BooksFrom) Then Return Q * Val(M.Fields("V31").Value & "")
        Dim L As ADODB.Recordset = GlobalConstant.KP_Query(Conn, "Select T.v1 * (Case When T.SrNo > 1000 Or V.vchtype In (9,10,11,40) Then -1 Else 1 End) as N, T.V45, V.vchtype From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.mastercode1 = ?" & StkCond & " Order By T.dated Desc, T.vchcode Desc, T.SrNo Desc", M.Fields("code").Value, D)
        Dim Left As Double = Q, V As Double = 0
        Do While Not L.EOF AndAlso Left > 0
            Dim N As Double = Val(L.Fields("N").Value & ""), T As Integer = Val(L.Fields("vchtype").Value & ""), P As Double = If(N = 0, 0, Val(L.Fields("V45").Value & "") / Math.Abs(N))
            If (Mth = StkValuation_Last_Purchase AndAlso T = GlobalConstant.PURCHASE) OrElse (Mth = StkValuation_Last_Sale AndAlso T = GlobalConstant.SALE) OrElse (Mth = StkValuation_Last_Qty_In AndAlso N > 0) Then Return Q * P
            If Mth = StkValuation_FIFO AndAlso N > 0 Then V += Math.Min(Left, N) * P : Left -= Math.Min(Left, N)
            L.MoveNext()
        Loop
        Return V + Left * If(Mth = StkValuation_FIFO AndAlso Val(M.Fields("V2").Value & "") <> 0, Val(M.Fields("V3").Value & "") / Val(M.Fields("V2").Value & ""), Avg)
    End Function

    Private Const StkCond As String = " And T.trantype = 1 And T.dated <= ? And Not (V.Cancelled <> 0) And (V.vchtype In (5,8,6,11,4,0,40,41) Or (V.vchtype In (2,10,9,3) And V.vchcode Not In (Select vchcode From Tran1 Where AdjRecType In (25, 8))))"

    ' Opening stock (the value before SDate) and closing stock (at EDate) of the run.
    Private Sub SetStock(ByVal SDate As Date, ByVal EDate As Date)
        OpStk = StockValue(SDate.AddDays(-1), YearConn) : ClStk = StockValue(EDate, YearConn)
    End Sub

    ' Gross profit (+) or loss (-) of the period: sales, direct income and closing stock less opening stock, purchases and direct expenses.
    Private Function GrossProfit(B As Dictionary(Of Long, Double)) As Double
        Return GrpTotal(B, 127, -1) + GrpTotal(B, 124, -1) - GrpTotal(B, 126, 1) - GrpTotal(B, 122, 1) + ClStk - OpStk
    End Function

    Private Function NetProfit(B As Dictionary(Of Long, Double)) As Double
        Return GrossProfit(B) + GrpTotal(B, 125, -1) - GrpTotal(B, 123, 1)
    End Function

    ' Sales, purchases, gross and net profit of SDate..EDate, as the Trading and Profit & Loss Accounts work them out, on
    ' the year database Conn (Multi Company Results reads each company's this way).
    Friend Function Results(ByVal Conn As ADODB.Connection, ByVal SDate As Date, ByVal EDate As Date) As Double()
        YearConn = Conn : LoadMasters()
        Dim B = AccBalances(SDate, EDate, False) : SetStock(SDate, EDate)
        Return {GrpTotal(B, 127, -1), GrpTotal(B, 126, 1), GrossProfit(B), NetProfit(B)}
    End Function

    ' The rows of group Grp as the statements work out its row: each sub-group directly under it with its total and each
    ' account directly under it with its balance, non-zero ones, on the sign of the statement's side (-1 for the
    ' liabilities and income); a revenue group (under Revenue Accounts, 109) for SDate..EDate, the others from the books'
    ' start with the openings, as the Balance Sheet takes them.
    Friend Function GroupRows(ByVal Grp As Long, ByVal SDate As Date, ByVal EDate As Date) As List(Of Object())
        LoadMasters()
        Dim B = If(InGroup(Grp, 109), AccBalances(SDate, EDate, False), AccBalances(CDate(CompanyInfoIxdatix.BooksFrom), EDate, True))
        Dim Sign As Integer = If(Array.Exists({101L, 106L, 103L, 110L, 108L, 127L, 124L, 125L}, Function(P) InGroup(Grp, P)), -1, 1)
        Dim L As New List(Of Object())
        For Each G In Grps.Keys
            If CLng(Grps(G)(1)) = Grp AndAlso GrpTotal(B, G, Sign) <> 0 Then L.Add({Grps(G)(0), GrpTotal(B, G, Sign)})
        Next
        For Each K In Accs.Keys
            If CLng(Accs(K)(1)) = Grp AndAlso B.ContainsKey(K) AndAlso B(K) <> 0 Then L.Add({Accs(K)(0), B(K) * Sign})
        Next
        Return L
    End Function

    ' Mode is the reload reason the caller passes (1 first load or return from a group, 3 return
    ' from a ledger); every reload recomputes and keeps the focused cell.
    Private Sub loadTradingAccount(ByVal Mode As Integer)
        Dim SDate, EDate As Date : RepDates(SDate, EDate) : LoadMasters()
        Dim B = AccBalances(SDate, EDate, False) : SetStock(SDate, EDate)
        Dim Dr = SideRows(B, {126, 122}, 1, "  "), Cr = SideRows(B, {127, 124}, -1, "  ")
        If OpStk <> 0 Then Dr.Insert(0, {"Opening Stock", "", Format(OpStk, "0.00")})
        If ClStk <> 0 Then Cr.Add({"Closing Stock", "", Format(ClStk, "0.00")})
        Dim GP As Double = GrossProfit(B)
        If GP >= 0 Then Dr.Add({"Gross Profit c/o", "", Format(GP, "0.00")}) Else Cr.Add({"Gross Loss c/o", "", Format(-GP, "0.00")})
        Dr.Add({"Total", "", Format(SumOf(Dr), "0.00")}) : Cr.Add({"Total", "", Format(SumOf(Cr), "0.00")})
        ShowSides("Trading Account from " & Format(SDate, "dd-MM-yyyy") & " to " & Format(EDate, "dd-MM-yyyy"), {"Particulars (Dr.)", "Amount", "Total", "", "", "Particulars (Cr.)", "Amount", "Total"}, Dr, Cr, 5)
    End Sub

    Private Sub loadProfitLossAcc(ByVal Mode As Integer)
        Dim SDate, EDate As Date : RepDates(SDate, EDate) : LoadMasters()
        Dim B = AccBalances(SDate, EDate, False) : SetStock(SDate, EDate)
        Dim Dr As New List(Of Object()), Cr As New List(Of Object())
        Dim GP As Double = GrossProfit(B), NP As Double = NetProfit(B)
        If GP >= 0 Then Cr.Add({"Gross Profit b/f", "", Format(GP, "0.00")}) Else Dr.Add({"Gross Loss b/f", "", Format(-GP, "0.00")})
        Dr.AddRange(SideRows(B, {123}, 1, "  ")) : Cr.AddRange(SideRows(B, {125}, -1, "  "))
        If NP >= 0 Then Dr.Add({"Net Profit", "", Format(NP, "0.00")}) Else Cr.Add({"Net Loss", "", Format(-NP, "0.00")})
        Dr.Add({"Total", "", Format(SumOf(Dr), "0.00")}) : Cr.Add({"Total", "", Format(SumOf(Cr), "0.00")})
        ShowSides("Profit & Loss Account from " & Format(SDate, "dd-MM-yyyy") & " to " & Format(EDate, "dd-MM-yyyy"), {"Particulars (Dr.)", "Amount", "Total", "", "", "Particulars (Cr.)", "Amount", "Total"}, Dr, Cr, 5)
    End Sub

    ' Liabilities: capital, loans, current liabilities, suspense, profit & loss groups; assets: the
    ' rest of the primary groups outside Revenue Accounts (109). The year's result from the books'
    ' start is the "Profit/Loss to be adjusted" row; any remainder is the opening difference.
    Private Sub loadBalanceSheet(ByVal Mode As Integer)
        Dim SDate, EDate As Date : RepDates(SDate, EDate) : LoadMasters()
        Dim B = AccBalances(CDate(CompanyInfoIxdatix.BooksFrom), EDate, True) : SetStock(CDate(CompanyInfoIxdatix.BooksFrom), EDate)
        Dim Liab = SideRows(B, {101, 106, 103, 110, 108}, -1, ChrW(183) & " "), Asst = SideRows(B, {104, 105, 102, 107}, 1, ChrW(183) & " ")
        If ClStk <> 0 Then Asst.Add({"Closing Stock", "", Format(ClStk, "0.00")})
        Dim NP As Double = NetProfit(B)
        If NP >= 0 Then Liab.Add({"Profit to be adjusted", "", Format(NP, "0.00")}) Else Asst.Add({"Loss to be adjusted", "", Format(-NP, "0.00")})
        Dim Diff As Double = Math.Round(SumOf(Liab) - SumOf(Asst), 2)
        If Diff > 0 Then Asst.Add({"Difference in Opening Balances", "", Format(Diff, "0.00")})
        If Diff < 0 Then Liab.Add({"Difference in Opening Balances", "", Format(-Diff, "0.00")})
        Liab.Add({"Total", "", Format(SumOf(Liab), "0.00")}) : Asst.Add({"Total", "", Format(SumOf(Asst), "0.00")})
        ShowSides("Balance Sheet as on " & Format(EDate, "dd-MM-yyyy"), {"Liabilities", "Amount", "Total", "Assets", "Amount", "Total"}, Liab, Asst, 3)
    End Sub

    Private Sub loadRatioAnalysis()
        Dim SDate, EDate As Date : RepDates(SDate, EDate) : LoadMasters()
        Dim B = AccBalances(CDate(CompanyInfoIxdatix.BooksFrom), EDate, True), P = AccBalances(SDate, EDate, False) : SetStock(SDate, EDate)
        Dim CA As Double = GrpTotal(B, 102, 1) + ClStk, CL As Double = GrpTotal(B, 103, -1), Stk As Double = GrpTotal(B, 115, 1) + ClStk
        Dim Cap As Double = GrpTotal(B, 101, -1), Loans As Double = GrpTotal(B, 106, -1), Sales As Double = GrpTotal(P, 127, -1)
        Dim R As New List(Of Object()) From {
            New Object() {"Current Ratio", If(CL <> 0, Format(CA / CL, "0.00"), ""), "(Current Assets : Current Liabilities)"},
            New Object() {"Quick Ratio", If(CL <> 0, Format((CA - Stk) / CL, "0.00"), ""), "(Current Assets - Stock : Current Liabilities)"},
            New Object() {"Debt/Equity Ratio", If(Cap <> 0, Format(Loans / Cap, "0.00"), ""), "(Loans : Capital)"},
            New Object() {"Gross Profit %", If(Sales <> 0, Format(GrossProfit(P) * 100 / Sales, "0.00"), ""), "(Gross Profit : Sales)"},
            New Object() {"Net Profit %", If(Sales <> 0, Format(NetProfit(P) * 100 / Sales, "0.00"), ""), "(Net Profit : Sales)"},
            New Object() {"Working Capital", Format(CA - CL, "0.00"), "(Current Assets - Current Liabilities)"}}
        ShowSides("Ratio Analysis as on " & Format(EDate, "dd-MM-yyyy"), {"Ratio", "Value", "Basis"}, R, New List(Of Object()), 3)
    End Sub

    ' Cash and bank movement of the month in ReportFilters(0): the other accounts of each voucher that
    ' touches a cash-in-hand, bank or bank O/D account, credited ones as inflow (columns 0-1),
    ' debited ones as outflow (2-3).
    Private Sub loadCashFlowdetails()
        LoadMasters()
        Dim SDate As Date = GlobalConstant.SetDateString_2_DateDDMM(getmonthDate2(ReportFilters(0)))
        Dim EDate As Date = GlobalConstant.SetDateString_2_DateDDMM(getmonthDateEnddate(ReportFilters(0)))
        Dim Cash As New List(Of Long)
        For Each K In Accs.Keys
            If InGroup(CLng(Accs(K)(1)), 111) OrElse InGroup(CLng(Accs(K)(1)), 112) OrElse InGroup(CLng(Accs(K)(1)), 128) Then Cash.Add(K)
        Next
        Dim InF As New Dictionary(Of Long, Double), OutF As New Dictionary(Of Long, Double)
        If Cash.Count > 0 Then
            Dim CashList As String = String.Join(",", Cash)
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select mastercode1, sum(Amount) as Amt From Tran2 Where trantype = 0 And dated >= ? And dated <= ? And mastercode1 Not In (" & CashList & ") And vchcode In (Select vchcode From Tran2 Where trantype = 0 And mastercode1 In (" & CashList & ")) Group By mastercode1", 1, SDate, EDate)
            Do While Not rs.EOF
                Dim A As Double = Val(rs.Fields("Amt").Value & "")
                If A < 0 Then InF(CLng(rs.Fields("mastercode1").Value)) = -A
                If A > 0 Then OutF(CLng(rs.Fields("mastercode1").Value)) = A
                rs.MoveNext()
            Loop
        End If
        Dim L As New List(Of Object()), R As New List(Of Object())
        For Each K In InF.Keys : L.Add({If(Accs.ContainsKey(K), Accs(K)(0), ""), Format(InF(K), "0.00"), ""}) : Next
        For Each K In OutF.Keys : R.Add({If(Accs.ContainsKey(K), Accs(K)(0), ""), Format(OutF(K), "0.00"), ""}) : Next
        ShowSides("Cash Flow for " & ReportFilters(0), {"Inflow", "Amount", "Outflow", "Amount", ""}, L, R, 2)
    End Sub

    ' Purchases (2) and purchase returns (10) at columns 0-8, sales (9) and sales returns (3) at 9-17:
    ' voucher code, type, series (hidden), date, number, party, taxable amount, tax, bill amount.
    Private Sub LoadVATReports_VATAccount()
        Dim SDate, EDate As Date : RepDates(SDate, EDate)
        Dim Sides(1) As List(Of Object())
        For s As Integer = 0 To 1
            Sides(s) = New List(Of Object())
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.VchNo, (Select name From Master1 Where code = T.v1) as Party, T.amount, (Select sum(v3) From Tran2 Where vchcode = T.vchcode And trantype = 1) as Taxable, (Select sum(v61) From Tran2 Where vchcode = T.vchcode And trantype = 1) as Tax From Tran1 T Where T.vchtype In (?, ?) And T.dated >= ? And T.dated <= ? And T.vchcode Not In (Select vchcode From Tran1 Where Cancelled <> 0) Order By T.dated, T.vchcode", 1, If(s = 0, 2, 9), If(s = 0, 10, 3), SDate, EDate)
            Do While Not rs.EOF
                Sides(s).Add({rs.Fields("vchcode").Value, rs.Fields("vchtype").Value, rs.Fields("seriescode").Value, Format(rs.Fields("dated").Value, "dd-MM-yyyy"), rs.Fields("VchNo").Value & "", rs.Fields("Party").Value & "", Format(Val(rs.Fields("Taxable").Value & ""), "0.00"), Format(Val(rs.Fields("Tax").Value & ""), "0.00"), Format(Val(rs.Fields("amount").Value & ""), "0.00")})
                rs.MoveNext()
            Loop
        Next
        Lbl_Header2.Text = "VAT Account from " & Format(SDate, "dd-MM-yyyy") & " to " & Format(EDate, "dd-MM-yyyy")
        Dim G As DataGridView = KpGridW1.Grid
        G.Rows.Clear() : G.Columns.Clear()
        Dim Heads As String() = {"", "", "", "Date", "Vch No.", "Party", "Taxable", "Tax", "Amount"}
        For c As Integer = 0 To 17
            G.Columns.Add("C" & c, If(c < 9, "Purchase ", "Sale ") & Heads(c Mod 9))
            G.Columns(c).Visible = (c Mod 9) > 2
        Next
        For i As Integer = 0 To Math.Max(Sides(0).Count, Sides(1).Count) - 1
            Dim Cells(17) As Object
            If i < Sides(0).Count Then Array.Copy(Sides(0)(i), 0, Cells, 0, 9)
            If i < Sides(1).Count Then Array.Copy(Sides(1)(i), 0, Cells, 9, 9)
            G.Rows.Add(Cells)
        Next
    End Sub
End Class
