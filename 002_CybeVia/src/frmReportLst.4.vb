' More of the reports frmRepFilter opens here, on the layout frmReportLst.3 reads: the day book, the account registers,
' the detailed trial balance, the amount receivable/payable summaries, stock status, the item ledger and inventory day
' book (item lines are Tran2 rows of trantype 1, mastercode1 the item, v1 the main quantity; a transfer, production or
' journal's consumed lines are trantype 2) and the GST summaries from GSTSummary (sales and purchase returns stored negative, TaxAmt the taxable value).
Partial Class frmReportLst
    Private Const NotCancelled As String = " And T.vchcode Not In (Select vchcode From Tran1 Where Cancelled <> 0)"
    ' Stock vouchers, as the stock balances count them (an unassemble, 7, as a production): purchase, sale and returns unless adjusted (AdjRecType 25 or 8).
    Friend Const StockVch As String = " And (V.vchtype In (5,8,6,7,11,4,0,40,41) Or (V.vchtype In (2,10,9,3) And V.vchcode Not In (Select vchcode From Tran1 Where AdjRecType In (25, 8))))"

    Private Sub RepPeriod(ByRef SDate As Date, ByRef EDate As Date, ByVal At As Integer)
        SDate = GlobalConstant.SetDateString_2_DateDDMM(ReportFilters(At)) : EDate = GlobalConstant.SetDateString_2_DateDDMM(ReportFilters(At + 1))
        Lbl_Header3.Text = Format(SDate, "dd-MM-yyyy") & " to " & Format(EDate, "dd-MM-yyyy")
    End Sub

    Private Shared Function BalText(ByVal Amt As Double) As String
        Return If(Math.Round(Amt, 2) = 0, "", Format(Math.Abs(Amt), "0.00") & If(Amt < 0, " Cr", " Dr"))
    End Function

    Private Shared Function VchName(ByVal VchType As Integer) As String
        Select Case VchType
            Case 0 : Return "Opening"
            Case 2 : Return "Purchase"
            Case 3 : Return "Sales Return"
            Case 4 : Return "Material Receipt"
            Case 5 : Return "Stock Transfer"
            Case 6 : Return "Production"
            Case 7 : Return "Unassemble"
            Case 8 : Return "Stock Journal"
            Case 9 : Return "Sales"
            Case 10 : Return "Purchase Return"
            Case 11 : Return "Delivery Note"
            Case 14 : Return "Receipt"
            Case 15 : Return "Contra"
            Case 16 : Return "Journal"
            Case 17 : Return "Debit Note"
            Case 18 : Return "Credit Note"
            Case 19 : Return "Payment"
            Case 40 : Return "Int. Challan Out"
            Case 41 : Return "Int. Challan In"
        End Select
        Return "Type " & VchType
    End Function

    ' Every account line of the period's vouchers; date, type and number on each voucher's first line.
    Private Sub LoadDayBook()
        RepColumns("Day Book", "Account", "Date", "Vch Type", "Vch No.", "Debit", "Credit")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.dated, V.vchtype, V.seriescode, V.VchNo, (Select name From Master1 Where code = T.mastercode1) as Acc, T.Amount From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 0 And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By T.dated, T.vchcode, T.SrNo", 1, SDate, EDate)
        Dim TDr, TCr As Double, Last As Long = -1
        Do While Not rs.EOF
            Dim Amt As Double = Val(rs.Fields("Amount").Value & ""), A() As String = DrCr(Amt), First As Boolean = CLng(rs.Fields("vchcode").Value) <> Last
            If Amt > 0 Then TDr += Amt Else TCr -= Amt
            MastList.Items.Add(New ListViewItem({rs.Fields("Acc").Value & "", If(First, Format(rs.Fields("dated").Value, "dd-MM-yyyy"), ""), If(First, VchName(Val(rs.Fields("vchtype").Value & "")), ""), If(First, Trim(rs.Fields("VchNo").Value & ""), ""), A(0), A(1)}) With {.Tag = VchTag(rs)})
            Last = CLng(rs.Fields("vchcode").Value)
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(TDr, "0.00"), Format(TCr, "0.00")}))
    End Sub

    ' Opening, period debits and credits and closing of each account; Grouped puts each group's total before its accounts.
    Private Sub LoadTrialDetailed(ByVal Grouped As Boolean)
        RepColumns("Trial Balance (Detailed)", If(Grouped, "Group / Account", "Account"), "Opening", "Debit", "Credit", "Closing")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Sub1 As String = "(Select sum(Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0" & NotCancelled
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.name, M.V1, M.V6, (Select name From Master1 G Where G.code = M.parentgrp) as Grp, " & Sub1 & " And T.dated < ?) as Bef, " & Sub1 & " And T.Amount > 0 And T.dated >= ? And T.dated <= ?) as Dr, " & Sub1 & " And T.Amount < 0 And T.dated >= ? And T.dated <= ?) as Cr From Master1 M Where M.mastertype = 2 Order By 4, M.name", 1, SDate, SDate, EDate, SDate, EDate)
        Dim Rows As New List(Of Object()), T(3) As Double
        Do While Not rs.EOF
            Dim Op As Double = Val(rs.Fields("V1").Value & "") * If(Val(rs.Fields("V6").Value & "") = 2, -1, 1) + Val(rs.Fields("Bef").Value & "")
            Dim Dr As Double = Val(rs.Fields("Dr").Value & ""), Cr As Double = -Val(rs.Fields("Cr").Value & "")
            If Math.Round(Math.Abs(Op) + Dr + Cr, 2) <> 0 Then Rows.Add({rs.Fields("Grp").Value & "", rs.Fields("name").Value & "", Op, Dr, Cr})
            rs.MoveNext()
        Loop
        For i As Integer = 0 To Rows.Count - 1
            Dim R As Object() = Rows(i)
            If Grouped AndAlso (i = 0 OrElse Rows(i - 1)(0) <> R(0)) Then
                Dim G(2) As Double
                For Each S In Rows.FindAll(Function(x) x(0) = R(0))
                    G(0) += S(2) : G(1) += S(3) : G(2) += S(4)
                Next
                MastList.Items.Add(New ListViewItem({R(0), BalText(G(0)), Format(G(1), "0.00"), Format(G(2), "0.00"), BalText(G(0) + G(1) - G(2))}))
            End If
            MastList.Items.Add(New ListViewItem({If(Grouped, "   ", "") & R(1), BalText(R(2)), Format(R(3), "0.00"), Format(R(4), "0.00"), BalText(R(2) + R(3) - R(4))}))
            T(0) += R(2) : T(1) += R(3) : T(2) += R(4)
        Next
        MastList.Items.Add(New ListViewItem({"Total", BalText(T(0)), Format(T(1), "0.00"), Format(T(2), "0.00"), BalText(T(0) + T(1) - T(2))}))
    End Sub

    ' Balances up to the To date of the accounts under Sundry Debtors (Sign 1: the debit ones) or Sundry Creditors (-1: the credit ones).
    Private Sub LoadAmountOutstanding(ByVal Title As String, ByVal GrpName As String, ByVal Sign As Integer)
        RepColumns(Title, "Account", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.name, M.V1, M.V6, (Select sum(Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0 And T.dated <= ?" & NotCancelled & ") as Amt From Master1 M Where M.mastertype = 2 And M.parentgrp In (" & getAccGrp(GrpName) & "-1) Order By M.name", 1, EDate)
        Dim Tot As Double
        Do While Not rs.EOF
            Dim Bal As Double = (Val(rs.Fields("V1").Value & "") * If(Val(rs.Fields("V6").Value & "") = 2, -1, 1) + Val(rs.Fields("Amt").Value & "")) * Sign
            If Math.Round(Bal, 2) > 0 Then MastList.Items.Add(New ListViewItem({rs.Fields("name").Value & "", Format(Bal, "0.00")})) : Tot += Bal
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", Format(Tot, "0.00")}))
    End Sub

    ' Signed quantity of each stock line up to EDate of item ItemCode (0 = all items): inward lines add, outward
    ' (sales, purchase returns, delivery notes, challans out and consumed lines) take away; a stock transfer moves
    ' its lines between two locations (out of its own, into the target) and leaves the quantity as it was; an
    ' unassemble takes its item lines out and puts its consumed-grid lines (the raw materials) back in.
    Private Function StockLines(ByVal EDate As Date, ByVal ItemCode As Long) As ADODB.Recordset
        Return GlobalConstant.KP_Query("Select T.mastercode1, T.vchcode, T.dated, V.vchtype, V.seriescode, V.VchNo, (Select name From Master1 Where code = V.v1) as Party, T.v1 * (Case When V.vchtype = 5 Then 0 When V.vchtype = 7 And T.SrNo > 1000 Then 1 When T.SrNo > 1000 Or V.vchtype In (7,9,10,11,40) Then -1 Else 1 End) as Qty From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 1 And T.dated <= ?" & If(ItemCode <> 0, " And T.mastercode1 = " & ItemCode, "") & NotCancelled & StockVch & " Order By T.dated, T.vchcode, T.SrNo", 1, EDate)
    End Function

    ' Stock status: each item's opening (master opening and earlier movement), inward, outward and closing quantity.
    Private Sub LoadStockStatus(ByVal Detailed As Boolean)
        If Detailed Then RepColumns("Stock Status", "Item", "Opening", "Inward", "Outward", "Closing", "Unit") Else RepColumns("Stock Status", "Item", "Closing", "Unit")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Q As Dictionary(Of Long, Double()) = StockQty(SDate, EDate)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select code, name, V1 From Master1 Where mastertype = 6 Order By name", 1)
        Do While Not rs.EOF
            Dim V As Double() = Q(CLng(rs.Fields("code").Value)), Unit As String = GlobalConstant.C_MS.MasterCode2Name(Val(rs.Fields("V1").Value & ""))
            If V(0) <> 0 OrElse V(1) <> 0 OrElse V(2) <> 0 Then MastList.Items.Add(StkRow(rs.Fields("name").Value & "", V, Unit, Detailed))
            rs.MoveNext()
        Loop
    End Sub

    ' Each item's opening (master opening and movement before SDate), inward and outward quantity up to EDate.
    Private Function StockQty(ByVal SDate As Date, ByVal EDate As Date) As Dictionary(Of Long, Double())
        Dim Q As New Dictionary(Of Long, Double())
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select code, V2 From Master1 Where mastertype = 6", 1)
        Do While Not rs.EOF
            Q(CLng(rs.Fields("code").Value)) = New Double() {Val(rs.Fields("V2").Value & ""), 0, 0}
            rs.MoveNext()
        Loop
        rs = StockLines(EDate, 0)
        Do While Not rs.EOF
            Dim K As Long = Val(rs.Fields("mastercode1").Value & ""), N As Double = Val(rs.Fields("Qty").Value & "")
            If Q.ContainsKey(K) Then
                If CDate(rs.Fields("dated").Value) < SDate Then
                    Q(K)(0) += N
                ElseIf N > 0 Then
                    Q(K)(1) += N
                Else
                    Q(K)(2) -= N
                End If
            End If
            rs.MoveNext()
        Loop
        Return Q
    End Function

    ' Item ledger: the item's opening quantity, then each stock line of the period with the running balance.
    Private Sub LoadItemLedger()
        RepColumns("Item Ledger - " & ReportFilters(0), "Party", "Date", "Vch Type", "Vch No.", "Inward", "Outward", "Balance")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 1)
        Dim m As ADODB.Recordset = GlobalConstant.KP_Query("Select code, V2 From Master1 Where mastertype = 6 And name = ?", 1, ReportFilters(0))
        If m.EOF Then Exit Sub
        Dim Bal As Double = Val(m.Fields("V2").Value & ""), TIn, TOut As Double, Opened As Boolean
        Dim rs As ADODB.Recordset = StockLines(EDate, CLng(m.Fields("code").Value))
        Do While Not rs.EOF
            Dim N As Double = Val(rs.Fields("Qty").Value & "")
            If CDate(rs.Fields("dated").Value) >= SDate AndAlso Not Opened Then
                MastList.Items.Add(New ListViewItem({"Opening Balance", Format(SDate, "dd-MM-yyyy"), "", "", "", "", Format(Bal, "0.00")})) : Opened = True
            End If
            Bal += N
            If Opened Then
                If N > 0 Then TIn += N Else TOut -= N
                MastList.Items.Add(New ListViewItem({rs.Fields("Party").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), If(N > 0, Format(N, "0.00"), ""), If(N < 0, Format(-N, "0.00"), ""), Format(Bal, "0.00")}) With {.Tag = VchTag(rs)})
            End If
            rs.MoveNext()
        Loop
        If Not Opened Then MastList.Items.Add(New ListViewItem({"Opening Balance", Format(SDate, "dd-MM-yyyy"), "", "", "", "", Format(Bal, "0.00")}))
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(TIn, "0.00"), Format(TOut, "0.00"), Format(Bal, "0.00")}))
    End Sub

    ' The period's GSTSummary sums (taxable, IGST, CGST, SGST, cess) by the group expression By, of the non-cancelled vouchers of Types.
    Private Function GSTSums(ByVal By As String, ByVal Types As String, ByVal SDate As Date, ByVal EDate As Date) As ADODB.Recordset
        Return GlobalConstant.KP_Query("Select " & By & " as K, sum(TaxAmt) as Taxable, sum(IGSTAmt) as IGST, sum(CGSTAmt) as CGST, sum(SGSTAmt) as SGST, sum(SurchargeAmt) + sum(ACessAmt) as Cess From GSTSummary T Where T.VchType In (" & Types & ") And T.Dated >= ? And T.Dated <= ?" & NotCancelled & " Group By " & By & " Order By 1", 1, SDate, EDate)
    End Function

    Private Function GSTRow(ByVal Name As String, ByVal rs As ADODB.Recordset, ByVal Sign As Integer, Optional ByVal Tot() As Double = Nothing) As ListViewItem
        Dim Cells As New List(Of String) From {Name}
        For i As Integer = 0 To 4
            Dim A As Double = Val(rs.Fields(i + 1).Value & "") * Sign
            If Tot IsNot Nothing Then Tot(i) += A
            Cells.Add(Format(A, "0.00"))
        Next
        Return New ListViewItem(Cells.ToArray())
    End Function

    ' GST Summary: the sums of each voucher type, outward ones (sales, purchase returns) turned positive.
    Private Sub LoadGSTSummary()
        RepColumns("GST Summary", "Voucher Type", "Taxable", "IGST", "CGST", "SGST", "Cess")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GSTSums("T.VchType", "2,3,9,10,17,18", SDate, EDate)
        Do While Not rs.EOF
            MastList.Items.Add(GSTRow(VchName(Val(rs.Fields("K").Value & "")), rs, If(Val(rs.Fields("K").Value & "") = 9 OrElse Val(rs.Fields("K").Value & "") = 10, -1, 1)))
            rs.MoveNext()
        Loop
    End Sub

    ' GSTR-1: outward supplies (sales less sales returns) by tax rate.
    Private Sub LoadGSTR1()
        RepColumns("GSTR-1", "Tax Rate", "Taxable", "IGST", "CGST", "SGST", "Cess")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Tot(4) As Double, rs As ADODB.Recordset = GSTSums("T.TaxRate", "9,3", SDate, EDate)
        Do While Not rs.EOF
            MastList.Items.Add(GSTRow(Format(Val(rs.Fields("K").Value & ""), "0.00") & " %", rs, -1, Tot))
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", Format(Tot(0), "0.00"), Format(Tot(1), "0.00"), Format(Tot(2), "0.00"), Format(Tot(3), "0.00"), Format(Tot(4), "0.00")}))
    End Sub

    ' GSTR-3B: outward taxable supplies (3.1 a), eligible input tax credit (4) and the tax left to pay.
    Private Sub LoadGSTR3B()
        RepColumns("GSTR-3B", "Particulars", "Taxable", "IGST", "CGST", "SGST", "Cess")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim OutT(4) As Double, Itc(4) As Double
        Dim rs As ADODB.Recordset = GSTSums("1", "9,3", SDate, EDate)
        MastList.Items.Add(If(rs.EOF, New ListViewItem({"3.1 (a) Outward taxable supplies", "0.00", "0.00", "0.00", "0.00", "0.00"}), GSTRow("3.1 (a) Outward taxable supplies", rs, -1, OutT)))
        rs = GSTSums("1", "2,10", SDate, EDate)
        MastList.Items.Add(If(rs.EOF, New ListViewItem({"4 (A) Eligible ITC", "0.00", "0.00", "0.00", "0.00", "0.00"}), GSTRow("4 (A) Eligible ITC", rs, 1, Itc)))
        MastList.Items.Add(New ListViewItem({"Tax Payable", "", Format(OutT(1) - Itc(1), "0.00"), Format(OutT(2) - Itc(2), "0.00"), Format(OutT(3) - Itc(3), "0.00"), Format(OutT(4) - Itc(4), "0.00")}))
    End Sub

    ' An account register: the period's vouchers of one type with their party (the first account line where the
    ' voucher has none), narration and amount.
    Private Sub LoadRegister(ByVal VchType As Integer)
        RepColumns(VchName(VchType) & " Register", "Particulars", "Date", "Vch No.", "Narration", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.VchNo, T.Narration1, T.amount, (Select name From Master1 Where code = T.v1) as Party, (Select name From Master1 Where code = (Select mastercode1 From Tran2 Where vchcode = T.vchcode And trantype = 0 And SrNo = 1)) as Acc From Tran1 T Where T.vchtype = ? And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By T.dated, T.vchcode", 1, VchType, SDate, EDate)
        Dim Tot As Double
        Do While Not rs.EOF
            Tot += Val(rs.Fields("amount").Value & "")
            MastList.Items.Add(New ListViewItem({If(rs.Fields("Party").Value & "" <> "", rs.Fields("Party").Value & "", rs.Fields("Acc").Value & ""), Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), rs.Fields("Narration1").Value & "", Format(Val(rs.Fields("amount").Value & ""), "0.00")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(Tot, "0.00")}))
    End Sub

    ' Inventory day book: every stock line of the period with its item, voucher and party.
    Private Sub LoadInventoryDayBook()
        RepColumns("Inventory Day Book", "Item", "Date", "Vch Type", "Vch No.", "Party", "Inward", "Outward")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = StockLines(EDate, 0)
        Do While Not rs.EOF
            Dim N As Double = Val(rs.Fields("Qty").Value & "")
            If CDate(rs.Fields("dated").Value) >= SDate Then MastList.Items.Add(New ListViewItem({GlobalConstant.C_MS.MasterCode2Name(rs.Fields("mastercode1").Value), Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), rs.Fields("Party").Value & "", If(N > 0, Format(N, "0.00"), ""), If(N < 0, Format(-N, "0.00"), "")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
    End Sub
End Class
