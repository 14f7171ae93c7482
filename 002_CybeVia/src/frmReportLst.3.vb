' The account reports frmRepFilter opens here: the trial balance (BalancesOnly: each account's balance up to the To
' date; ClosingTrialGrpBalance: the same summed by the account's group) and the account ledger (Rep5026); the rest in frmReportLst.4 and .5. Opening balances are Master1.V1 with V6 1 Dr / 2 Cr; postings are Tran2 rows
' with trantype 0 (Amount: debit +, credit -), cancelled vouchers left out.
Partial Class frmReportLst
    ''' <summary>
    ''' Each report key maps to one loader with its own parameters. Several keys share a loader and
    ''' differ only in those arguments, for example the registers, which pass the vchtype they list.
    ''' </summary>
    Private Sub frmReportLst_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Select Case NewMasterType
            Case "BalancesOnly" : LoadTrialBalance(False)
            Case "ClosingTrialGrpBalance" : LoadTrialBalance(True)
            Case "Rep5026" : LoadAccLedger()
            Case "OnenterGrpTradingProfitLossbal" : LoadFinalAccGroup()
            Case "DayBook" : LoadDayBook()
            Case "ClosingTrialAlphabetical" : LoadTrialDetailed(False)
            Case "ClosingTrialDetailed" : LoadTrialDetailed(True)
            Case "AmountReceivables" : LoadAmountOutstanding("Amount Receivable Summary", "Sundry Debtors", 1)
            Case "AmountPayable" : LoadAmountOutstanding("Amount Payable Summary", "Sundry Creditors", -1)
            Case "ClosingStockAlphabeticalBalancesOnly" : LoadStockStatus(False)
            Case "ClosingStockAlphabeticalDetailed" : LoadStockStatus(True)
            Case "StockLedgerItemWise" : LoadItemLedger()
            Case "GSTSummary" : LoadGSTSummary()
            Case "GSTR1" : LoadGSTR1()
            Case "GSTR3B" : LoadGSTR3B()
            Case "InventoryDayBook" : LoadInventoryDayBook()
            Case "SalesRegister" : LoadRegister(9)
            Case "PurchaseRegister" : LoadRegister(2)
            Case "SalesReturnRegister" : LoadRegister(3)
            Case "PurchaseReturnRegister" : LoadRegister(10)
            Case "PaymentRegister" : LoadRegister(19)
            Case "ReceiptRegister" : LoadRegister(14)
            Case "JournalRegister" : LoadRegister(16)
            Case "ContraRegister" : LoadRegister(15)
            Case "DebitNoteRegister" : LoadRegister(17)
            Case "CreditNoteRegister" : LoadRegister(18)
            Case "Consolidatesummary" : LoadTrialDetailed(False)
            Case "ConsolidatesummaryGroup" : LoadTrialDetailed(True)
            Case "DailyBalances" : LoadAccSummary(False, True)
            Case "Dailysummary1" : LoadAccSummary(False, False)
            Case "Monthlysummary" : LoadAccSummary(True, False)
            Case "MonthlysummaryColumnar" : LoadMonthlyColumnar()
            Case "ClosingTrialHierarchicalBalanceOnly" : LoadTrialTree(False)
            Case "ClosingTrialHierarchicalDetailed" : LoadTrialTree(True)
            Case "Cash&BankBook" : LoadCashBankBook()
            Case "ClosingStockGroupWise" : LoadStockGrouped(False, False)
            Case "ClosingStockAlphabeticalColumnar" : LoadStockGrouped(True, False)
            Case "ClosingStockHierarchicalBalancesOnly" : LoadStockGrouped(False, True)
            Case "ClosingStockHierarchicalDetailed" : LoadStockGrouped(True, True)
            Case "ItemBatchNoStk" : LoadParamStock("T")
            Case "ParameterItemBatchNoStk" : LoadParamStock("B")
            Case "ClBalanceOnly" : LoadParamStock("P")
            Case "ItemSerialNoStk" : LoadParamStock("S")
            Case "SaleRegisterGST", "BillWiseSalesGSTReg" : LoadGSTRegister("GST Sales Register", "9,3", -1, "V")
            Case "PurchaseRegisterGST" : LoadGSTRegister("GST Purchase Register", "2,10", 1, "V")
            Case "ItmWiseSalesGSTReg" : LoadGSTRegister("Item Wise GST Sales Register", "9,3", -1, "I")
            Case "HSNWiseSalesGSTReg" : LoadGSTRegister("HSN Wise GST Sales Register", "9,3", -1, "H")
            Case "OutstandingBillsReceivable" : LoadBillOutstanding("Bill Receivable", "Sundry Debtors", 1, 0)
            Case "BillsReceivableSummary" : LoadBillOutstanding("Bill Receivable Summary", "Sundry Debtors", 1, 1)
            Case "AgeingReceivables" : LoadBillOutstanding("Ageing (Receivables)", "Sundry Debtors", 1, 2)
            Case "OutstandingBillsPayable" : LoadBillOutstanding("Bill Payable", "Sundry Creditors", -1, 0)
            Case "BillsPayableSummary" : LoadBillOutstanding("Bill Payable Summary", "Sundry Creditors", -1, 1)
            Case "AgeingPayable" : LoadBillOutstanding("Ageing (Payables)", "Sundry Creditors", -1, 2)
            Case Else
                ' The other lists and report families, each file of frmReportLst answering for the keys it builds.
                If LoadListReport() OrElse LoadAccountReport() OrElse LoadInventoryReport() OrElse LoadAdvanceReport() OrElse LoadAnalysisReport() Then Exit Select
        End Select
    End Sub

    Private Sub frmReportLst_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Alt+E or Ctrl+E exports the report, as in the master lists.
        If (e.Alt Or e.Control) And e.KeyCode = Keys.E Then
            ' The suggested file name is the report title followed by today's date. When frmExport
            ' leaves CompInfo.YesNoClick at 0, nothing is written; otherwise FormatType picks
            ' Excel or CSV.
            frmExport.FilePath = "\" & KpBackScreen1.lblTitle.Text & " " & Format(Now, "dd-MM-yyyy")
            frmExport.ShowDialog()
            frmExport.Dispose()
            If CompInfo.YesNoClick = 0 Then Exit Sub
            If FormatType = "Excel" Then ExportXls() Else If FormatType = "CSV" Then ExportCSVFile()
        End If
    End Sub

    Private Sub Btn_Quit_Click(sender As Object, e As EventArgs) Handles Btn_Quit.Click
        Me.Close()
    End Sub

    Private Sub RepColumns(ByVal Title As String, ByVal ParamArray Cols() As String)
        ' KeyPreview lets this form's KeyDown see Esc and Alt/Ctrl+E before the list does. The
        ' report fills the primary screen's working area.
        KeyPreview = True : Bounds = Screen.PrimaryScreen.WorkingArea
        ' These reports give their totals as the last row, so the column total labels stay hidden.
        For Each c As Control In Controls
            If c.Name.StartsWith("Lbl_Totals") Then c.Visible = False
        Next
        KpBackScreen1.lblTitle.Text = Title
        ' Every header and footer is reset so text from an earlier report on this form does not
        ' remain; the loaders then set the ones they use.
        Lbl_Header2.Text = CompanyInfoIxdatix.Name : Lbl_Header3.Text = "" : Lbl_Header4.Text = "" : Lbl_Header5.Text = ""
        Lbl_Footer1.Text = "" : Lbl_Footer2.Text = "" : Lbl_Footer3.Text = "" : Lbl_Footer4.Text = ""
        ' The first column is 360 wide and left-aligned for names; each following column is 160
        ' wide and right-aligned for amounts.
        MastList.Items.Clear() : MastList.Columns.Clear()
        For i As Integer = 0 To Cols.Length - 1
            MastList.Columns.Add(Cols(i), If(i = 0, 360, 160), If(i = 0, HorizontalAlignment.Left, HorizontalAlignment.Right))
        Next
    End Sub

    ''' <summary>
    ''' A positive amount goes in the first (debit) cell and a negative one in the second, without
    ''' its sign; zero leaves both blank. For example, 150 gives {"150.00", ""} and -42.5 gives {"",
    ''' "42.50"}.
    ''' </summary>
    Private Shared Function DrCr(ByVal Amt As Double) As String()
        Return {If(Amt > 0, Format(Amt, "0.00"), ""), If(Amt < 0, Format(-Amt, "0.00"), "")}
    End Function

    Private Sub LoadTrialBalance(ByVal Grouped As Boolean)
        ' ReportFilters(1) is read as the To date; this matches the {From, To} list the filter
        ' screen passes when no name is asked.
        Dim EDate As Date = GlobalConstant.SetDateString_2_DateDDMM(ReportFilters(1))
        RepColumns("Trial Balance", If(Grouped, "Group", "Account"), "Debit", "Credit")
        Lbl_Header3.Text = "Up to " & Format(EDate, "dd-MM-yyyy")
        ' This returns one row per account, with its parent group's name and the sum of its
        ' postings up to EDate. Amt is null for an account with no postings, and Val of the empty
        ' string then adds 0.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.name, M.V1, M.V6, (Select name From Master1 G Where G.code = M.parentgrp) as Grp, (Select sum(Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0 And T.dated <= ? And T.vchcode Not In (Select vchcode From Tran1 Where Cancelled <> 0)) as Amt From Master1 M Where M.mastertype = 2 Order By M.name", 1, EDate)
        Dim TDr As Double, TCr As Double, Bals As New SortedDictionary(Of String, Double)
        Do While Not rs.EOF
            ' When grouped, the key is the group name, so each account's balance is added into its
            ' group's. SortedDictionary returns the rows in name order, and accounts that share a
            ' name merge into one row.
            Dim K As String = rs.Fields(If(Grouped, "Grp", "name")).Value & ""
            If Not Bals.ContainsKey(K) Then Bals(K) = 0
            ' V6 = 2 makes the opening amount negative (credit); any other V6 keeps it positive.
            ' For example, V1 500 with V6 2 plus postings of +200 gives -300, shown as Credit
            ' 300.00.
            Bals(K) += Val(rs.Fields("V1").Value & "") * If(Val(rs.Fields("V6").Value & "") = 2, -1, 1) + Val(rs.Fields("Amt").Value & "")
            rs.MoveNext()
        Loop
        For Each K In Bals.Keys
            ' A balance that rounds to 0.00, such as 0.004, gets no row and is left out of the
            ' totals.
            If Math.Round(Bals(K), 2) = 0 Then Continue For
            Dim A() As String = DrCr(Bals(K))
            MastList.Items.Add(New ListViewItem({K, A(0), A(1)}))
            If Bals(K) > 0 Then TDr += Bals(K) Else TCr -= Bals(K)
        Next
        MastList.Items.Add(New ListViewItem({"Total", Format(TDr, "0.00"), Format(TCr, "0.00")}))
        ' The difference is between the listed debit and credit totals. For example, 1000.00 Dr
        ' against 990.00 Cr shows 10.00.
        Lbl_Footer1.Text = "Difference : " & Format(Math.Abs(TDr - TCr), "0.00")
    End Sub

    Private Sub LoadAccLedger()
        ' The filter order is the account name, then From, then To, as frmRepFilter builds it for
        ' Rep5026.
        Dim SDate As Date = GlobalConstant.SetDateString_2_DateDDMM(ReportFilters(1)), EDate As Date = GlobalConstant.SetDateString_2_DateDDMM(ReportFilters(2))
        RepColumns("Account Ledger - " & ReportFilters(0), "Particulars", "Date", "Vch No.", "Debit", "Credit", "Balance")
        Lbl_Header3.Text = Format(SDate, "dd-MM-yyyy") & " to " & Format(EDate, "dd-MM-yyyy")
        Dim m As ADODB.Recordset = GlobalConstant.KP_Query("Select code, V1, V6 From Master1 Where mastertype = 2 And name = ?", 1, ReportFilters(0))
        ' When no account has that exact name, only the headings are shown.
        If m.EOF Then Exit Sub
        Dim Code As Long = CLng(m.Fields("code").Value)
        Dim Bal As Double = Val(m.Fields("V1").Value & "") * If(Val(m.Fields("V6").Value & "") = 2, -1, 1)
        ' Postings strictly before the start date (dated < ?) go into the opening, so a posting
        ' dated on the start date appears as a row, not in the opening.
        Bal += Val(GlobalConstant.KP_Query("Select sum(Amount) as Amt From Tran2 Where mastercode1 = ? And trantype = 0 And dated < ? And vchcode Not In (Select vchcode From Tran1 Where Cancelled <> 0)", 1, Code, SDate).Fields("Amt").Value & "")
        MastList.Items.Add(New ListViewItem({"Opening Balance", Format(SDate, "dd-MM-yyyy"), "", "", "", Format(Math.Abs(Bal), "0.00") & If(Bal < 0, " Cr", " Dr")}))
        ' Acc is the first line, by SrNo, of the same voucher whose amount has the opposite sign
        ' to this posting. A voucher with several contra lines therefore shows only the first
        ' one's name.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, V.vchtype, V.seriescode, T.dated, V.VchNo, (Select name From Master1 Where code = (Select top 1 O.mastercode1 From Tran2 O Where O.vchcode = T.vchcode And O.trantype = 0 And O.Amount * T.Amount < 0 Order By O.SrNo)) as Acc, T.Amount From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.mastercode1 = ? And T.trantype = 0 And T.dated >= ? And T.dated <= ? And Not (V.Cancelled <> 0) Order By T.dated, T.vchcode", 1, Code, SDate, EDate)
        Dim TDr As Double, TCr As Double
        Do While Not rs.EOF
            ' The running balance carries on from the opening. For example, an opening of -100
            ' (100.00 Cr) followed by +250 shows 150.00 Dr.
            Dim Amt As Double = Val(rs.Fields("Amount").Value & "") : Bal += Amt
            Dim A() As String = DrCr(Amt)
            If Amt > 0 Then TDr += Amt Else TCr -= Amt
            ' Each posting row carries VchTag(rs) as its Tag; the opening and total rows carry
            ' none.
            MastList.Items.Add(New ListViewItem({rs.Fields("Acc").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), rs.Fields("VchNo").Value & "", A(0), A(1), Format(Math.Abs(Bal), "0.00") & If(Bal < 0, " Cr", " Dr")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        ' The debit and credit totals cover only the period's postings and leave the opening out,
        ' while the balance column shows the closing balance.
        MastList.Items.Add(New ListViewItem({"Total", "", "", Format(TDr, "0.00"), Format(TCr, "0.00"), Format(Math.Abs(Bal), "0.00") & If(Bal < 0, " Cr", " Dr")}))
    End Sub

    ' Enter on a group or stock row of the final accounts: ReportFilters the group's name and the period's start and end.
    ' The group's sub-groups and accounts with their amounts as the statement works them out; for the Stock-in-hand group
    ' (115) each item's stock value as the statement values it, opening (tempcode 13, the day before the start) or closing.
    Private Sub LoadFinalAccGroup()
        ' The group's code is looked up by name with master type 1; its rows are collected as
        ' {name, amount} pairs in Rows.
        Dim SDate, EDate As Date, Grp As Long = GlobalConstant.C_MS.MasterName2Code(ReportFilters(0), 1), Rows As New List(Of Object())
        RepColumns(If(Grp = 115, If(tempcode = 13, "Opening Stock", "Closing Stock"), "Group Summary - " & ReportFilters(0)), If(Grp = 115, "Item", "Particulars"), "Amount")
        RepPeriod(SDate, EDate, 1)
        If Grp = 115 Then
            Dim Items As New Dictionary(Of Long, Double)
            ' Opening stock is valued on the day before the start date (a start of 01-04 values it
            ' as at 31-03); closing stock is valued on the end date. StockValue fills Items by
            ' item code, and each code is turned back into a name for its row.
            frmGridViewReportLst.StockValue(If(tempcode = 13, SDate.AddDays(-1), EDate), Nothing, Items)
            For Each K In Items.Keys : Rows.Add({GlobalConstant.C_MS.MasterCode2Name(K), Items(K)}) : Next
        Else
            ' The grid form is created only to call GroupRows and is disposed as soon as Using
            ' ends.
            Using F As New frmGridViewReportLst
                Rows = F.GroupRows(Grp, SDate, EDate)
            End Using
        End If
        ' The total adds every row's amount as listed, signs included, with no Dr/Cr split.
        Dim Tot As Double = 0
        For Each R In Rows
            MastList.Items.Add(New ListViewItem({CStr(R(0)), Format(CDbl(R(1)), "0.00")}))
            Tot += CDbl(R(1))
        Next
        MastList.Items.Add(New ListViewItem({"Total", Format(Tot, "0.00")}))
    End Sub
End Class
