' The second batch of the reports frmRepFilter opens, on the layout frmReportLst.3/.4 read: an account's daily and
' monthly summaries, the columnar cash and bank book, grouped and tree stock status, batch, serial and parameter stock
' (posted rows of ItemParameterDetails, BatchDetails and ItemSerialNumer, quantities signed), the GST registers from GSTSummary and
' the bill-wise outstanding and ageing (bill references in MasterOpening: a reference's pending amount is the sum of
' its rows, Dr positive).
Partial Class frmReportLst
    ' An account's movement per day (or month with ByMonth) of the period with the running balance; BalOnly shows the balance alone.
    Private Sub LoadAccSummary(ByVal ByMonth As Boolean, ByVal BalOnly As Boolean)
        ' The title carries the view chosen and the account name from the filter's first slot.
        Dim Title As String = If(BalOnly, "Daily Balances", If(ByMonth, "Monthly Summary", "Daily Summary")) & " - " & ReportFilters(0)
        If BalOnly Then RepColumns(Title, "Date", "Balance") Else RepColumns(Title, If(ByMonth, "Month", "Date"), "Debit", "Credit", "Balance")
        ' Index 1, because ReportFilters(0) holds the account name, so the From and To dates sit
        ' in slots 1 and 2.
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 1)
        ' An account name not found leaves only the column headings and the period.
        Dim m As ADODB.Recordset = GlobalConstant.KP_Query("Select code, V1, V6 From Master1 Where mastertype = 2 And name = ?", 1, ReportFilters(0))
        If m.EOF Then Exit Sub
        Dim Code As Long = CLng(m.Fields("code").Value)
        ' Master opening from V1, taken as credit (negative) when V6 is 2: V1 500 with V6 2 starts
        ' the balance at -500, shown as "500.00 Cr".
        Dim Bal As Double = Val(m.Fields("V1").Value & "") * If(Val(m.Fields("V6").Value & "") = 2, -1, 1)
        ' Adds every posted movement before the From date; with no such lines the sum is Null,
        ' which & "" and Val turn into 0.
        Bal += Val(GlobalConstant.KP_Query("Select sum(Amount) as Amt From Tran2 T Where T.mastercode1 = ? And T.trantype = 0 And T.dated < ?" & NotCancelled, 1, Code, SDate).Fields("Amt").Value & "")
        MastList.Items.Add(New ListViewItem(If(BalOnly, {"Opening", BalText(Bal)}, {"Opening", "", "", BalText(Bal)})))
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.dated, T.Amount From Tran2 T Where T.mastercode1 = ? And T.trantype = 0 And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By T.dated", 1, Code, SDate, EDate)
        ' Key holds the day or month being summed; while it is empty no bucket is open, so the
        ' first row flushes nothing.
        Dim Key As String = "", Dr, Cr, TDr, TCr As Double
        Do
            ' At EOF K is empty, which differs from any open Key and so flushes the last bucket
            ' before the loop ends. Rows come ordered by date, so each day or month forms one
            ' unbroken run.
            Dim K As String = If(rs.EOF, "", Format(CDate(rs.Fields("dated").Value), If(ByMonth, "MMMM yyyy", "dd-MM-yyyy")))
            ' Closing a bucket moves the balance by its net: Dr 100 and Cr 30 on one day raise it
            ' by 70.
            If Key <> "" AndAlso K <> Key Then
                Bal += Dr - Cr
                MastList.Items.Add(New ListViewItem(If(BalOnly, {Key, BalText(Bal)}, {Key, Format(Dr, "0.00"), Format(Cr, "0.00"), BalText(Bal)})))
                ' The period totals take in each bucket before Dr and Cr are cleared for the next
                ' one.
                TDr += Dr : TCr += Cr : Dr = 0 : Cr = 0
            End If
            If rs.EOF Then Exit Do
            Key = K
            Dim A As Double = Val(rs.Fields("Amount").Value & "")
            ' Credits are kept as positive amounts, so an amount of -30 adds 30 to Cr.
            If A > 0 Then Dr += A Else Cr -= A
            rs.MoveNext()
        Loop
        ' The balance-only view has no total row; here the Balance cell shows the balance after
        ' the last bucket.
        If Not BalOnly Then MastList.Items.Add(New ListViewItem({"Total", Format(TDr, "0.00"), Format(TCr, "0.00"), BalText(Bal)}))
    End Sub

    ' Cash and bank book (columnar): one column per cash-in-hand, bank or bank O/D account; a row per voucher of the period
    ' touching them with its other account, after the opening row and before the closing one.
    Private Sub LoadCashBankBook()
        ' Codes, Cols and Bal run in step: account i has its code at Codes(i), its column at 3 + i
        ' (after the three fixed columns) and its running balance at Bal(i).
        Dim Codes As New List(Of Long), Cols As New List(Of String) From {"Particulars", "Date", "Vch No."}
        Dim m As ADODB.Recordset = GlobalConstant.KP_Query("Select code, name, parentgrp, V1, V6 From Master1 Where mastertype = 2 Order By name", 1)
        Dim Bal As New List(Of Double)
        Do While Not m.EOF
            ' Only the accounts whose parent group getCashBankAccountGrp accepts get a column.
            If GlobalConstant.C_MS.getCashBankAccountGrp(m.Fields("parentgrp").Value) Then
                Codes.Add(CLng(m.Fields("code").Value)) : Cols.Add(m.Fields("name").Value & "")
                Bal.Add(Val(m.Fields("V1").Value & "") * If(Val(m.Fields("V6").Value & "") = 2, -1, 1))
            End If
            m.MoveNext()
        Loop
        ' The columns depend on the accounts found, so they are set before RepPeriod sets the
        ' period.
        RepColumns("Cash And Bank Book", Cols.ToArray())
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        ' With no cash or bank account the report keeps its headings alone; this also keeps the In
        ' lists below from being empty.
        If Codes.Count = 0 Then Exit Sub
        Dim List As String = String.Join(",", Codes)
        ' Each column's opening is its master opening plus the grouped movement before the From
        ' date.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.mastercode1, sum(T.Amount) as Amt From Tran2 T Where T.trantype = 0 And T.dated < ? And T.mastercode1 In (" & List & ")" & NotCancelled & " Group By T.mastercode1", 1, SDate)
        Do While Not rs.EOF
            ' IndexOf always finds the code, as the query is limited to the listed codes.
            Bal(Codes.IndexOf(CLng(rs.Fields("mastercode1").Value))) += Val(rs.Fields("Amt").Value & "")
            rs.MoveNext()
        Loop
        Dim Row As New List(Of String) From {"Opening Balance", Format(SDate, "dd-MM-yyyy"), ""}
        For Each B In Bal : Row.Add(BalText(B)) : Next
        MastList.Items.Add(New ListViewItem(Row.ToArray()))
        ' Other is the name of the voucher's lowest-numbered account line that is not a cash or
        ' bank account; a voucher moving money only among them has none, and its type name is
        ' shown instead.
        rs = GlobalConstant.KP_Query("Select T.vchcode, T.dated, V.vchtype, V.seriescode, V.VchNo, T.mastercode1, T.Amount, (Select name From Master1 Where code = (Select X.mastercode1 From Tran2 X Where X.vchcode = T.vchcode And X.trantype = 0 And X.SrNo = (Select min(Y.SrNo) From Tran2 Y Where Y.vchcode = T.vchcode And Y.trantype = 0 And Y.mastercode1 Not In (" & List & ")))) as Other From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 0 And T.dated >= ? And T.dated <= ? And T.mastercode1 In (" & List & ")" & NotCancelled & " Order By T.dated, T.vchcode, T.SrNo", 1, SDate, EDate)
        ' Last is the voucher being gathered (-1 before the first), Amt its net per column and Tg
        ' its tag; all three are flushed together when the voucher changes.
        Dim Last As Long = -1, Amt(Codes.Count - 1) As Double, Tg As Object = Nothing
        Do
            ' Flushes the previous voucher on a new vchcode or at EOF: each column's net is
            ' written and carried into Bal, e.g. cash -500 and bank +500 show "500.00 Cr" and
            ' "500.00 Dr".
            If Last <> -1 AndAlso (rs.EOF OrElse CLng(rs.Fields("vchcode").Value) <> Last) Then
                For i As Integer = 0 To Codes.Count - 1 : Row.Add(BalText(Amt(i))) : Bal(i) += Amt(i) : Amt(i) = 0 : Next
                MastList.Items.Add(New ListViewItem(Row.ToArray()) With {.Tag = Tg})
            End If
            If rs.EOF Then Exit Do
            ' The first line of a voucher starts a fresh row with its particulars, date and
            ' number; its later lines only add to Amt.
            If CLng(rs.Fields("vchcode").Value) <> Last Then
                Row = New List(Of String) From {If(rs.Fields("Other").Value & "" <> "", rs.Fields("Other").Value & "", VchName(Val(rs.Fields("vchtype").Value & ""))), Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & "")}
                Last = CLng(rs.Fields("vchcode").Value) : Tg = VchTag(rs)
            End If
            ' Several lines of one voucher on the same account add into a single cell.
            Amt(Codes.IndexOf(CLng(rs.Fields("mastercode1").Value))) += Val(rs.Fields("Amount").Value & "")
            rs.MoveNext()
        Loop
        ' Closing row: each opening plus every flushed voucher.
        Row = New List(Of String) From {"Closing Balance", Format(EDate, "dd-MM-yyyy"), ""}
        For Each B In Bal : Row.Add(BalText(B)) : Next
        MastList.Items.Add(New ListViewItem(Row.ToArray()))
    End Sub

    Private Function StkRow(ByVal Name As String, ByVal V As Double(), ByVal Unit As String, ByVal Detailed As Boolean) As ListViewItem
        ' Closing is opening + inward - outward, e.g. 10, 5 and 3 give "12.00"; the short view
        ' shows only this and the unit.
        Dim Cl As String = Format(V(0) + V(1) - V(2), "0.00")
        Return New ListViewItem(If(Detailed, New String() {Name, Format(V(0), "0.00"), Format(V(1), "0.00"), Format(V(2), "0.00"), Cl, Unit}, New String() {Name, Cl, Unit}))
    End Function

    ' Stock status by item group (mastertype 5): each group's total before its items; Tree nests the sub-groups under
    ' their parent group, whose total takes them in.
    Private Sub LoadStockGrouped(ByVal Detailed As Boolean, ByVal Tree As Boolean)
        Dim Title As String = "Stock Status (" & If(Tree, "Tree View", "Grouped") & ")"
        If Detailed Then RepColumns(Title, "Group / Item", "Opening", "Inward", "Outward", "Closing", "Unit") Else RepColumns(Title, "Group / Item", "Closing", "Unit")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        ' Quantities come from StockQty keyed by item code; group rows only add up their items'
        ' figures.
        Dim Q As Dictionary(Of Long, Double()) = StockQty(SDate, EDate)
        ' Group 0 stands for items and groups with no parent group and is shown as "Primary". Each
        ' group entry is {name, parent code}; each item entry is {name, group code, quantities,
        ' unit name}.
        Dim Grps As New Dictionary(Of Long, Object()) From {{0, {"Primary", -1L}}}, Items As New List(Of Object())
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select code, name, mastertype, parentgrp, V1 From Master1 Where mastertype In (5, 6) Order By name", 1)
        Do While Not rs.EOF
            Dim P As Long = Val(rs.Fields("parentgrp").Value & "")
            If Val(rs.Fields("mastertype").Value & "") = 5 Then
                Grps(CLng(rs.Fields("code").Value)) = {rs.Fields("name").Value & "", P}
            ElseIf Q.ContainsKey(CLng(rs.Fields("code").Value)) Then
                Dim V As Double() = Q(CLng(rs.Fields("code").Value))
                ' An item with no opening, inward or outward quantity is dropped; one whose
                ' closing is zero but which has movement stays.
                If V(0) <> 0 OrElse V(1) <> 0 OrElse V(2) <> 0 Then Items.Add({rs.Fields("name").Value & "", P, V, GlobalConstant.C_MS.MasterCode2Name(Val(rs.Fields("V1").Value & ""))})
            End If
            rs.MoveNext()
        Loop
        ' True when group G is Under or (in the tree) lies below it.
        Dim InGrp As Func(Of Long, Long, Boolean) = Function(G, Under)
                                                        ' Walks up the parent chain at most 51 steps, so a
                                                        ' loop in the group chain ends as False rather than
                                                        ' running on; without Tree only an exact match
                                                        ' counts.
                                                        For n As Integer = 0 To 50
                                                            If G = Under Then Return True
                                                            ' The walk stops at Primary or at a code that is not
                                                            ' among the groups.
                                                            If Not Tree OrElse Not Grps.ContainsKey(G) OrElse G = 0 Then Return False
                                                            G = CLng(Grps(G)(1))
                                                        Next
                                                        Return False
                                                    End Function
        Dim Emit As Action(Of Long, String) = Nothing
        Emit = Sub(G, Indent)
                   Dim T(2) As Double, Any As Boolean
                   ' A group's total takes in every item under it (in the tree, those of its
                   ' sub-groups too); a group with none is skipped whole, sub-groups included.
                   For Each It In Items.FindAll(Function(x) InGrp(CLng(x(1)), G))
                       For i As Integer = 0 To 2 : T(i) += CType(It(2), Double())(i) : Next
                       Any = True
                   Next
                   If Not Any Then Exit Sub
                   MastList.Items.Add(StkRow(Indent & CStr(Grps(G)(0)), T, "", Detailed))
                   If Tree Then
                       ' In the tree, sub-groups come right after their parent's row, three more
                       ' spaces in, before the parent's own items.
                       For Each K In Grps.Keys.Where(Function(x) x <> 0 AndAlso CLng(Grps(x)(1)) = G).ToList()
                           Emit(K, Indent & "   ")
                       Next
                   End If
                   For Each It In Items.FindAll(Function(x) CLng(x(1)) = G)
                       MastList.Items.Add(StkRow(Indent & "   " & CStr(It(0)), CType(It(2), Double()), CStr(It(3)), Detailed))
                   Next
               End Sub
        ' Starting groups: every group in the flat view; in the tree only Primary and the groups
        ' whose parent is not a known group. The empty sort key puts Primary first and the rest
        ' follow by name.
        For Each K In Grps.Keys.Where(Function(x) Not Tree OrElse x = 0 OrElse Not Grps.ContainsKey(CLng(Grps(x)(1)))).OrderBy(Function(x) If(x = 0, "", CStr(Grps(x)(0)))).ToList()
            Emit(K, "")
        Next
    End Sub

    ' Batch (Kind "B"), parameter ("P") or serial number ("S") stock up to the To date: the quantity of each item and
    ' batch / parameter set / serial number still in stock (those of the stock vouchers only, as the stock
    ' balances count them: an order or quotation adds none).
    Private Sub LoadParamStock(ByVal Kind As String)
        Dim SDate, EDate As Date
        ' "T" is a second batch-wise form, read from BatchDetails, with the same columns as "B".
        Select Case Kind
            Case "B", "T" : RepColumns("Batch Wise Stock", "Item", "Batch No.", "Expiry", "Quantity")
            Case "P" : RepColumns("Parameterized Stock", "Item", "Parameter 1", "Parameter 2", "Parameter 3", "Parameter 4", "Parameter 5", "Quantity")
            Case Else : RepColumns("Serial No. Wise Stock", "Item", "Serial No.", "Quantity")
        End Select
        RepPeriod(SDate, EDate, 0) : Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        ' By is both the grouping fields of the query and, split on ", ", the list of cells shown
        ' for each row.
        Dim By As String = If(Kind = "B" Or Kind = "T", "BatchNo", If(Kind = "P", "Para1, Para2, Para3, Para4, Para5", "SerialNo"))
        Dim rs As ADODB.Recordset
        If Kind = "S" Then
            ' Replace points the stock-voucher filter's V. columns at this table's own vchtype and
            ' vchcode.
            rs = GlobalConstant.KP_Query("Select ItemCode, SerialNo, sum(MainQty) as Q From ItemSerialNumer T Where T.Dated <= ?" & NotCancelled & Replace(StockVch, "V.", "T.") & " Group By ItemCode, SerialNo Order By ItemCode, SerialNo", 1, EDate)
        ElseIf Kind = "T" Then
            ' Empty batch numbers are left out, so stock held without a batch is not listed.
            rs = GlobalConstant.KP_Query("Select MasterCode2 as ItemCode, BatchNo, max(ExpDated) as Ex, sum(MainQty) as Q From BatchDetails T Where T.Dated <= ? And BatchNo <> ''" & NotCancelled & Replace(StockVch, "V.", "T.") & " Group By MasterCode2, BatchNo Order By MasterCode2, BatchNo", 1, EDate)
        Else
            ' Parameter and batch rows are dated by VchDate; "B" also drops empty batch numbers,
            ' while "P" keeps them.
            rs = GlobalConstant.KP_Query("Select ItemCode, " & By & ", max(ExpDated) as Ex, sum(MainQty) as Q From ItemParameterDetails T Where T.VchDate <= ?" & If(Kind = "B", " And BatchNo <> ''", "") & NotCancelled & " And (T.VchType In (5,8,6,11,4,0,40,41) Or (T.VchType In (2,10,9,3) And T.vchcode Not In (Select vchcode From Tran1 Where AdjRecType In (25, 8)))) Group By ItemCode, " & By & " Order By ItemCode, " & By, 1, EDate)
        End If
        Dim Tot As Double
        Do While Not rs.EOF
            Dim N As Double = Val(rs.Fields("Q").Value & "")
            ' Balances that round to zero at three places are skipped; a serial number is listed
            ' only while its quantity is above zero.
            If Math.Round(N, 3) <> 0 AndAlso (Kind <> "S" OrElse N > 0) Then
                Dim Cells As New List(Of String) From {GlobalConstant.C_MS.MasterCode2Name(rs.Fields("ItemCode").Value)}
                For Each F In Split(By, ", ") : Cells.Add(rs.Fields(F).Value & "") : Next
                ' Shows the latest expiry date recorded for the batch; a Null or non-date value
                ' shows blank.
                If Kind = "B" Or Kind = "T" Then Cells.Add(If(IsDate(rs.Fields("Ex").Value), Format(rs.Fields("Ex").Value, "dd-MM-yyyy"), ""))
                Cells.Add(Format(N, "0.00")) : Tot += N
                MastList.Items.Add(New ListViewItem(Cells.ToArray()))
            End If
            rs.MoveNext()
        Loop
        Dim T As New List(Of String) From {"Total"}
        ' Blanks fill columns 2 to Count-1, so "Total", the blanks and the quantity make exactly
        ' Count cells: 4 columns give Total, "", "", quantity.
        For i As Integer = 2 To MastList.Columns.Count - 1 : T.Add("") : Next
        T.Add(Format(Tot, "0.00")) : MastList.Items.Add(New ListViewItem(T.ToArray()))
    End Sub

    ' GST register of the vouchers of Types from GSTSummary, By voucher ("V"), item ("I") or HSN code ("H"); Sign turns
    ' the outward ones (stored negative) positive. The quantities, kept positive, take the amounts' sign (sales and purchase
    ' returns negative), so a return's counts against the sales. Registered: only the parties with a GSTIN (Master1 T10).
    Private Sub LoadGSTRegister(ByVal Title As String, ByVal Types As String, ByVal Sign As Integer, ByVal By As String, Optional ByVal Registered As Boolean = False)
        ' The leading columns depend on By; the five amounts and their Total follow in every form.
        Dim Heads As String() = If(By = "V", {"Party", "Date", "Vch No."}, If(By = "I", {"Item", "Quantity"}, {"HSN Code", "Quantity"}))
        RepColumns(Title, Heads.Concat({"Taxable", "IGST", "CGST", "SGST", "Cess", "Total"}).ToArray())
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        ' K sets the grouping: one row per voucher, per item or per HSN code.
        Dim K As String = If(By = "V", "T.vchcode", If(By = "I", "T.ItemCode", "T.HSNCode"))
        ' Fields come in a fixed order (K, P, D, N, Q, then Taxable to Cess from index 5), which
        ' the loop reads by position. Q negates the quantities of types 9 and 10 so they carry the
        ' amounts' sign. Per voucher, max() just takes that voucher's values.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select " & K & " as K, max(T.PartyCode) as P, max(T.Dated) as D, max(T.VchNo) as N, sum(Case When T.VchType In (9, 10) Then -ItmMainQty Else ItmMainQty End) as Q, sum(TaxAmt) as Taxable, sum(IGSTAmt) as IGST, sum(CGSTAmt) as CGST, sum(SGSTAmt) as SGST, sum(SurchargeAmt) + sum(ACessAmt) as Cess, max(T.vchcode) as vchcode, max(T.VchType) as vchtype, max((Select seriescode From Tran1 Where vchcode = T.vchcode)) as seriescode From GSTSummary T Where T.VchType In (" & Types & ") And T.Dated >= ? And T.Dated <= ?" & NotCancelled & If(Registered, " And (Select T10 From Master1 Where code = T.PartyCode) <> ''", "") & " Group By " & K & " Order By " & If(By = "V", "3, 1", "1"), 1, SDate, EDate)
        Dim Tot(5) As Double
        Do While Not rs.EOF
            Dim Cells As New List(Of String)
            If By = "V" Then
                Cells.AddRange({GlobalConstant.C_MS.MasterCode2Name(rs.Fields("P").Value), Format(rs.Fields("D").Value, "dd-MM-yyyy"), Trim(rs.Fields("N").Value & "")})
            Else
                ' Quantity times Sign: under Sign -1, a sales quantity of 5 summed as -5 shows
                ' 5.00, and a sales return's quantity is subtracted from it.
                Cells.AddRange({If(By = "I", GlobalConstant.C_MS.MasterCode2Name(rs.Fields("K").Value), rs.Fields("K").Value & ""), Format(Val(rs.Fields("Q").Value & "") * Sign, "0.00")})
            End If
            Dim Sum As Double = 0
            ' Each of the five amounts is turned by Sign and added to its total and to the row's
            ' Total: taxable -1000, CGST -90 and SGST -90 under Sign -1 give 1000, 90, 90 and a
            ' Total of 1180.00.
            For i As Integer = 0 To 4
                Dim A As Double = Val(rs.Fields(5 + i).Value & "") * Sign
                Cells.Add(Format(A, "0.00")) : Tot(i) += A : Sum += A
            Next
            Cells.Add(Format(Sum, "0.00")) : Tot(5) += Sum
            ' Only per-voucher rows carry a tag that opens the voucher.
            MastList.Items.Add(New ListViewItem(Cells.ToArray()) With {.Tag = If(By = "V", VchTag(rs), Nothing)})
            rs.MoveNext()
        Loop
        Dim T As New List(Of String) From {"Total"}
        ' Heads.Length - 1 blanks, so "Total" and the blanks fill the heading columns, e.g. Total,
        ' "", "" by voucher.
        For i As Integer = 2 To Heads.Length : T.Add("") : Next
        For i As Integer = 0 To 5 : T.Add(Format(Tot(i), "0.00")) : Next
        MastList.Items.Add(New ListViewItem(T.ToArray()))
    End Sub

    ' Pending bills up to the To date of the accounts under GrpName (Sign 1: receivables, pending Dr; -1: payables, pending
    ' Cr): Mode 0 each bill, 1 each party's total, 2 each party's pending by the bill's age (days from its date).
    Private Sub LoadBillOutstanding(ByVal Title As String, ByVal GrpName As String, ByVal Sign As Integer, ByVal Mode As Integer)
        Select Case Mode
            Case 0 : RepColumns(Title, "Party", "Ref. No.", "Date", "Due Date", "Bill Amount", "Pending", "Overdue Days")
            Case 1 : RepColumns(Title, "Party", "Pending")
            Case Else : RepColumns(Title, "Party", "0-30 Days", "31-60 Days", "61-90 Days", "Above 90 Days", "Total")
        End Select
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        ' NotCan uses the alias V of the pending-amount subquery; the Replace applies the same
        ' filter to the outer alias R.
        Dim NotCan As String = " And V.Vchcode Not In (Select vchcode From Tran1 Where Cancelled <> 0)"
        ' One row per 'New Ref.' or 'Advance' reference of an account under GrpName, dated up to
        ' the To date or undated; Pen sums every row of that reference up to the same date, so
        ' rows of the opposite sign reduce it. Rows come ordered by party name, date and
        ' reference.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select (Select name From Master1 Where code = R.MasterCode) as Party, R.refno, R.Dated, R.duedate, R.Amount, R.OrginalBillAmt, (Select sum(V.Amount) From MasterOpening V Where V.MasterCode = R.MasterCode And V.refno = R.refno And (V.Dated Is Null Or V.Dated <= ?)" & NotCan & ") as Pen From MasterOpening R Where R.method In ('New Ref.', 'Advance') And (R.Dated Is Null Or R.Dated <= ?)" & NotCan.Replace("V.", "R.") & " And R.MasterCode In (Select code From Master1 Where mastertype = 2 And parentgrp In (" & getAccGrp(GrpName) & "-1)) Order By 1, R.Dated, R.refno", 1, EDate, EDate)
        ' P holds the current party's four age bands and its total (index 4); Tot holds the same
        ' for the whole report.
        Dim Tot(4) As Double, Party As String = "", P(4) As Double
        Do
            ' A party's totals flush when the party name changes or at EOF, before the new row is
            ' read; only modes 1 and 2 print them.
            If Mode > 0 AndAlso Party <> "" AndAlso (rs.EOF OrElse rs.Fields("Party").Value & "" <> Party) Then
                MastList.Items.Add(New ListViewItem(If(Mode = 1, {Party, Format(P(4), "0.00")}, {Party, Format(P(0), "0.00"), Format(P(1), "0.00"), Format(P(2), "0.00"), Format(P(3), "0.00"), Format(P(4), "0.00")})))
                P = New Double(4) {}
            End If
            If rs.EOF Then Exit Do
            Party = rs.Fields("Party").Value & ""
            ' Sign makes the pending amount positive for the side asked for; a zero or other-side
            ' amount is skipped.
            Dim Pen As Double = Math.Round(Val(rs.Fields("Pen").Value & "") * Sign, 2)
            If Pen > 0 Then
                ' An undated reference is aged from the To date, so it falls in the first band.
                Dim Dt As Date = If(IsDate(rs.Fields("Dated").Value), CDate(rs.Fields("Dated").Value), EDate)
                ' Band = (days - 1) \ 30, held to 0..3: 30 days gives 0 (0-30), 31 gives 1, 90
                ' gives 2, 91 gives 3, and 0 days also lands in 0.
                Dim Age As Integer = Math.Min(3, Math.Max(0, (EDate.Date - Dt.Date).Days - 1) \ 30)
                P(Age) += Pen : P(4) += Pen : Tot(Age) += Pen : Tot(4) += Pen
                If Mode = 0 Then
                    Dim Due As String = If(IsDate(rs.Fields("duedate").Value), Format(rs.Fields("duedate").Value, "dd-MM-yyyy"), "")
                    ' Uses the original bill amount when recorded, else the row's own amount,
                    ' shown without sign.
                    Dim Bill As Double = Val(rs.Fields("OrginalBillAmt").Value & "") : If Bill = 0 Then Bill = Val(rs.Fields("Amount").Value & "")
                    ' Overdue days appear only when the due date is before the To date: a bill due
                    ' 10 days earlier shows 10.
                    MastList.Items.Add(New ListViewItem({Party, Trim(rs.Fields("refno").Value & ""), Format(Dt, "dd-MM-yyyy"), Due, Format(Math.Abs(Bill), "0.00"), Format(Pen, "0.00"), If(Due <> "" AndAlso CDate(rs.Fields("duedate").Value).Date < EDate.Date, CStr((EDate.Date - CDate(rs.Fields("duedate").Value).Date).Days), "")}))
                End If
            End If
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem(If(Mode = 0, {"Total", "", "", "", "", Format(Tot(4), "0.00"), ""}, If(Mode = 1, {"Total", Format(Tot(4), "0.00")}, {"Total", Format(Tot(0), "0.00"), Format(Tot(1), "0.00"), Format(Tot(2), "0.00"), Format(Tot(3), "0.00"), Format(Tot(4), "0.00")}))))
    End Sub

    ' Trial balance as a tree of the account groups (Master1 type 1 chained by parentgrp): each group's total (its
    ' sub-groups taken in) before its sub-groups and accounts; Detailed gives opening, period debit, credit and closing.
    Private Sub LoadTrialTree(ByVal Detailed As Boolean)
        ' The short view shows only the closing balance, split into Debit and Credit.
        If Detailed Then RepColumns("Trial Balance (Tree View)", "Group / Account", "Opening", "Debit", "Credit", "Closing") Else RepColumns("Trial Balance (Tree View)", "Group / Account", "Debit", "Credit")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        ' Sub1 is the open head of a per-account subquery over posted account lines; each use
        ' closes it with its own date or sign filter.
        Dim Sub1 As String = "(Select sum(Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0" & NotCancelled
        ' Parameters follow the three subqueries: the From date for Bef, then From and To for
        ' debits, then From and To again for credits.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.code, M.mastertype, M.name, M.parentgrp, M.V1, M.V6, " & Sub1 & " And T.dated < ?) as Bef, " & Sub1 & " And T.Amount > 0 And T.dated >= ? And T.dated <= ?) as Dr, " & Sub1 & " And T.Amount < 0 And T.dated >= ? And T.dated <= ?) as Cr From Master1 M Where M.mastertype In (1, 2) Order By M.name", 1, SDate, SDate, EDate, SDate, EDate)
        Dim Grps As New Dictionary(Of Long, Object()), Accs As New List(Of Object())
        Do While Not rs.EOF
            Dim P As Long = Val(rs.Fields("parentgrp").Value & "")
            If Val(rs.Fields("mastertype").Value & "") = 1 Then
                Grps(CLng(rs.Fields("code").Value)) = {rs.Fields("name").Value & "", P}
            Else
                ' V = {opening, period debits, period credits as a positive amount}; the opening
                ' is the master opening (credit when V6 is 2) plus earlier movement.
                Dim V As Double() = {Val(rs.Fields("V1").Value & "") * If(Val(rs.Fields("V6").Value & "") = 2, -1, 1) + Val(rs.Fields("Bef").Value & ""), Val(rs.Fields("Dr").Value & ""), -Val(rs.Fields("Cr").Value & "")}
                ' Accounts with no opening and no period movement are left out.
                If Math.Round(Math.Abs(V(0)) + V(1) + V(2), 2) <> 0 Then Accs.Add({rs.Fields("name").Value & "", P, V})
            End If
            rs.MoveNext()
        Loop
        Dim Row As Func(Of String, Double(), ListViewItem) = Function(N, V)
                                                                 ' DrCr splits the closing into the Debit and Credit
                                                                 ' cells of the short view.
                                                                 Dim A() As String = DrCr(V(0) + V(1) - V(2))
                                                                 Return New ListViewItem(If(Detailed, {N, BalText(V(0)), Format(V(1), "0.00"), Format(V(2), "0.00"), BalText(V(0) + V(1) - V(2))}, {N, A(0), A(1)}))
                                                             End Function
        ' Walks the parent chain in both views, unlike the stock tree, capped at 51 steps so a
        ' loop in the chain ends as False.
        Dim InGrp As Func(Of Long, Long, Boolean) = Function(G, Under)
                                                        For n As Integer = 0 To 50
                                                            If G = Under Then Return True
                                                            If G = 0 OrElse Not Grps.ContainsKey(G) Then Return False
                                                            G = CLng(Grps(G)(1))
                                                        Next
                                                        Return False
                                                    End Function
        Dim Emit As Action(Of Long, String) = Nothing
        Emit = Sub(G, Indent)
                   Dim T(2) As Double, Any As Boolean
                   ' A group's total takes in every account anywhere below it; a group with none
                   ' is not shown, nor are its sub-groups.
                   For Each A In Accs.FindAll(Function(x) InGrp(CLng(x(1)), G))
                       For i As Integer = 0 To 2 : T(i) += CType(A(2), Double())(i) : Next
                       Any = True
                   Next
                   If Not Any Then Exit Sub
                   MastList.Items.Add(Row(Indent & CStr(Grps(G)(0)), T))
                   For Each K In Grps.Keys.Where(Function(x) CLng(Grps(x)(1)) = G).ToList()
                       Emit(K, Indent & "   ")
                   Next
                   For Each A In Accs.FindAll(Function(x) CLng(x(1)) = G)
                       MastList.Items.Add(Row(Indent & "   " & CStr(A(0)), CType(A(2), Double())))
                   Next
               End Sub
        ' Top groups are those whose parent is not a group.
        For Each K In Grps.Keys.Where(Function(x) Not Grps.ContainsKey(CLng(Grps(x)(1)))).ToList()
            Emit(K, "")
        Next
        ' Totals come from the accounts, not the groups; the short view splits each account's own
        ' closing, so closings +200 and -150 give Debit 200.00 and Credit 150.00.
        Dim Tot(2) As Double, TDr, TCr As Double
        For Each A In Accs
            Dim V As Double() = CType(A(2), Double()), C As Double = V(0) + V(1) - V(2)
            For n As Integer = 0 To 2 : Tot(n) += V(n) : Next
            If C > 0 Then TDr += C Else TCr -= C
        Next
        MastList.Items.Add(If(Detailed, Row("Total", Tot), New ListViewItem({"Total", Format(TDr, "0.00"), Format(TCr, "0.00")})))
    End Sub

    ' Monthly summary (columnar): each account's net movement (Dr / Cr) in each month of the period.
    Private Sub LoadMonthlyColumnar()
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Months As New List(Of String) From {"Account"}
        ' Month columns run from the first of the From month while the month start is not after
        ' the To date: 15 Apr to 10 Jun gives Apr, May and Jun.
        Dim D As Date = New Date(SDate.Year, SDate.Month, 1)
        Do While D <= EDate
            Months.Add(Format(D, "MMM yyyy")) : D = D.AddMonths(1)
        Loop
        RepColumns("Monthly Summary (Columnar)", Months.ToArray())
        ' Sets the period text again after RepColumns, since RepPeriod had to run first to give
        ' the month columns their dates.
        Lbl_Header3.Text = Format(SDate, "dd-MM-yyyy") & " to " & Format(EDate, "dd-MM-yyyy")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select (Select name From Master1 Where code = T.mastercode1) as Acc, T.dated, T.Amount From Tran2 T Where T.trantype = 0 And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By 1", 1, SDate, EDate)
        ' Sorted by account name, so rows come out alphabetically; accounts sharing a name share
        ' one row.
        Dim Rows As New SortedDictionary(Of String, Double())
        Do While Not rs.EOF
            Dim K As String = rs.Fields("Acc").Value & "", Dt As Date = CDate(rs.Fields("dated").Value)
            ' One slot per month column, that is Months.Count - 1, as the first column is
            ' "Account".
            If Not Rows.ContainsKey(K) Then Rows(K) = New Double(Months.Count - 2) {}
            ' The slot is the number of months since the From month: From in April 2024 and a line
            ' in January 2025 give 12 + 1 - 4 = 9.
            Rows(K)((Dt.Year - SDate.Year) * 12 + Dt.Month - SDate.Month) += Val(rs.Fields("Amount").Value & "")
            rs.MoveNext()
        Loop
        For Each K In Rows.Keys
            ' Each month shows its net with Dr or Cr; a month with no net movement is blank.
            MastList.Items.Add(New ListViewItem(New String() {K}.Concat(Rows(K).Select(Function(x) BalText(x))).ToArray()))
        Next
    End Sub
End Class
