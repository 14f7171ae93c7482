' frmReportLst's accounting, TDS, TCS, VAT and GST reports: True where NewMasterType is one of them. The accounting
' ones here read the account lines (Tran2 trantype 0), the bill references (MasterOpening) and the account masters; the
' GST and VAT ones, in frmReportLst.Accounts2, read GSTSummary; the cost centre ones, in frmReportLst.CostCentre, read
' TranCostCenter; the settlement ones, in frmReportLst.Settlement, read Settlement. Reports whose data no form of the
' program saves (interest rates) show their columns with no rows.
Partial Class frmReportLst
    Private Function LoadAccountReport() As Boolean
        Select Case NewMasterType
            Case "DayBookprofeshional" : LoadDayBook()
            Case "Transcationsummaryacc" : AccVchTypeSummary()
            Case "BankAllEntries" : AccBankEntries()
            Case "ReconciliationStatement" : AccBankReco()
            Case "SalemanBillWise" : AccCommission("Bill Wise Commission Statement", "B")
            Case "SalemanVoucherWise" : AccCommission("Salesman Wise Commission", "S")
            Case "salesmanitemwisedetails" : AccCommission("Item Wise Commission", "I")
            Case "BillReferenceDetails" : AccBillRefs("Bill Reference Details", True)
            Case "BillWiseStatement" : AccBillRefs("Bill Wise Statement", False)
            Case "BillsSummary" : LoadBillOutstanding("Bill Summary", "Sundry Debtors", 1, 1)
            Case "PaymentFollowup" : LoadBillOutstanding("Payment Followup", "Sundry Debtors", 1, 0)
            Case "OnAccountEntries" : AccOnAccount()
            Case "PartyWiseCreditLimit" : AccCreditLimit()
            Case "DepreciationReport" : AccDepreciation("Depreciation Chart", False)
            Case "DepreciationReportCompAct" : AccDepreciation("Depreciation Chart as per Company Act", True)
            Case "PDCReport" : AccPendingPDC()
            Case "MutliCurrencyLedger" : AccMultiCurrencyLedger()
            Case "SattelmentDetails" : AccSettlementDetails()
            Case "SattelmentSummary" : AccSettlementSummary()
            Case "PTfile" : AccNoData("PT File", "Account", "Amount")
            Case "costcentreledger" : AccCostCentreLedger()
            Case "costcentretrialalpha" : AccCostCentre("CC Trial Balance (Normal)", "Cost Centre", "T.MasterCode2", "")
            Case "costcentretrialdet" : AccCostCentre("CC Trial Balance (Detailed)", "Cost Centre", "T.MasterCode2", "", True)
            Case "costcentreaccsumry" : AccCostCentre("CC - Account Summary", "Cost Centre / Account", "T.MasterCode2", "T.MasterCode1")
            Case "costcentrevchsumry" : AccCostCentre("CC - Voucher Type Summary", "Cost Centre / Vch Type", "T.MasterCode2", "V.vchtype")
            Case "costcentreacc" : AccCostCentre("Account - CC Summary", "Account / Cost Centre", "T.MasterCode1", "T.MasterCode2")
            Case "costcentrevch" : AccCostCentre("Voucher Type - CC Summary", "Vch Type / Cost Centre", "V.vchtype", "T.MasterCode2")
            Case "InterestLedger" : AccNoData("Interest Ledger", "Particulars", "Date", "Amount", "Balance", "Days", "Rate", "Interest")
            Case "InterestSummary" : AccNoData("Interest Summary", "Account", "Interest Dr", "Interest Cr")
            Case "Form26Q" : TaxEntries("Form 26Q", True, "S")
            Case "Form26QAnnexure" : TaxEntries("Form 26Q Annexure", True, "P")
            Case "TDSDeductionNS" : TaxEntries("TDS Deduction Details (Non-Salary)", True, "D")
            Case "AuditReport" : TDSAudit()
            Case "Form27EQ" : TaxEntries("Form 27EQ", False, "D")
            Case "Form27EQAnnexure" : TaxEntries("Form 27EQ Annexure", False, "P")
            Case "TCSCollectionDetails" : TaxEntries("TCS Collection Details", False, "P")
            Case "RecieptsEligibleForTCS" : TCSReceipts()
            Case "ReconcileAccountsAndTCS" : TCSReconcile()
            Case Else : Return LoadGSTReport()
        End Select
        Return True
    End Function

    ' A report whose data no form of the program saves: its columns and period, with no rows.
    Private Sub AccNoData(ByVal Title As String, ByVal ParamArray Cols() As String)
        RepColumns(Title, Cols)
        Dim SDate, EDate As Date
        If ReportFilters IsNot Nothing AndAlso ReportFilters.Count >= 2 Then RepPeriod(SDate, EDate, ReportFilters.Count - 2)
    End Sub

    ' Transaction summary: the number of vouchers of each type in the period and their debits and credits.
    Private Sub AccVchTypeSummary()
        RepColumns("Transaction Summary", "Voucher Type", "Vouchers", "Debit", "Credit")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select V.vchtype, count(distinct T.vchcode) as N, sum(iif(T.Amount > 0, T.Amount, 0)) as Dr, sum(iif(T.Amount < 0, -T.Amount, 0)) as Cr From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 0 And T.dated >= ? And T.dated <= ?" & NotCancelled & " Group By V.vchtype Order By V.vchtype", 1, SDate, EDate)
        Dim N As Long, TDr, TCr As Double
        Do While Not rs.EOF
            N += Val(rs.Fields("N").Value & "") : TDr += Val(rs.Fields("Dr").Value & "") : TCr += Val(rs.Fields("Cr").Value & "")
            MastList.Items.Add(New ListViewItem({VchName(Val(rs.Fields("vchtype").Value & "")), rs.Fields("N").Value & "", Format(Val(rs.Fields("Dr").Value & ""), "0.00"), Format(Val(rs.Fields("Cr").Value & ""), "0.00")}))
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", CStr(N), Format(TDr, "0.00"), Format(TCr, "0.00")}))
    End Sub

    ' The bank accounts (under Bank Accounts or Bank O/D Account) as an "in (...)" list.
    Private Shared Function AccBankList() As String
        Return getAccGrp("Bank Accounts") & getAccGrp("Bank O/D Account") & "-1"
    End Function

    ' Bank entry list: each line of the period on a bank account with its instrument and the date the bank cleared it
    ' (BankRCOpn, which Alt+C on the line feeds through frmClearDate), if any.
    Private Sub AccBankEntries()
        RepColumns("Bank Entry List", "Bank", "Date", "Vch Type", "Vch No.", "Particulars", "Inst. No.", "Debit", "Credit", "Clear Date")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Footer1.Text = "Alt+C : Feed Clearing Date"
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.SrNo, T.mastercode1, T.dated, V.vchtype, V.seriescode, V.VchNo, T.t2, T.Amount, (Select name From Master1 Where code = T.mastercode1) as Bank, (Select name From Master1 Where code = (Select top 1 O.mastercode1 From Tran2 O Where O.vchcode = T.vchcode And O.trantype = 0 And O.Amount * T.Amount < 0 Order By O.SrNo)) as Acc, (Select max(ClearDate) From BankRCOpn Where Vchcode = T.vchcode And SrNo = T.SrNo) as Cl From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 0 And T.dated >= ? And T.dated <= ? And T.mastercode1 In (Select code From Master1 Where mastertype = 2 And parentgrp In (" & AccBankList() & "))" & NotCancelled & " Order By 8, T.dated, T.vchcode", 1, SDate, EDate)
        Dim TDr, TCr As Double
        Do While Not rs.EOF
            Dim Amt As Double = Val(rs.Fields("Amount").Value & ""), A() As String = DrCr(Amt)
            If Amt > 0 Then TDr += Amt Else TCr -= Amt
            MastList.Items.Add(New ListViewItem({rs.Fields("Bank").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), rs.Fields("Acc").Value & "", rs.Fields("t2").Value & "", A(0), A(1), If(IsDate(rs.Fields("Cl").Value), Format(rs.Fields("Cl").Value, "dd-MM-yyyy"), "")}) With {.Tag = CType(VchTag(rs), Long()).Concat({CLng(rs.Fields("mastercode1").Value), CLng(rs.Fields("SrNo").Value)}).ToArray()})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", "", "", Format(TDr, "0.00"), Format(TCr, "0.00"), ""}))
    End Sub

    ' Alt+C on a line of the bank entry list (its Tag: the voucher, then the bank and the line's SrNo) opens the
    ' program's Feed Clearing Date form for it, and the list is loaded again to show the date kept.
    Private Sub AccBankClear(sender As Object, e As KeyEventArgs) Handles MastList.KeyDown
        If NewMasterType <> "BankAllEntries" OrElse Not e.Alt OrElse e.KeyCode <> Keys.C OrElse MastList.FocusedItem Is Nothing OrElse MastList.FocusedItem.Tag Is Nothing Then Exit Sub
        Dim V As Long() = MastList.FocusedItem.Tag
        Using F As New frmClearDate With {.tmpvchcode = V(0), .tmpmastercode = V(3), .tmpsrno = CInt(V(4)), .tempString = MastList.FocusedItem.SubItems(1).Text}
            ' The form is opened by Alt+C, not by an Enter its first box should swallow.
            CompInfo.EnterKey_NotValid = False
            F.ShowDialog(Me)
        End Using
        frmReportLst_Load(Me, EventArgs.Empty)
    End Sub

    ' Reconciliation statement of each bank account as on the To date: the balance as per books, the deposits and the
    ' payments the bank has not cleared by then (no BankRCOpn clear date of the line up to it), and the balance as per bank.
    Private Sub AccBankReco()
        RepColumns("Reconciliation Statement", "Bank", "Balance as per Books", "Deposits not Cleared", "Payments not Cleared", "Balance as per Bank")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        Dim Uncl As String = "(Select sum(T.Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0 And T.dated <= ?" & NotCancelled & " And T.vchcode Not In (Select Vchcode From BankRCOpn Where SrNo = T.SrNo And ClearDate <= ?)"
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.name, M.V1, M.V6, (Select sum(T.Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0 And T.dated <= ?" & NotCancelled & ") as Amt, " & Uncl & " And T.Amount > 0) as Dep, " & Uncl & " And T.Amount < 0) as Pay From Master1 M Where M.mastertype = 2 And M.parentgrp In (" & AccBankList() & ") Order By M.name", 1, EDate, EDate, EDate, EDate, EDate)
        Do While Not rs.EOF
            Dim Bal As Double = Val(rs.Fields("V1").Value & "") * If(Val(rs.Fields("V6").Value & "") = 2, -1, 1) + Val(rs.Fields("Amt").Value & "")
            Dim Dep As Double = Val(rs.Fields("Dep").Value & ""), Pay As Double = -Val(rs.Fields("Pay").Value & "")
            MastList.Items.Add(New ListViewItem({rs.Fields("name").Value & "", BalText(Bal), Format(Dep, "0.00"), Format(Pay, "0.00"), BalText(Bal - Dep + Pay)}))
            rs.MoveNext()
        Loop
    End Sub

    ' Salesman commission of the period's sales (less sales returns) from the item lines' three salesman slots (salesman
    ' V84-V86, rate V90-V92, commission V93-V95): By "B" each bill with its salesman, "S" each salesman's total, "I" each
    ' salesman's items.
    Private Sub AccCommission(ByVal Title As String, ByVal By As String)
        Select Case By
            Case "B" : RepColumns(Title, "Salesman", "Party", "Date", "Vch No.", "Bill Amount", "Commission")
            Case "S" : RepColumns(Title, "Salesman", "Sales", "Commission")
            Case Else : RepColumns(Title, "Salesman / Item", "Quantity", "Sales", "Commission")
        End Select
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Rows As New List(Of Object())
        For Slot As Integer = 0 To 2
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, V.vchtype, V.seriescode, T.dated, V.VchNo, V.v1 as Party, T.mastercode1, T.v1 as Q, T.v3 as Amt, T.v" & (84 + Slot) & " as S, T.v" & (93 + Slot) & " as C From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 1 And V.vchtype In (9,3) And T.v" & (84 + Slot) & " > 0 And T.dated >= ? And T.dated <= ?" & NotCancelled, 1, SDate, EDate)
            Do While Not rs.EOF
                Dim Sg As Integer = If(Val(rs.Fields("vchtype").Value & "") = 3, -1, 1)
                Rows.Add({GlobalConstant.C_MS.MasterCode2Name(rs.Fields("S").Value), CDate(rs.Fields("dated").Value), rs.Fields("Party").Value, Trim(rs.Fields("VchNo").Value & ""), GlobalConstant.C_MS.MasterCode2Name(rs.Fields("mastercode1").Value), Val(rs.Fields("Q").Value & "") * Sg, Math.Abs(Val(rs.Fields("Amt").Value & "")) * Sg, Math.Abs(Val(rs.Fields("C").Value & "")) * Sg, VchTag(rs)})
                rs.MoveNext()
            Loop
        Next
        ' Lines of a key (bill, salesman or salesman and item) summed in the order of that key.
        Dim Key As Func(Of Object(), String) = Function(R) If(By = "B", R(0) & vbTab & Format(R(1), "yyyyMMdd") & vbTab & R(3), If(By = "S", CStr(R(0)), R(0) & vbTab & R(4)))
        Dim TAmt, TCom As Double
        For Each G In Rows.GroupBy(Key).OrderBy(Function(x) x.Key)
            Dim R As Object() = G.First(), Q As Double = G.Sum(Function(x) CDbl(x(5))), Amt As Double = G.Sum(Function(x) CDbl(x(6))), Com As Double = G.Sum(Function(x) CDbl(x(7)))
            TAmt += Amt : TCom += Com
            Select Case By
                Case "B" : MastList.Items.Add(New ListViewItem({CStr(R(0)), GlobalConstant.C_MS.MasterCode2Name(R(2)), Format(R(1), "dd-MM-yyyy"), CStr(R(3)), Format(Amt, "0.00"), Format(Com, "0.00")}) With {.Tag = R(8)})
                Case "S" : MastList.Items.Add(New ListViewItem({CStr(R(0)), Format(Amt, "0.00"), Format(Com, "0.00")}))
                Case Else : MastList.Items.Add(New ListViewItem({R(0) & " / " & R(4), Format(Q, "0.00"), Format(Amt, "0.00"), Format(Com, "0.00")}))
            End Select
        Next
        MastList.Items.Add(New ListViewItem(If(By = "B", {"Total", "", "", "", Format(TAmt, "0.00"), Format(TCom, "0.00")}, If(By = "S", {"Total", Format(TAmt, "0.00"), Format(TCom, "0.00")}, {"Total", "", Format(TAmt, "0.00"), Format(TCom, "0.00")}))))
    End Sub

    ' The bill references of the parties up to the To date (MasterOpening, Dr positive): each bill (New Ref. / Advance)
    ' with its amount, what was adjusted against it and what is pending; Details lists each adjusting row under its bill.
    Private Sub AccBillRefs(ByVal Title As String, ByVal Details As Boolean)
        RepColumns(Title, "Party / Ref. No.", "Date", "Vch Type", "Vch No.", "Bill Amount", "Adjusted", "Pending")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select (Select name From Master1 Where code = T.MasterCode) as Party, T.refno, T.method, T.Dated, T.Amount, T.vchcode, V.vchtype, V.seriescode, V.VchNo From MasterOpening T Left Join Tran1 V On V.vchcode = T.vchcode Where (T.Dated Is Null Or T.Dated <= ?) And T.refno <> ''" & NotCancelled & " Order By 1, T.refno, iif(T.method In ('New Ref.', 'Advance'), 0, 1), T.Dated", 1, EDate)
        Dim Rows As New List(Of Object())
        Do While Not rs.EOF
            Rows.Add({rs.Fields("Party").Value & "", Trim(rs.Fields("refno").Value & ""), rs.Fields("method").Value & "", rs.Fields("Dated").Value, Val(rs.Fields("Amount").Value & ""), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), If(IsDBNull(rs.Fields("vchtype").Value), Nothing, VchTag(rs))})
            rs.MoveNext()
        Loop
        Dim Party As String = Nothing, TBill, TAdj As Double
        For Each G In Rows.GroupBy(Function(x) x(0) & vbTab & x(1))
            Dim Bill As Object() = G.FirstOrDefault(Function(x) x(2) = "New Ref." OrElse x(2) = "Advance"), First As Object() = If(Bill, G.First())
            Dim BillAmt As Double = If(Bill Is Nothing, 0, CDbl(Bill(4))), Pen As Double = G.Sum(Function(x) CDbl(x(4)))
            If CStr(First(0)) <> Party Then Party = CStr(First(0)) : MastList.Items.Add(New ListViewItem({Party, "", "", "", "", "", ""}))
            TBill += BillAmt : TAdj += BillAmt - Pen
            MastList.Items.Add(New ListViewItem({"   " & CStr(First(1)), If(IsDate(First(3)), Format(First(3), "dd-MM-yyyy"), ""), CStr(First(5)), CStr(First(6)), BalText(BillAmt), BalText(BillAmt - Pen), BalText(Pen)}) With {.Tag = First(7)})
            If Details Then
                For Each R In G.Where(Function(x) x IsNot Bill)
                    MastList.Items.Add(New ListViewItem({"      " & CStr(R(2)), If(IsDate(R(3)), Format(R(3), "dd-MM-yyyy"), ""), CStr(R(5)), CStr(R(6)), "", BalText(-CDbl(R(4))), ""}) With {.Tag = R(7)})
                Next
            End If
        Next
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", BalText(TBill), BalText(TAdj), BalText(TBill - TAdj)}))
    End Sub

    ' On account entries: the period's lines on debtor and creditor accounts not allotted to bill references, that is the
    ' line's amount less its voucher's MasterOpening rows for the account.
    Private Sub AccOnAccount()
        RepColumns("On Account Entries", "Party", "Date", "Vch Type", "Vch No.", "Debit", "Credit")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.dated, V.vchtype, V.seriescode, V.VchNo, (Select name From Master1 Where code = T.mastercode1) as Party, sum(T.Amount) as Amt, (Select sum(R.Amount) From MasterOpening R Where R.vchcode = T.vchcode And R.MasterCode = T.mastercode1) as Ref From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 0 And T.dated >= ? And T.dated <= ? And T.mastercode1 In (Select code From Master1 Where mastertype = 2 And parentgrp In (" & getAccGrp("Sundry Debtors") & getAccGrp("Sundry Creditors") & "-1))" & NotCancelled & " Group By T.vchcode, T.dated, V.vchtype, V.seriescode, V.VchNo, T.mastercode1 Order By 6, T.dated", 1, SDate, EDate)
        Dim TDr, TCr As Double
        Do While Not rs.EOF
            Dim Amt As Double = Math.Round(Val(rs.Fields("Amt").Value & "") - Val(rs.Fields("Ref").Value & ""), 2), A() As String = DrCr(Amt)
            If Amt <> 0 Then
                If Amt > 0 Then TDr += Amt Else TCr -= Amt
                MastList.Items.Add(New ListViewItem({rs.Fields("Party").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), A(0), A(1)}) With {.Tag = VchTag(rs)})
            End If
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(TDr, "0.00"), Format(TCr, "0.00")}))
    End Sub

    ' Pending PDC: the post-dated vouchers (Tran1 v16 = 1) whose cheque date (StkUpdateDated) falls in the period, by that
    ' date: the voucher's party (its first line not on a bank account), its date, the bank line's cheque number and the amount.
    Private Sub AccPendingPDC()
        RepColumns("Pending PDC", "Account", "Date", "Vch Type", "Vch No.", "Cheque No.", "PDC Date", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Bank As String = " And O.mastercode1 In (Select code From Master1 Where mastertype = 2 And parentgrp In (" & AccBankList() & "))"
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.VchNo, T.StkUpdateDated, T.amount, (Select name From Master1 Where code = (Select top 1 O.mastercode1 From Tran2 O Where O.vchcode = T.vchcode And O.trantype = 0 And Not (1 = 1" & Bank & ") Order By O.SrNo)) as Acc, (Select max(O.t2) From Tran2 O Where O.vchcode = T.vchcode And O.trantype = 0" & Bank & ") as Chq From Tran1 T Where T.v16 = 1 And T.StkUpdateDated >= ? And T.StkUpdateDated <= ?" & NotCancelled & " Order By T.StkUpdateDated, T.vchcode", 1, SDate, EDate)
        Dim Tot As Double
        Do While Not rs.EOF
            Tot += Val(rs.Fields("amount").Value & "")
            MastList.Items.Add(New ListViewItem({rs.Fields("Acc").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), rs.Fields("Chq").Value & "", Format(rs.Fields("StkUpdateDated").Value, "dd-MM-yyyy"), Format(Val(rs.Fields("amount").Value & ""), "0.00")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", "", "", Format(Tot, "0.00")}))
    End Sub

    ' Party wise credit limit: each debtor with a credit limit (Master1 V24), its balance on the To date and the excess.
    Private Sub AccCreditLimit()
        RepColumns("Party Wise Credit Limit Reporting", "Party", "Credit Limit", "Balance", "Excess")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.name, M.V1, M.V6, M.V24, (Select sum(Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0 And T.dated <= ?" & NotCancelled & ") as Amt From Master1 M Where M.mastertype = 2 And M.V24 > 0 And M.parentgrp In (" & getAccGrp("Sundry Debtors") & "-1) Order By M.name", 1, EDate)
        Do While Not rs.EOF
            Dim Bal As Double = Val(rs.Fields("V1").Value & "") * If(Val(rs.Fields("V6").Value & "") = 2, -1, 1) + Val(rs.Fields("Amt").Value & ""), Lmt As Double = Val(rs.Fields("V24").Value & "")
            MastList.Items.Add(New ListViewItem({rs.Fields("name").Value & "", Format(Lmt, "0.00"), BalText(Bal), If(Bal > Lmt, Format(Bal - Lmt, "0.00"), "")}))
            rs.MoveNext()
        Loop
    End Sub

    ' Depreciation chart of the accounts under Fixed Assets: the opening, the additions up to the half year (at the
    ' annual rate, Master1 V26) and after it (at the half year rate, V27), the sales, the depreciation and the closing;
    ' CompAct opens from the asset's opening balance as per Company Act (V28) instead of its books opening (V1, V6).
    Private Sub AccDepreciation(ByVal Title As String, ByVal CompAct As Boolean)
        RepColumns(Title, "Asset", "Rate %", "Opening", "Additions (First Half)", "Additions (Second Half)", "Deductions", "Depreciation", "Closing")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Half As Date = SDate.AddMonths(6)
        Dim Sub1 As String = "(Select sum(Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0" & NotCancelled
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.name, M.V1, M.V6, M.V26, M.V27, M.V28, " & Sub1 & " And T.dated < ?) as Bef, " & Sub1 & " And T.Amount > 0 And T.dated >= ? And T.dated < ?) as Add1, " & Sub1 & " And T.Amount > 0 And T.dated >= ? And T.dated <= ?) as Add2, " & Sub1 & " And T.Amount < 0 And T.dated >= ? And T.dated <= ?) as Ded From Master1 M Where M.mastertype = 2 And M.parentgrp In (" & getAccGrp("Fixed Assets") & "-1) Order By M.name", 1, SDate, SDate, Half, Half, EDate, SDate, EDate)
        Dim T(5) As Double
        Do While Not rs.EOF
            Dim V As Double() = {If(CompAct, Val(rs.Fields("V28").Value & ""), Val(rs.Fields("V1").Value & "") * If(Val(rs.Fields("V6").Value & "") = 2, -1, 1)) + Val(rs.Fields("Bef").Value & ""), Val(rs.Fields("Add1").Value & ""), Val(rs.Fields("Add2").Value & ""), -Val(rs.Fields("Ded").Value & ""), 0, 0}
            Dim Rate As Double = Val(rs.Fields("V26").Value & ""), HRate As Double = Val(rs.Fields("V27").Value & "")
            If HRate = 0 Then HRate = Rate / 2
            V(4) = Math.Round((V(0) + V(1) - V(3)) * Rate / 100 + V(2) * HRate / 100, 2)
            V(5) = V(0) + V(1) + V(2) - V(3) - V(4)
            If Math.Round(Math.Abs(V(0)) + V(1) + V(2) + V(3), 2) <> 0 Then
                For i As Integer = 0 To 5 : T(i) += V(i) : Next
                MastList.Items.Add(New ListViewItem(New String() {rs.Fields("name").Value & "", Format(Rate, "0.00")}.Concat(V.Select(Function(x) Format(x, "0.00"))).ToArray()))
            End If
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem(New String() {"Total", ""}.Concat(T.Select(Function(x) Format(x, "0.00"))).ToArray()))
    End Sub
End Class
