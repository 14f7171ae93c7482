' frmReportLst's TDS and TCS reports (LoadAccountReport hands them on). TDS deducted is what a voucher credits to an
' account under Duties & Taxes whose tax type (Master1 V25, as the account master saves it) is TDS or TDS Non Salary,
' and its cess what it credits to one of Education / SHE Cess on TDS; a debit to such an account is TDS deposited. The
' deductee is the voucher's party (an account of a bill-by-bill group), the amount paid the voucher's other debits and
' the section that of the TDS category (V45, a master of type 201 whose T1 is the section) of an expense account in it.
' TCS collected is a sale's bill sundry of TCS nature (Tran2 trantype 2: V3 the TCS, V6 the amount it is worked on, V7
' its rate; a sales return's taken off), the collectee the voucher's party (Tran1 v1). The VAT return's tax payable
' is its output tax less its input tax.
Partial Class frmReportLst
    ' The row of tax payable under the VAT return's outward (output) and inward (input) totals: output less input.
    Private Sub VATPayable()
        Dim Tot As Func(Of String, ListViewItem) = Function(T) MastList.Items.Cast(Of ListViewItem).Last(Function(x) x.Text = "Total " & T & " Supplies")
        MastList.Items.Add(New ListViewItem(New String() {"Tax Payable (Output less Input)", ""}.Concat(Enumerable.Range(2, 4).Select(Function(i) Format(Val(Tot("Outward").SubItems(i).Text) - Val(Tot("Inward").SubItems(i).Text), "0.00"))).ToArray()))
    End Sub

    ' The period's vouchers with a line on a tax account of TaxTypes (cess on CessTypes), each as {section, party code,
    ' date, vch no., amount paid, rate, tax, cess, tag}; the tax is what they credit to those accounts (less: deposited).
    Private Function TaxLedgerRows(ByVal TaxTypes As String, ByVal CessTypes As String, ByVal SDate As Date, ByVal EDate As Date) As List(Of Object())
        Dim Duties As String = getAccGrp("Duties & Taxes") & "-1", Types As String = TaxTypes & "," & CessTypes
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.Vchno, T.mastercode1, T.Amount, M.parentgrp, (Select T1 From Master1 Where code = M.V45 And mastertype = " & GlobalConstant.ConstMasterTDSTCS & ") as Sec, iif(M.parentgrp In (" & Duties & "), iif(M.V25 In (" & TaxTypes & "), 1, iif(M.V25 In (" & CessTypes & "), 2, 0)), 0) as Kind From Tran2 T Inner Join Master1 M On M.code = T.mastercode1 Where T.trantype = 0 And T.dated >= ? And T.dated <= ?" & NotCancelled & " And T.vchcode In (Select X.vchcode From Tran2 X Inner Join Master1 A On A.code = X.mastercode1 Where X.trantype = 0 And A.V25 In (" & Types & ") And A.parentgrp In (" & Duties & ")) Order By T.dated, T.vchcode, T.SrNo", 1, SDate, EDate)
        Dim Rows As New List(Of Object()), R As Object() = Nothing, Code As Long
        Do While Not rs.EOF
            If R Is Nothing OrElse Code <> CLng(rs.Fields("vchcode").Value) Then
                Code = CLng(rs.Fields("vchcode").Value)
                R = {"", 0L, CDate(rs.Fields("dated").Value), Trim(rs.Fields("Vchno").Value & ""), 0.0, 0.0, 0.0, 0.0, VchTag(rs)}
                Rows.Add(R)
            End If
            Dim Amt As Double = Val(rs.Fields("Amount").Value & ""), Kind As Integer = Val(rs.Fields("Kind").Value & "")
            If Kind > 0 Then
                R(5 + Kind) -= Amt
            Else
                If Amt > 0 Then R(4) += Amt
                If CLng(R(1)) = 0 AndAlso GlobalConstant.C_MS.getBillByBillAccountGrp(rs.Fields("parentgrp").Value) Then R(1) = CLng(rs.Fields("mastercode1").Value)
                If CStr(R(0)) = "" Then R(0) = rs.Fields("Sec").Value & ""
            End If
            rs.MoveNext()
        Loop
        For Each R In Rows
            If CDbl(R(4)) <> 0 Then R(5) = Math.Round(CDbl(R(6)) * 100 / CDbl(R(4)), 2)
        Next
        Return Rows
    End Function

    ' The period's TDS deductions and deposits (TDS and TDS Non Salary accounts, their cess on the two TDS cess accounts).
    Private Function TDSRows(ByVal SDate As Date, ByVal EDate As Date) As List(Of Object())
        Return TaxLedgerRows(TaxType_TDS & "," & TaxType_TDS_Non_Salary, TaxType_Edu_Cess_on_TDS & "," & TaxType_SHE_Cess_on_TDS, SDate, EDate)
    End Function

    ' The period's TCS bill sundries of sales (less sales returns), in the rows of TaxLedgerRows.
    Private Function TCSRows(ByVal SDate As Date, ByVal EDate As Date) As List(Of Object())
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, V.seriescode, T.dated, T.Vchno, V.v1, T.V3, T.V6, T.V7 From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 2 And T.vchtype In (9,3) And T.mastercode1 In (Select code From Master1 Where mastertype = 9 And V9 = ?) And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By T.dated, T.vchcode, T.SrNo", 1, GlobalConstant.BSNature_TCS, SDate, EDate)
        Dim Rows As New List(Of Object())
        Do While Not rs.EOF
            Dim Sg As Integer = If(Val(rs.Fields("vchtype").Value & "") = 3, -1, 1)
            Rows.Add({"", CLng(Val(rs.Fields("v1").Value & "")), CDate(rs.Fields("dated").Value), Trim(rs.Fields("Vchno").Value & ""), Sg * Math.Abs(Val(rs.Fields("V6").Value & "")), Val(rs.Fields("V7").Value & ""), Sg * Math.Abs(Val(rs.Fields("V3").Value & "")), 0.0, VchTag(rs)})
            ' A TCS fed as an amount keeps no rate: it is the TCS's share of the amount it is worked on.
            If Val(rs.Fields("V7").Value & "") = 0 AndAlso Val(rs.Fields("V6").Value & "") <> 0 Then Rows.Last()(5) = Math.Round(Val(rs.Fields("V3").Value & "") * 100 / Val(rs.Fields("V6").Value & ""), 2)
            rs.MoveNext()
        Loop
        Return Rows
    End Function

    ' Form 26Q / 27EQ and their annexures and detail lists: each deduction (TDS) or collection (TCS) of the period with
    ' the party's PAN (Master1 T12); By "D" in date order, "P" under each party with its total, "S" under each section
    ' with its total. Only deductions and collections (a positive tax) are listed.
    Private Sub TaxEntries(ByVal Title As String, ByVal TDS As Boolean, ByVal By As String)
        If TDS Then RepColumns(Title, "Section / Deductee", "PAN", "Date", "Vch No.", "Amount Paid", "TDS Rate", "TDS", "Cess") Else RepColumns(Title, "Collectee", "PAN", "Date", "Vch No.", "Amount", "TCS Rate", "TCS")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Rows As List(Of Object()) = If(TDS, TDSRows(SDate, EDate).Where(Function(x) CDbl(x(6)) > 0).ToList(), TCSRows(SDate, EDate))
        Dim Line As Func(Of String, Object(), ListViewItem) = Function(Head, R) New ListViewItem(New String() {Head, GlobalConstant.C_MS.CheckAccITPAN(R(1)), Format(R(2), "dd-MM-yyyy"), CStr(R(3)), Format(R(4), "0.00"), Format(R(5), "0.00"), Format(R(6), "0.00"), Format(R(7), "0.00")}.Take(If(TDS, 8, 7)).ToArray()) With {.Tag = R(8)}
        Dim Total As Func(Of String, IEnumerable(Of Object()), ListViewItem) = Function(Head, G) New ListViewItem(New String() {Head, "", "", "", Format(G.Sum(Function(x) CDbl(x(4))), "0.00"), "", Format(G.Sum(Function(x) CDbl(x(6))), "0.00"), Format(G.Sum(Function(x) CDbl(x(7))), "0.00")}.Take(If(TDS, 8, 7)).ToArray())
        If By = "D" Then
            For Each R In Rows : MastList.Items.Add(Line(If(CStr(R(0)) = "", "", R(0) & " / ") & GlobalConstant.C_MS.MasterCode2Name(R(1)), R)) : Next
        Else
            For Each G In Rows.GroupBy(Function(x) If(By = "S", CStr(x(0)), GlobalConstant.C_MS.MasterCode2Name(x(1)))).OrderBy(Function(x) x.Key)
                MastList.Items.Add(New ListViewItem(If(G.Key = "", "(No Section)", G.Key)))
                For Each R In G : MastList.Items.Add(Line("   " & If(By = "S", GlobalConstant.C_MS.MasterCode2Name(R(1)), If(TDS, CStr(R(0)), "")), R)) : Next
                MastList.Items.Add(Total("   Total " & G.Key, G))
            Next
        End If
        MastList.Items.Add(Total("Total", Rows))
    End Sub

    ' TDS audit report: each section's amount paid and TDS deducted in the period, and the TDS deposited (debited to the
    ' TDS accounts), under the section of the voucher that deposits it.
    Private Sub TDSAudit()
        RepColumns("Audit Report", "Section", "Amount Paid", "TDS Deducted", "TDS Deposited")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Rows As List(Of Object()) = TDSRows(SDate, EDate)
        Dim Ded As Func(Of IEnumerable(Of Object()), Double) = Function(G) G.Where(Function(x) CDbl(x(6)) > 0).Sum(Function(x) CDbl(x(6)))
        Dim Paid As Func(Of IEnumerable(Of Object()), Double) = Function(G) G.Where(Function(x) CDbl(x(6)) > 0).Sum(Function(x) CDbl(x(4)))
        Dim Dep As Func(Of IEnumerable(Of Object()), Double) = Function(G) -G.Where(Function(x) CDbl(x(6)) < 0).Sum(Function(x) CDbl(x(6)))
        For Each G In Rows.GroupBy(Function(x) CStr(x(0))).OrderBy(Function(x) x.Key)
            MastList.Items.Add(New ListViewItem({If(G.Key = "", "(No Section)", G.Key), Format(Paid(G), "0.00"), Format(Ded(G), "0.00"), Format(Dep(G), "0.00")}))
        Next
        MastList.Items.Add(New ListViewItem({"Total", Format(Paid(Rows), "0.00"), Format(Ded(Rows), "0.00"), Format(Dep(Rows), "0.00")}))
    End Sub

    ' Receipts eligible for TCS: the period's receipt lines crediting a party the account master marks TCS applicable (B10).
    Private Sub TCSReceipts()
        RepColumns("Reciepts Eligible For TCS", "Party", "Date", "Vch No.", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.Vchno, T.Amount, (Select name From Master1 Where code = T.mastercode1) as Party From Tran2 T Where T.trantype = 0 And T.vchtype = 14 And T.Amount < 0 And T.mastercode1 In (Select code From Master1 Where mastertype = 2 And B10 <> 0) And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By 7, T.dated, T.vchcode", 1, SDate, EDate)
        Dim Tot As Double
        Do While Not rs.EOF
            Tot -= Val(rs.Fields("Amount").Value & "")
            MastList.Items.Add(New ListViewItem({rs.Fields("Party").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("Vchno").Value & ""), Format(-Val(rs.Fields("Amount").Value & ""), "0.00")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", Format(Tot, "0.00")}))
    End Sub

    ' Each party's TCS as the accounts hold it (credited to TCS accounts in its vouchers) against the TCS its sales collected.
    Private Sub TCSReconcile()
        RepColumns("Reconcile Accounts And TCS", "Party", "TCS in Accounts", "TCS Collected", "Difference")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Sums As New SortedDictionary(Of String, Double())
        Dim Parts As List(Of Object())() = {TaxLedgerRows(CStr(TaxType_TCS), "-1", SDate, EDate), TCSRows(SDate, EDate)}
        For P As Integer = 0 To 1
            For Each R In Parts(P)
                Dim K As String = GlobalConstant.C_MS.MasterCode2Name(R(1))
                If Not Sums.ContainsKey(K) Then Sums(K) = New Double(1) {}
                Sums(K)(P) += CDbl(R(6))
            Next
        Next
        For Each K In Sums
            MastList.Items.Add(New ListViewItem({K.Key, Format(K.Value(0), "0.00"), Format(K.Value(1), "0.00"), Format(K.Value(0) - K.Value(1), "0.00")}))
        Next
        Dim A As Double = Sums.Values.Sum(Function(x) x(0)), C As Double = Sums.Values.Sum(Function(x) x(1))
        MastList.Items.Add(New ListViewItem({"Total", Format(A, "0.00"), Format(C, "0.00"), Format(A - C, "0.00")}))
    End Sub
End Class
