' frmReportLst's MIS reports on parties and suppliers (the party abstract from the parties' account lines, the vendor-item
' purchases beside each item's stock, the parties' birthday and anniversary dates of the account master), the budget and
' target variances of AccBudgetTarget and the material requisition planning through the bills of material.
Partial Class frmReportLst
    ' Each debtor's and creditor's opening, period movement by kind of voucher (sales and their returns, purchases and
    ' theirs, receipts, payments, the rest; debit positive) and closing.
    Private Sub LoadPartyAbstract()
        RepColumns("Party Abstract", "Party", "Opening", "Sales", "Purchase", "Receipt", "Payment", "Others", "Closing")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.code, M.name, M.V1, M.V6, (Select sum(Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0 And T.dated < ?" & NotCancelled & ") as Bef From Master1 M Where M.mastertype = 2 And M.parentgrp In (" & getAccGrp("Sundry Debtors") & getAccGrp("Sundry Creditors") & "-1) Order By M.name", 1, SDate)
        Dim Parties As New List(Of Object()), Tot(6) As Double
        Do While Not rs.EOF
            Parties.Add({CLng(rs.Fields("code").Value), rs.Fields("name").Value & "", Val(rs.Fields("V1").Value & "") * If(Val(rs.Fields("V6").Value & "") = 2, -1, 1) + Val(rs.Fields("Bef").Value & "")})
            rs.MoveNext()
        Loop
        For Each P In Parties
            Dim V(6) As Double
            V(0) = P(2)
            rs = GlobalConstant.KP_Query("Select V.vchtype, sum(T.Amount) as Amt From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.mastercode1 = ? And T.trantype = 0 And T.dated >= ? And T.dated <= ?" & NotCancelled & " Group By V.vchtype", 1, P(0), SDate, EDate)
            Do While Not rs.EOF
                Dim Amt As Double = Val(rs.Fields("Amt").Value & "")
                Select Case Val(rs.Fields("vchtype").Value & "")
                    Case 9, 3 : V(1) += Amt
                    Case 2, 10 : V(2) += Amt
                    Case 14 : V(3) += Amt
                    Case 19 : V(4) += Amt
                    Case Else : V(5) += Amt
                End Select
                rs.MoveNext()
            Loop
            V(6) = V(0) + V(1) + V(2) + V(3) + V(4) + V(5)
            If Math.Round(Math.Abs(V(0)) + Math.Abs(V(6)) + Math.Abs(V(1)) + Math.Abs(V(2)) + Math.Abs(V(3)) + Math.Abs(V(4)) + Math.Abs(V(5)), 2) = 0 Then Continue For
            For i As Integer = 0 To 6 : Tot(i) += V(i) : Next
            MastList.Items.Add(New ListViewItem({P(1), BalText(V(0)), BalText(V(1)), BalText(V(2)), BalText(V(3)), BalText(V(4)), BalText(V(5)), BalText(V(6))}))
        Next
        MastList.Items.Add(New ListViewItem({"Total", BalText(Tot(0)), BalText(Tot(1)), BalText(Tot(2)), BalText(Tot(3)), BalText(Tot(4)), BalText(Tot(5)), BalText(Tot(6))}))
    End Sub

    ' Vendor-item wise stock: each supplier's purchases (purchases and material receipts) of the period by item, beside the
    ' item's stock at the To date.
    Private Sub LoadVendorItemStock()
        RepColumns("Vendor-Item Wise Stock", "Vendor / Item", "Purchased", "Amount", "Closing Stock")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Q As Dictionary(Of Long, Double()) = StockQty(EDate, EDate)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select (Select name From Master1 Where code = V.v1) as Party, T.mastercode1, (Select name From Master1 Where code = T.mastercode1) as Item, sum(T.v1) as Qty, sum(T.v3) as Amt From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 1 And T.SrNo < 1000 And V.vchtype In (2, 4) And V.dated >= ? And V.dated <= ?" & NotCancelled & " Group By V.v1, T.mastercode1 Order By 1, 3", 1, SDate, EDate)
        Dim Last As String = Nothing
        Do While Not rs.EOF
            Dim K As Long = Val(rs.Fields("mastercode1").Value & ""), Cl As Double = If(Q.ContainsKey(K), Q(K)(0) + Q(K)(1) - Q(K)(2), 0)
            If rs.Fields("Party").Value & "" <> Last Then MastList.Items.Add(New ListViewItem({rs.Fields("Party").Value & "", "", "", ""})) : Last = rs.Fields("Party").Value & ""
            MastList.Items.Add(New ListViewItem({"   " & rs.Fields("Item").Value, Format(Val(rs.Fields("Qty").Value & ""), "0.00"), Format(Val(rs.Fields("Amt").Value & ""), "0.00"), Format(Cl, "0.00")}))
            rs.MoveNext()
        Loop
    End Sub

    ' The accounts whose master specifies a date of birth (B12, the date in T90) or of anniversary (B13, in T91), with
    ' their mobile number; every account save keeps some date in T90 and T91, so only the specified ones are shown.
    Private Sub LoadPartyDates()
        RepColumns("Birthday/Anniversary Dates Report", "Party", "Date of Birth", "Date of Anniversary", "Mobile No.")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select name, T90, T91, T18, B12, B13 From Master1 Where mastertype = 2 And (B12 <> 0 Or B13 <> 0) Order By name", 1)
        Dim Dt As Func(Of String, String, String) = Function(F, B) If(Not IsDBNull(rs.Fields(B).Value) AndAlso CBool(rs.Fields(B).Value) AndAlso IsDate(rs.Fields(F).Value), Format(CDate(rs.Fields(F).Value), "dd-MM-yyyy"), "")
        Do While Not rs.EOF
            MastList.Items.Add(New ListViewItem({rs.Fields("name").Value & "", Dt("T90", "B12"), Dt("T91", "B13"), rs.Fields("T18").Value & ""}))
            rs.MoveNext()
        Loop
    End Sub

    ' Budget (Type 1) or target (Type 2) variance: each account's yearly amount in AccBudgetTarget against its movement in
    ' the period (debits less credits, unsigned) and the difference.
    Private Sub LoadBudgetVariance(ByVal Title As String, ByVal Type As Integer)
        RepColumns(Title, "Account", If(Type = 1, "Budget", "Target"), "Actual", "Variance")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select (Select name From Master1 Where code = B.Mastercode) as Acc, B.Amount, (Select sum(Amount) From Tran2 T Where T.mastercode1 = B.Mastercode And T.trantype = 0 And T.dated >= ? And T.dated <= ?" & NotCancelled & ") as Act From AccBudgetTarget B Where B.Type = ? Order By 1", 1, SDate, EDate, Type)
        Dim Tot(2) As Double
        Do While Not rs.EOF
            Dim V As Double() = {Val(rs.Fields("Amount").Value & ""), Math.Abs(Val(rs.Fields("Act").Value & "")), 0}
            V(2) = V(0) - V(1)
            For i As Integer = 0 To 2 : Tot(i) += V(i) : Next
            MastList.Items.Add(New ListViewItem({rs.Fields("Acc").Value & "", Format(V(0), "0.00"), Format(V(1), "0.00"), Format(V(2), "0.00")}))
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", Format(Tot(0), "0.00"), Format(Tot(1), "0.00"), Format(Tot(2), "0.00")}))
    End Sub

    ' Material requisition planning (BOM based): the pending sale orders each finished item's stock does not cover, made
    ' through its bill of material (Master1 type 15: V8 the item it produces, T2 how many; BomMaster Type 1 its raw
    ' materials per that many), each raw material's need beside its stock and pending purchase orders.
    Private Sub LoadMaterialPlanning()
        RepColumns("Material Requisition Planning (BOM Based)", "Raw Material", "Required", "Closing", "Pending Purchase Orders", "To Purchase")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        Dim Q As Dictionary(Of Long, Double()) = StockQty(EDate, EDate), SO As Dictionary(Of Long, Double) = PendingByItem(12, EDate), PO As Dictionary(Of Long, Double) = PendingByItem(13, EDate)
        Dim Cl As Func(Of Long, Double) = Function(K) If(Q.ContainsKey(K), Q(K)(0) + Q(K)(1) - Q(K)(2), 0)
        Dim Need As New SortedDictionary(Of String, Object())
        For Each FG In SO.Keys
            Dim Lack As Double = SO(FG) - Math.Max(Cl(FG), 0)
            If Lack <= 0 Then Continue For
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select B.ItemCode, B.Qty, M.T2 From BomMaster B Inner Join Master1 M On M.code = B.MasterCode Where M.mastertype = 15 And M.V8 = ? And B.Type = 1 And M.code = (Select min(code) From Master1 Where mastertype = 15 And V8 = ?)", 1, FG, FG)
            Do While Not rs.EOF
                Dim K As Long = Val(rs.Fields("ItemCode").Value & ""), Per As Double = Val(rs.Fields("T2").Value & "")
                Dim Nm As String = GlobalConstant.C_MS.MasterCode2Name(K)
                If Not Need.ContainsKey(Nm) Then Need(Nm) = {K, 0.0}
                Need(Nm)(1) += Lack * Val(rs.Fields("Qty").Value & "") / If(Per = 0, 1, Per)
                rs.MoveNext()
            Loop
        Next
        For Each Nm In Need.Keys
            Dim K As Long = Need(Nm)(0), R As Double = Need(Nm)(1), P As Double = If(PO.ContainsKey(K), PO(K), 0)
            MastList.Items.Add(New ListViewItem({Nm, Format(R, "0.00"), Format(Cl(K), "0.00"), Format(P, "0.00"), Format(Math.Max(R - Math.Max(Cl(K), 0) - P, 0), "0.00")}))
        Next
    End Sub
End Class
