' Builds the report menu tree: LoadDisplayNode adds report categories at the root of the given
' TreeView, sub-groups under each category and report entries under each sub-group. A node is
' shown only when its gates pass. The gates come from the per-user rights in
' ConfUserControl.ReportDetails, the feature switches in GlobalConstant, CompanyInfoIxdatix and
' ConfVoucherSeries, and the running edition compared with the edition constants. The arrays
' objNode and objNode1 act as shared cursors for the current category and sub-group, so each block
' relies on the assignment made just before it. Image 0 marks groups, image 1 report entries and
' image 2 divider lines.
Imports AxWBCXCLib
Imports System.IO
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.String
Imports System.Drawing.Text


Partial Module MainMenuModule


    ''' <summary>
    ''' The tree is only added to and never cleared, so the caller must pass a tree that does not
    ''' already hold these keys. Each parent is located again with a whole-tree Find on its key, and
    ''' the first match is taken. If a node with the same key were already present, it would receive
    ''' the new children instead. Nothing is returned; the filled tree is the result, and the order
    ''' of the blocks below is the order shown to the user.
    ''' </summary>
    Sub LoadDisplayNode(ByVal DispTV As System.Windows.Forms.TreeView)

        ' Holds the result of finding the current top-level category. It stays Nothing until the
        ' first category is added. It keeps its last value across blocks, which matters to any
        ' block that uses it without assigning it first.
        Dim objNode() As System.Windows.Forms.TreeNode
        ' Holds the current second-level group. Each sub-group block assigns it right after adding
        ' its group, so leaves always go under the group added most recently rather than under an
        ' earlier one with a similar caption.
        Dim objNode1() As System.Windows.Forms.TreeNode

        ' The whole accounting branch hangs off this one right. When it is False, none of the
        ' books, registers, reconciliation, commission, cost centre, interest, outstanding, trial
        ' balance or final accounts groups is built, whatever their own rights say. Example:
        ' AccountingReports True and AccountBooks False skips Account Books, but Account Summary
        ' is still added with its seven unconditional entries.
        If ConfUserControl.ReportDetails.AccountingReports = True Then
            ' Adds the category at root with key AccountingReports. This three-argument Add sets
            ' only ImageIndex, so a selected group takes its icon from the TreeView's own
            ' SelectedImageIndex. The leaves below pass both indexes, so they keep image 1 when
            ' selected.
            DispTV.Nodes.Add("AccountingReports", "Accounting Reports", 0)
            ' Find with True searches every level, not just the root. The node was added on the
            ' previous line, so the returned array has at least one element and objNode(0) is
            ' valid. This add-then-find pair repeats for every group and sub-group below.
            objNode = DispTV.Nodes.Find("AccountingReports", True)

            ' Books sub-group: its own right decides whether the group exists at all, and each
            ' book inside then checks one more right, a feature switch or an edition floor.
            If ConfUserControl.ReportDetails.AccountBooks = True Then
                ' Nodes.Item(objNode(0).Index) reads the root collection at the found node's
                ' position. Index is the position inside the node's own parent, and this category
                ' sits at root, so the expression yields the same node as objNode(0). The same
                ' idiom is used for every sub-group below and only holds while the parent is a
                ' root node.
                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("AccountBooks", "Account Books", 0)
                ' Finding by key works only while AccountBooks is unique across the tree. If an
                ' earlier node shared the key, objNode1(0) would be whichever match Find returns
                ' first, and the entries below would be added there.
                objNode1 = DispTV.Nodes.Find("AccountBooks", True)

                If ConfUserControl.ReportDetails.Ledger = True Then
                    objNode1(0).Nodes.Add("Ledger", "Ledger", 1, 1)
                End If

                If ConfUserControl.ReportDetails.DayBook = True Then
                    objNode1(0).Nodes.Add("DayBook", "Day Book", 1, 1)
                End If

                ' The Professional day book is gated by the DailyBalances right, the same right
                ' that controls the Daily Balances entry in Account Summary, so one flag shows or
                ' hides both. The >= test includes Basic_Edition itself.
                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.DailyBalances = True Then
                        objNode1(0).Nodes.Add("DayBookprofeshional", "Day Book (Professional)", 1, 1)
                    End If
                End If

                ' The company feature switch is tested first. With post-dated cheques turned off
                ' in the accounting configuration, Pending PDC is hidden even for a user who holds
                ' the PDCReport right.
                If GlobalConstant.ConfAcctVij.PostDated = True Then
                    If ConfUserControl.ReportDetails.PDCReport = True Then
                        objNode1(0).Nodes.Add("PDCReport", "Pending PDC", 1, 1)
                    End If
                End If

                ' Uses a strict > test, so NANO_Edition itself is excluded, unlike the >= tests
                ' elsewhere. VB's And evaluates both sides; both are plain reads, so the result is
                ' just edition and multi-currency switch together.
                If CurrentEdition > NANO_Edition And GlobalConstant.ConfAcctVij.MultiCurrency = True Then
                    If ConfUserControl.ReportDetails.MutliCurrencyLedger = True Then
                        objNode1(0).Nodes.Add("MutliCurrencyLedger", "Mutli Currency Ledger", 1, 1)
                    End If
                End If

                ' Settlement details depend on a switch held in the voucher series configuration
                ' rather than in GlobalConstant, and then on the user right.
                If ConfVoucherSeries.EnableSettlement = True Then
                    If ConfUserControl.ReportDetails.SattelmentDetails = True Then
                        objNode1(0).Nodes.Add("SattelmentDetails", "Settelment Details", 1, 1)
                    End If
                End If

                ' Added with no right or switch check. Whenever Account Books exists it contains
                ' at least this entry, even if every other right in the group is False.
                objNode1(0).Nodes.Add("Cash&BankBook", "Cash And Bank Book Columnar", 1, 1)
            End If

            ' Account Summary has no group-level right of its own; it is added whenever the
            ' accounting category is. PT File and the five summaries after Daily Balances are
            ' unconditional. Only Daily Balances and Settlement Summary are filtered.
            DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("AccountSummary", "Account Summary", 0)
            objNode1 = DispTV.Nodes.Find("AccountSummary", True)

            objNode1(0).Nodes.Add("PTfile", "PT File", 1, 1)
            ' The same DailyBalances right as the Professional day book above. Here it is not tied
            ' to any edition, so below Basic_Edition this entry can show while the Professional
            ' day book does not.
            If ConfUserControl.ReportDetails.DailyBalances = True Then
                objNode1(0).Nodes.Add("DailyBalances", "Daily Balances", 1, 1)
            End If
            objNode1(0).Nodes.Add("Dailysummary1", "Daily Summary", 1, 1)
            objNode1(0).Nodes.Add("Monthlysummary", "Monthly Summary", 1, 1)
            objNode1(0).Nodes.Add("MonthlysummaryColumnar", "Monthly Summary (Columnar)", 1, 1)
            objNode1(0).Nodes.Add("Consolidatesummary", "Consolidate Summary (Account Wise)", 1, 1)
            objNode1(0).Nodes.Add("ConsolidatesummaryGroup", "Consolidate Summary (Group Wise)", 1, 1)
            objNode1(0).Nodes.Add("Transcationsummaryacc", "Transcation Summary", 1, 1)
            If ConfUserControl.ReportDetails.SattelmentSummary = True Then
                objNode1(0).Nodes.Add("SattelmentSummary", "Settelment Summary", 1, 1)
            End If



            ' In the registers, Sales Register needs only its right, while every other register
            ' also needs Basic_Edition or higher. The two return registers have no right of their
            ' own and appear on edition alone.
            If ConfUserControl.ReportDetails.AccountRegisters = True Then
                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("AccountRegisters", "Account Registers", 0)
                objNode1 = DispTV.Nodes.Find("AccountRegisters", True)

                If ConfUserControl.ReportDetails.SalesRegister = True Then
                    objNode1(0).Nodes.Add("SalesRegister", "Sales Register", 1, 1)
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.PurchaseRegister = True Then
                        objNode1(0).Nodes.Add("PurchaseRegister", "Purchase Register", 1, 1)
                    End If
                End If

                ' The sales and purchase return registers are not tied to any ReportDetails flag.
                ' Once Account Registers exists at Basic_Edition or above, both always appear.
                If CurrentEdition >= Basic_Edition Then
                    objNode1(0).Nodes.Add("SalesReturnRegister", "Sales Return Registers", 1, 1)
                End If

                If CurrentEdition >= Basic_Edition Then
                    objNode1(0).Nodes.Add("PurchaseReturnRegister", "Purchase Return Register", 1, 1)
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.PaymentRegister = True Then
                        objNode1(0).Nodes.Add("PaymentRegister", "Payment Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.ReceiptRegister = True Then
                        objNode1(0).Nodes.Add("ReceiptRegister", "Receipt Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.JournalRegister = True Then
                        objNode1(0).Nodes.Add("JournalRegister", "Journal Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.ContraRegister = True Then
                        objNode1(0).Nodes.Add("ContraRegister", "Contra Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.DebitNoteRegister = True Then
                        objNode1(0).Nodes.Add("DebitNoteRegister", "Debit Note Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.CreditNoteRegister = True Then
                        objNode1(0).Nodes.Add("CreditNoteRegister", "Credit Note Register", 1, 1)
                    End If
                End If
            End If

            ' Needs both the user right and the company's bank reconciliation switch. If either is
            ' False, neither the group nor its two entries appears.
            If ConfUserControl.ReportDetails.BankReconicilations = True Then
                If GlobalConstant.ConfAcctVij.BankReconcilation = True Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("BankReconicilations", "Bank Reconicilations", 0)
                    objNode1 = DispTV.Nodes.Find("BankReconicilations", True)
                    If ConfUserControl.ReportDetails.BankAllEntries = True Then
                        objNode1(0).Nodes.Add("BankAllEntries", "Bank Entry List", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.ReconciliationStatement = True Then
                        objNode1(0).Nodes.Add("ReconciliationStatement", "Reconciliation Statement", 1, 1)
                    End If

                End If
            End If

            ' Commission reports need the salesman/broker switch. The three entries are each
            ' filtered by their own right, so if all three rights are False an empty Commission
            ' Reports group is still shown.
            If ConfUserControl.ReportDetails.CommissionReports = True Then
                If GlobalConstant.ConfAcctVij.SalesManBroker = True Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("CommissionReports", "Commission Reports", 0)
                    objNode1 = DispTV.Nodes.Find("CommissionReports", True)
                    If ConfUserControl.ReportDetails.SalemanBillWise = True Then
                        objNode1(0).Nodes.Add("SalemanBillWise", "Bill Wise Commission Statement", 1, 1)
                    End If
                    If ConfUserControl.ReportDetails.SalemanVoucherWise = True Then
                        objNode1(0).Nodes.Add("SalemanVoucherWise", "Salesman Wise Commission", 1, 1)
                    End If
                    If ConfUserControl.ReportDetails.salesmanitemwisedetails = True Then
                        objNode1(0).Nodes.Add("salesmanitemwisedetails", "Item Wise Commission", 1, 1)
                    End If
                End If
            End If

            ' Cost centre reports need the CostCentres switch as well as the group right. Each of
            ' the seven entries then checks its own right, so the group can hold anywhere from
            ' zero to seven entries.
            If ConfUserControl.ReportDetails.CostCenterReports = True Then
                If GlobalConstant.ConfAcctVij.CostCentres = True Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("CostCenterReports", "Cost Center Reports", 0)
                    objNode1 = DispTV.Nodes.Find("CostCenterReports", True)

                    If ConfUserControl.ReportDetails.costcentreledger = True Then
                        objNode1(0).Nodes.Add("costcentreledger", "CC Ledger", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.costcentretrialalpha = True Then
                        objNode1(0).Nodes.Add("costcentretrialalpha", "CC Trial Balance (Normal)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.costcentretrialdet = True Then
                        objNode1(0).Nodes.Add("costcentretrialdet", "CC Trial Balance (Detailed)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.costcentreaccsumry = True Then
                        objNode1(0).Nodes.Add("costcentreaccsumry", "CC - Account Summary", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.costcentrevchsumry = True Then
                        objNode1(0).Nodes.Add("costcentrevchsumry", "CC - Voucher Type Summary", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.costcentreacc = True Then
                        objNode1(0).Nodes.Add("costcentreacc", "Account - CC Summary", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.costcentrevch = True Then
                        objNode1(0).Nodes.Add("costcentrevch", "Voucher Type - CC Summary", 1, 1)
                    End If

                End If

            End If


            ' Interest calculations need STANDARD_Edition or above, a higher floor than the
            ' Basic_Edition used by most accounting entries.
            If ConfUserControl.ReportDetails.InterestCalculations = True Then
                If CurrentEdition >= STANDARD_Edition Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("InterestCalculations", "Interest Calculations", 0)
                    objNode1 = DispTV.Nodes.Find("InterestCalculations", True)
                    If ConfUserControl.ReportDetails.InterestLedger = True Then
                        objNode1(0).Nodes.Add("InterestLedger", "Interest Ledger", 1, 1)
                    End If
                    If ConfUserControl.ReportDetails.InterestSummary = True Then
                        objNode1(0).Nodes.Add("InterestSummary", "Interest Summary", 1, 1)
                    End If
                End If
            End If

            ' The Outstanding group needs bill-by-bill accounting and Basic_Edition. These come
            ' from different sources and must both hold before any entry in the group is
            ' considered.
            If ConfUserControl.ReportDetails.OutstandingReports = True Then
                If GlobalConstant.ConfAcctVij.BillByBill = True And CurrentEdition >= Basic_Edition Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("OutstandingReports", "Outstanding Reports", 0)
                    objNode1 = DispTV.Nodes.Find("OutstandingReports", True)
                    If ConfUserControl.ReportDetails.OutstandingBillsReceivable = True Then
                        objNode1(0).Nodes.Add("OutstandingBillsReceivable", "Bill Receivable", 1, 1)
                    End If

                    ' The summary entry reuses the OutstandingBillsReceivable right, so the
                    ' receivable bill list and the receivable summary always appear together. The
                    ' payable pair below is paired the same way through OutstandingBillsPayable.
                    If ConfUserControl.ReportDetails.OutstandingBillsReceivable = True Then
                        objNode1(0).Nodes.Add("BillsReceivableSummary", "Bill Receivable Summary", 1, 1)
                    End If

                    If CurrentEdition >= Basic_Edition Then
                        If ConfUserControl.ReportDetails.AmountReceivables = True Then
                            objNode1(0).Nodes.Add("AmountReceivables", "Amount Receivable Summary", 1, 1)
                        End If
                    End If

                    If ConfUserControl.ReportDetails.AgeingReceivables = True Then
                        objNode1(0).Nodes.Add("AgeingReceivables", "Ageing (Receivables)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.OutstandingBillsPayable = True Then
                        objNode1(0).Nodes.Add("OutstandingBillsPayable", "Bill Payable", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.OutstandingBillsPayable = True Then
                        objNode1(0).Nodes.Add("BillsPayableSummary", "Bill Payable Summary", 1, 1)
                    End If

                    If CurrentEdition >= Basic_Edition Then
                        If ConfUserControl.ReportDetails.AmountPayable = True Then
                            objNode1(0).Nodes.Add("AmountPayable", "Amount Payable Summary", 1, 1)
                        End If
                    End If

                    If CurrentEdition >= Basic_Edition Then
                        If ConfUserControl.ReportDetails.AgeingPayable = True Then
                            objNode1(0).Nodes.Add("AgeingPayable", "Ageing (Payables)", 1, 1)
                        End If
                    End If

                    If ConfUserControl.ReportDetails.BillReferenceDetails = True Then
                        objNode1(0).Nodes.Add("BillReferenceDetails", "Bill Reference Details", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.BillWiseStatement = True Then
                        objNode1(0).Nodes.Add("BillWiseStatement", "Bill Wise Statement", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.BillsSummary = True Then
                        objNode1(0).Nodes.Add("BillsSummary", "Bill Summary", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.OnAccountEntries = True Then
                        objNode1(0).Nodes.Add("OnAccountEntries", "On Account Entries", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.PaymentFollowup = True Then
                        objNode1(0).Nodes.Add("PaymentFollowup", "Payment Followup", 1, 1)
                    End If

                    ' Party-wise credit limit reporting needs the company credit-limit switch in
                    ' addition to its own right.
                    If GlobalConstant.ConfAcctVij.CreditLimit = True Then
                        If ConfUserControl.ReportDetails.PartyWiseCreditLimit = True Then
                            objNode1(0).Nodes.Add("PartyWiseCreditLimit", "Party Wise Credit Limit Reporting", 1, 1)
                        End If
                    End If

                End If
            End If

            ' The Trial Balance group needs only its right, with no edition or feature test. Each
            ' of its six layouts checks a separate right.
            If ConfUserControl.ReportDetails.TrialBalance = True Then
                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("TrialBalance", "Trial Balance", 0)
                objNode1 = DispTV.Nodes.Find("TrialBalance", True)

                If ConfUserControl.ReportDetails.BalancesOnly = True Then
                    objNode1(0).Nodes.Add("BalancesOnly", "Trial Bal. (Normal)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ClosingTrialAlphabetical = True Then
                    objNode1(0).Nodes.Add("ClosingTrialAlphabetical", "Trial Bal. (Detailed)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ClosingTrialGrpBalance = True Then
                    objNode1(0).Nodes.Add("ClosingTrialGrpBalance", "Trial Bal. (Grouped)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ClosingTrialDetailed = True Then
                    objNode1(0).Nodes.Add("ClosingTrialDetailed", "Trial Bal. (Grouped Detailed)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ClosingTrialHierarchicalBalanceOnly = True Then
                    objNode1(0).Nodes.Add("ClosingTrialHierarchicalBalanceOnly", "Trial Bal. (Tree View)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ClosingTrialHierarchicalDetailed = True Then
                    objNode1(0).Nodes.Add("ClosingTrialHierarchicalDetailed", "Trial Bal. (Tree View Detailed)", 1, 1)
                End If

            End If

            ' The Final Accounts group is added on its right alone, but all five entries inside
            ' need Basic_Edition. Below that edition the group is shown with no children.
            If ConfUserControl.ReportDetails.FinalAccounts = True Then
                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("FinalAccounts", "Final Accounts", 0)
                objNode1 = DispTV.Nodes.Find("FinalAccounts", True)
                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.BalanceSheet = True Then
                        objNode1(0).Nodes.Add("BalanceSheet", "Balance Sheet", 1, 1)
                    End If
                End If
                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.TradingAccount = True Then
                        objNode1(0).Nodes.Add("TradingAccount", "Trading/Mfg. A/c", 1, 1)
                    End If
                End If
                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.ProfitAndLoss = True Then
                        objNode1(0).Nodes.Add("ProfitAndLoss", "Profit & Loss A/c", 1, 1)
                    End If
                End If
                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.DepreciationReport = True Then
                        objNode1(0).Nodes.Add("DepreciationReport", "Depriciation Chart", 1, 1)
                    End If
                End If

                ' The Company Act depreciation chart needs the CompanyActDeprecition accounting
                ' switch on top of edition and right. The plain depreciation chart above does not
                ' need it. The underscore continues the condition onto the next line.
                If CurrentEdition >= Basic_Edition And _
                  GlobalConstant.ConfAcctVij.CompanyActDeprecition = True Then
                    If ConfUserControl.ReportDetails.DepreciationReportCompAct = True Then

                        objNode1(0).Nodes.Add("DepreciationReportCompAct", "Depreciation Chart as per Company Act", 1, 1)

                    End If
                End If

            End If
        End If

        ' The GST, TDS and TCS branches all sit inside this test, and the VAT branch below sits
        ' inside the opposite test. A company therefore shows either the GST-era branches or the
        ' VAT branch, never both.
        If CompanyInfoIxdatix.GSTType <> "VAT" Then
            If ConfUserControl.ReportDetails.GSTReports = True Then
                ' GST reports are shown when GST is enabled either in the global GST configuration
                ' or on the company record; only one of the two needs to be True.
                If GlobalConstant.ConfGSTVij.EnableGST = True Or CompanyInfoIxdatix.EnableGST = True Then
                    ' The GST category is a new root node, so objNode is assigned here and no
                    ' longer refers to the accounting category.
                    DispTV.Nodes.Add("GSTReports", "GST Reports", 0)
                    objNode = DispTV.Nodes.Find("GSTReports", True)


                    ' The sub-group key GSTSummary1 differs from the GSTSummary entry key below,
                    ' although both captions read GST Summary. The distinct key makes Find return
                    ' the group rather than the entry.
                    If ConfUserControl.ReportDetails.GSTSummary1 = True Then

                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("GSTSummary1", "GST Summary", 0)
                        objNode1 = DispTV.Nodes.Find("GSTSummary1", True)

                        If ConfUserControl.ReportDetails.GSTSummary = True Then
                            objNode1(0).Nodes.Add("GSTSummary", "GST Summary", 1, 1)
                        End If
                        If ConfUserControl.ReportDetails.AnnualGSTSummary = True Then
                            objNode1(0).Nodes.Add("AnnualGSTSummary", "Annual GST Summary", 1, 1)
                        End If
                        If ConfUserControl.ReportDetails.ItemWiseSalesGSTSummary = True Then
                            objNode1(0).Nodes.Add("ItemWiseSalesGSTSummary", "Item Wise Sales GST Summary", 1, 1)
                        End If


                        ' The purchase-side summaries, tax-rate, HSN and party-wise ITC entries
                        ' all add a Basic_Edition floor. The sales-side summaries appear on their
                        ' right alone.
                        If ConfUserControl.ReportDetails.ItemWisePurchaseGSTSummary = True And CurrentEdition >= Basic_Edition Then
                            objNode1(0).Nodes.Add("ItemWisePurchaseGSTSummary", "Item Wise Purchase GST Summary", 1, 1)
                        End If


                        If ConfUserControl.ReportDetails.PartyWiseSalesGSTSummary = True Then
                            objNode1(0).Nodes.Add("PartyWiseSalesGSTSummary", "Party Wise Sales GST Summary", 1, 1)
                        End If


                        If ConfUserControl.ReportDetails.PartWisePurchaseGSTSummary = True And CurrentEdition >= Basic_Edition Then
                            objNode1(0).Nodes.Add("PartWisePurchaseGSTSummary", "Party Wise Purchase GST Summary", 1, 1)
                        End If


                        If ConfUserControl.ReportDetails.SaleTypeSummary = True Then
                            objNode1(0).Nodes.Add("SaleTypeSummary", "Sales Type Summary", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PurchaseTypeSummary = True And CurrentEdition >= Basic_Edition Then
                            objNode1(0).Nodes.Add("PurchaseTypeSummary", "Purchase Type Summary", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.TaxRateWiseOutputTax = True And CurrentEdition >= Basic_Edition Then

                            objNode1(0).Nodes.Add("TaxRateWiseOutputTax", "Tax Rate Wise Output Tax", 1, 1)

                        End If

                        If ConfUserControl.ReportDetails.HSNWiseSummary = True And CurrentEdition >= Basic_Edition Then
                            objNode1(0).Nodes.Add("HSNWiseSummary", "HSN Wise Summary", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PartWiseB2BPurchaseGSTSummary = True And CurrentEdition >= Basic_Edition Then

                            objNode1(0).Nodes.Add("PartWiseB2BPurchaseGSTSummary", "Party Wise Tax paid Vs ITC availed", 1, 1)

                        End If


                    End If

                    ' GST registers: the sales-side registers need only their rights, and the
                    ' purchase register also needs Basic_Edition. Keys carry a GST suffix, so they
                    ' do not clash with the accounting Sales Register and Purchase Register keys.
                    If ConfUserControl.ReportDetails.GSTRegisters = True Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("GSTRegisters", "GST Registers", 0)
                        objNode1 = DispTV.Nodes.Find("GSTRegisters", True)

                        If ConfUserControl.ReportDetails.SaleRegisterGST = True Then
                            objNode1(0).Nodes.Add("SaleRegisterGST", "Sales Register", 1, 1)
                        End If


                        If CurrentEdition >= Basic_Edition Then
                            If ConfUserControl.ReportDetails.PurchaseRegisterGST = True Then
                                objNode1(0).Nodes.Add("PurchaseRegisterGST", "Purchase Register", 1, 1)
                            End If
                        End If

                        If ConfUserControl.ReportDetails.ItmWiseSalesGSTReg = True Then
                            objNode1(0).Nodes.Add("ItmWiseSalesGSTReg", "Item Wise GST Sales Register", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.BillWiseSalesGSTReg = True Then
                            objNode1(0).Nodes.Add("BillWiseSalesGSTReg", "Bill Wise GST Sales Register", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.HSNWiseSalesGSTReg = True Then
                            objNode1(0).Nodes.Add("HSNWiseSalesGSTReg", "HSN Wise GST Sales Register", 1, 1)
                        End If
                    End If

                    ' The whole GST Returns group needs Basic_Edition along with its right. Each
                    ' return form inside then has its own right, except the GSTR-3B e-return.
                    If ConfUserControl.ReportDetails.GSTReturns = True And CurrentEdition >= Basic_Edition Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("GSTReturns", "GST Returns", 0)
                        objNode1 = DispTV.Nodes.Find("GSTReturns", True)

                        If ConfUserControl.ReportDetails.IFF = True Then
                            objNode1(0).Nodes.Add("IFF", "IFF (Invoice Furnishing Facility)", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.GSTR1 = True Then
                            objNode1(0).Nodes.Add("GSTR1", "GSTR-1", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.GSTR2 = True Then
                            objNode1(0).Nodes.Add("GSTR2", "GSTR-2", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.GSTR3B = True Then
                            objNode1(0).Nodes.Add("GSTR3B", "GSTR-3B", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.GSTR6 = True Then
                            objNode1(0).Nodes.Add("GSTR6", "GSTR-6", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.GSTR9 = True Then
                            objNode1(0).Nodes.Add("GSTR9", "GSTR-9 (Annual Return)", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.GSTR1eReturn = True Then
                            objNode1(0).Nodes.Add("GSTR1eReturn", "GSTR-1 E-Return", 1, 1)
                        End If

                        ' The GSTR-3B e-return is added without a right check, so the returns
                        ' group always holds at least this entry once it is created.
                        objNode1(0).Nodes.Add("GSTR3BeReturn", "GSTR-3B E-Return", 1, 1)

                        ' ITC-04 is offered when either inward or outward job work is enabled. The
                        ' user right is tested only after one of the two switches passes.
                        If GlobalConstant.ConfInventoryVij.EnableJobWork = True Or _
                         GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                            If ConfUserControl.ReportDetails.GSTRITC04 = True Then
                                objNode1(0).Nodes.Add("GSTRITC04", "GSTR-ITC-04", 1, 1)
                            End If
                        End If
                    End If

                    ' GST Audit needs its right and Basic_Edition. Each of the eight checks below
                    ' is filtered by its own right, so the group may also be empty.
                    If ConfUserControl.ReportDetails.GSTAudit = True Then
                        If CurrentEdition >= Basic_Edition Then
                            DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("GSTAudit", "GST Audit", 0)
                            objNode1 = DispTV.Nodes.Find("GSTAudit", True)

                            If ConfUserControl.ReportDetails.Commonmistakes = True Then
                                objNode1(0).Nodes.Add("Commonmistakes", "Common Mistake", 1, 1)
                            End If
                            If ConfUserControl.ReportDetails.PartieswithInvalidGSTIN = True Then
                                objNode1(0).Nodes.Add("PartieswithInvalidGSTIN", "Parties with Invalid GSTIN", 1, 1)
                            End If
                            If ConfUserControl.ReportDetails.InvalidTaxRatesInVoucher = True Then
                                objNode1(0).Nodes.Add("InvalidTaxRatesInVoucher", "Invalid Tax Rate in Vouchers", 1, 1)
                            End If
                            If ConfUserControl.ReportDetails.ExpensesGSTNaturewise = True Then
                                objNode1(0).Nodes.Add("ExpensesGSTNaturewise", "GST Expenses - Nature Wise", 1, 1)
                            End If
                            If ConfUserControl.ReportDetails.GSTNaturewiseExpenses = True Then
                                objNode1(0).Nodes.Add("GSTNaturewiseExpenses", "GST Nature Wise Expenses", 1, 1)
                            End If
                            If ConfUserControl.ReportDetails.ReconcileAccountAndGstSales = True Then
                                objNode1(0).Nodes.Add("ReconcileAccountAndGstSales", "Reconcile Accounts with GST Sales", 1, 1)
                            End If
                            If ConfUserControl.ReportDetails.ReconcileAccountAndGstPurchase = True Then
                                objNode1(0).Nodes.Add("ReconcileAccountAndGstPurchase", "Reconcile Accounts with GST Purchase", 1, 1)
                            End If
                            If ConfUserControl.ReportDetails.ConsolidatedRCMPayable_MonthlyBasis = True Then
                                objNode1(0).Nodes.Add("ConsolidatedRCMPayable_MonthlyBasis", "RCM Payable (Monthly Basis)", 1, 1)
                            End If
                        End If
                    End If
                End If
            End If

            ' TDS entries are attached directly to the TDS category with no sub-group, so
            ' objNode(0) is the parent and objNode1 is not touched. This block is still inside the
            ' non-VAT test, so a VAT company never sees it.
            If ConfUserControl.ReportDetails.TDSReports = True Then
                If GlobalConstant.ConfTDSTCSVij.EnableTDS = True Then
                    DispTV.Nodes.Add("TDSReports", "TDS Reports", 0)
                    objNode = DispTV.Nodes.Find("TDSReports", True)

                    If ConfUserControl.ReportDetails.Form26Q = True Then

                        ' Each TDS form has its own right. The block passes the category node
                        ' itself rather than reading it from the root collection by index, which
                        ' gives the same node here.
                        objNode(0).Nodes.Add("Form26Q", "Form 26Q", 1, 1)

                    End If
                    If ConfUserControl.ReportDetails.Form26QAnnexure = True Then

                        objNode(0).Nodes.Add("Form26QAnnexure", "Form 26Q Annexure", 1, 1)

                    End If
                    If ConfUserControl.ReportDetails.TDSDeductionNS = True Then
                        objNode(0).Nodes.Add("TDSDeductionNS", "TDS Deduction Details(Non-Salary)", 1, 1)

                    End If


                    If ConfUserControl.ReportDetails.AuditReport = True Then

                        objNode(0).Nodes.Add("AuditReport", "Audit Report", 1, 1)

                    End If
                End If

            End If

            ' TCS mirrors TDS: its own switch in the TDS/TCS configuration and a flat list of
            ' entries under the category.
            If ConfUserControl.ReportDetails.TCSReports = True Then
                If GlobalConstant.ConfTDSTCSVij.EnableTCS = True Then
                    DispTV.Nodes.Add("TCSReports", "TCS Reports", 0)
                    objNode = DispTV.Nodes.Find("TCSReports", True)

                    If ConfUserControl.ReportDetails.Form27EQ = True Then

                        objNode(0).Nodes.Add("Form27EQ", "Form 27EQ", 1, 1)

                    End If
                    If ConfUserControl.ReportDetails.Form27EQAnnexure = True Then

                        objNode(0).Nodes.Add("Form27EQAnnexure", "Form 27EQ Annexure", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.TCSCollectionDetails = True Then

                        objNode(0).Nodes.Add("TCSCollectionDetails", "TCS Collection Details", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.RecieptsEligibleForTCS = True Then

                        objNode(0).Nodes.Add("RecieptsEligibleForTCS", "Reciepts Eligible For TCS", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.ReconcileAccountsAndTCS = True Then

                        objNode(0).Nodes.Add("ReconcileAccountsAndTCS", "Reconcile Accounts And TCS", 1, 1)

                    End If
                End If
            End If
        End If

        ' In the VAT branch the right is tested first, then the company tax type must equal VAT.
        ' This is the complement of the test that guards the GST, TDS and TCS branches.
        If ConfUserControl.ReportDetails.VATReports = True Then
            If CompanyInfoIxdatix.GSTType = "VAT" Then
                DispTV.Nodes.Add("VATReports", "VAT Reports", 0)
                objNode = DispTV.Nodes.Find("VATReports", True)
                ' VAT Registers and VAT Return are independent sub-groups under VAT Reports. Each
                ' is built on its own right, so either can appear without the other.
                If ConfUserControl.ReportDetails.VATRegister = True Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("VATRegister", "VAT Registers", 0)
                    objNode1 = DispTV.Nodes.Find("VATRegister", True)


                    If ConfUserControl.ReportDetails.VATRegister_SalePartyWise = True Then

                        ' Keys here do not follow the rights that gate them. The SalePartyWise
                        ' right adds an entry keyed VATRegister_SaleBillWise, and the next three
                        ' entries are built the same way, so each node's Name carries the BillWise
                        ' spelling rather than the PartyWise one.
                        objNode1(0).Nodes.Add("VATRegister_SaleBillWise", "Sale Register", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.VATRegister_SaleReturnPartWise = True Then

                        objNode1(0).Nodes.Add("VATRegister_SaleReturnBillWise", "Sale Return Register", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.VATRegister_PurchasePartyWise = True Then

                        objNode1(0).Nodes.Add("VATRegister_PurchaseBillWise", "Purchase Register", 1, 1)

                    End If
                    If ConfUserControl.ReportDetails.VATRegister_PurchaseReturnPartyWise = True Then

                        objNode1(0).Nodes.Add("VATRegister_PurchaseReturnBillWise", "Purchase Return Register", 1, 1)

                    End If

                End If
                ' The VAT Return sub-group holds nine entries, each gated by a right prefixed
                ' VATReports_. Its own key VATReturn differs from the first entry's key
                ' VATReports_VAT_Return, so Find returns the group.
                If ConfUserControl.ReportDetails.VATReturn = True Then

                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("VATReturn", "VAT Return", 0)
                    objNode1 = DispTV.Nodes.Find("VATReturn", True)

                    If ConfUserControl.ReportDetails.VATReports_VAT_Return = True Then
                        objNode1(0).Nodes.Add("VATReports_VAT_Return", "VAT Return", 1, 1)
                    End If
                    If ConfUserControl.ReportDetails.VATReports_MonthlyVATRegister = True Then
                        objNode1(0).Nodes.Add("VATReports_MonthlyVATRegister", "Monthly VAT Register", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.VATReports_VATAccount = True Then
                        objNode1(0).Nodes.Add("VATReports_VATAccount", "VAT Account", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.VATReports_VATAnnaxure13 = True Then
                        objNode1(0).Nodes.Add("VATReports_VATAnnaxure13", "VAT Annaxure 13", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.VATReports_ConfirmationVAT = True Then
                        ' The Confirmation of VAT entry is keyed VATandBal rather than after its
                        ' right.
                        objNode1(0).Nodes.Add("VATandBal", "Confirmation of VAT", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.VATReports_InvalidTaxRatePurchase = True Then
                        objNode1(0).Nodes.Add("VATReports_InvalidTaxRatePurchase", "Invalid Tax Rate in Purchase", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.VATReports_InvalidTaxRateSale = True Then
                        objNode1(0).Nodes.Add("VATReports_InvalidTaxRateSale", "Invalid Tax Rate in Sale", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.VATReports_ReconcileAccountPurchaseTax = True Then
                        objNode1(0).Nodes.Add("VATReports_ReconcileAccountPurchaseTax", "Reconcile Account With Purchase", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.VATReports_ReconcileAccountSaleTax = True Then
                        objNode1(0).Nodes.Add("VATReports_ReconcileAccountSaleTax", "Reconcile Account With Sale", 1, 1)
                    End If

                End If


                If ConfUserControl.ReportDetails.VATSummaries = True Then

                End If
            End If
        End If
        ' Divider between the accounting and tax branches and the inventory branches. It is added
        ' unconditionally at root with image 2 and its own key, so it shows even when every
        ' category above was skipped.
        DispTV.Nodes.Add("SÆ", "------------------------------", 2, 2)

        ' Inventory category. Unlike GST or VAT, it is not tied to any company-level switch. Each
        ' sub-group checks its own right and, where relevant, a feature switch.
        If ConfUserControl.ReportDetails.InventoryReports = True Then
            DispTV.Nodes.Add("InventoryReports", "Inventory Reports", 0)
            objNode = DispTV.Nodes.Find("InventoryReports", True)
            ' The Stock Status group needs only its right. Inside, layouts are gated by rights,
            ' while the bin, HSN, location, bundle and image views also depend on features or
            ' edition.
            If ConfUserControl.ReportDetails.StockStatus = True Then
                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("StockStatus", "Stock Status", 0)
                objNode1 = DispTV.Nodes.Find("StockStatus", True)

                If ConfUserControl.ReportDetails.ClosingStockAlphabeticalBalancesOnly = True Then
                    objNode1(0).Nodes.Add("ClosingStockAlphabeticalBalancesOnly", "Stock Status (Normal)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ClosingStockAlphabeticalDetailed = True Then
                    objNode1(0).Nodes.Add("ClosingStockAlphabeticalDetailed", "Stock Status (Detailed)", 1, 1)
                End If

                ' The bin-wise stock views need the bin feature. Inside, each entry needs its
                ' right and STANDARD_Edition, joined with And, so both must hold.
                If GlobalConstant.ConfInventoryVij.EnableBin = True Then

                    If ConfUserControl.ReportDetails.ItemWiseBinWise = True And CurrentEdition >= STANDARD_Edition Then
                        objNode1(0).Nodes.Add("ItemWiseBinWise", "Stock Staus (Item BIN Wise)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.BinWiseItemWise = True And CurrentEdition >= STANDARD_Edition Then
                        objNode1(0).Nodes.Add("BinWiseItemWise", "Stock Staus (BIN Item Wise)", 1, 1)
                    End If

                End If


                If ConfUserControl.ReportDetails.ClosingStockGroupWise = True Then
                    objNode1(0).Nodes.Add("ClosingStockGroupWise", "Stock Status (Grouped)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ClosingStockAlphabeticalColumnar = True Then
                    objNode1(0).Nodes.Add("ClosingStockAlphabeticalColumnar", "Stock Status (Grouped Detailed)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ClosingStockHierarchicalBalancesOnly = True Then
                    objNode1(0).Nodes.Add("ClosingStockHierarchicalBalancesOnly", "Stock Status (Tree View)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ClosingStockHierarchicalDetailed = True Then
                    objNode1(0).Nodes.Add("ClosingStockHierarchicalDetailed", "Stock Status (Tree View Detailed)", 1, 1)
                End If

                ' HSN-wise stock status needs PREMIMUM_Edition, the highest floor tested in the
                ' Stock Status group.
                If CurrentEdition >= PREMIMUM_Edition Then
                    If ConfUserControl.ReportDetails.StockStatusHSNCode_Wise = True Then
                        objNode1(0).Nodes.Add("StockStatusHSNCode_Wise", "Stock Status (HSN Wise)", 1, 1)
                    End If
                End If


                ' This entry needs multi-godown enabled and the ClosingStockMCWise right.
                If GlobalConstant.ConfInventoryVij.EnableMultiGodown = True Then
                    If ConfUserControl.ReportDetails.ClosingStockMCWise = True Then
                        ' Reuses the key ClosingStockAlphabeticalColumnar already given to the
                        ' Grouped Detailed entry above. Both nodes share one Name in the same
                        ' group, and a Find on that key returns both, Grouped Detailed first
                        ' because it was added earlier.
                        objNode1(0).Nodes.Add("ClosingStockAlphabeticalColumnar", "Stock Status (Location Wise Columner)", 1, 1)
                    End If
                End If

                ' The bundle stock view needs the bundle feature. Its caption speaks of locations,
                ' while its key and right are named after bundling.
                If GlobalConstant.ConfInventoryVij.EnableBundle = True Then
                    If ConfUserControl.ReportDetails.BundlingItems = True Then
                        objNode1(0).Nodes.Add("BundlingItems", "Stock Status (Location Wise Combined)", 1, 1)
                    End If
                End If

                If ConfUserControl.ReportDetails.ClosingStockSupplierwise = True Then
                    objNode1(0).Nodes.Add("ClosingStockSupplierwise", "Stock Status (Supplier Wise)", 1, 1)
                End If

                ' Closing stock with image appears only when item images are enabled for the
                ' company.
                If GlobalConstant.ConfInventoryVij.EnableItmImage = True Then
                    If ConfUserControl.ReportDetails.ClosingStockAlphabeticalwithImage = True Then
                        objNode1(0).Nodes.Add("ClosingStockAlphabeticalwithImage", "Closing Stock with Image", 1, 1)
                    End If
                End If
            End If

            ' In Stock Reports, the item ledger and bill sundry ledger need only their rights, the
            ' bin ledgers need the bin switch, and the merged, item day book and MC ledgers need
            ' PREMIMUM_Edition.
            If ConfUserControl.ReportDetails.StockReports = True Then
                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("StockReports", "Stock Reports", 0)
                objNode1 = DispTV.Nodes.Find("StockReports", True)

                ' The inventory day book sits behind Basic_Edition, so it is the only entry in
                ' this group with that floor.
                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.InventoryDayBook = True Then
                        objNode1(0).Nodes.Add("InventoryDayBook", "Inventory Day Book", 1, 1)
                    End If
                End If

                If ConfUserControl.ReportDetails.StockLedgerItemWise = True Then
                    objNode1(0).Nodes.Add("StockLedgerItemWise", "Item Ledger", 1, 1)
                End If
                ' The bin item ledger and bin movement are tested in two separate blocks on the
                ' same switch. Once bins are enabled, each entry depends only on its own right.
                If GlobalConstant.ConfInventoryVij.EnableBin = True Then

                    If ConfUserControl.ReportDetails.StockLedgerItemWiseBin = True Then
                        objNode1(0).Nodes.Add("StockLedgerItemWiseBin", "Item Ledger (Bin Wise)", 1, 1)
                    End If

                End If
                If GlobalConstant.ConfInventoryVij.EnableBin = True Then

                    If ConfUserControl.ReportDetails.StockLedgerBinWiseItem = True Then
                        objNode1(0).Nodes.Add("StockLedgerBinWiseItem", "Bin Wise Item Movement Report", 1, 1)
                    End If

                End If
                If ConfUserControl.ReportDetails.BillSundryLedger = True Then
                    objNode1(0).Nodes.Add("BillSundryLedger", "Bill Sundry Ledger", 1, 1)
                End If

                If CurrentEdition >= PREMIMUM_Edition Then
                    If ConfUserControl.ReportDetails.MergedItems = True Then
                        objNode1(0).Nodes.Add("MergedItems", "Merged Item Ledger", 1, 1)
                    End If
                End If

                If CurrentEdition >= PREMIMUM_Edition Then
                    If ConfUserControl.ReportDetails.ItemDayBook = True Then
                        objNode1(0).Nodes.Add("ItemDayBook", "Item Day Book", 1, 1)
                    End If
                End If

                If CurrentEdition >= PREMIMUM_Edition Then
                    If ConfUserControl.ReportDetails.ItemMCLedger = True Then
                        objNode1(0).Nodes.Add("ItemMCLedger", "Item MC Ledger", 1, 1)
                    End If
                End If


            End If
            ' Stock Registers group. The quotation, order, packing list, job card and unassemble
            ' registers are added with an empty key and no right check, so only feature switches
            ' and edition decide them.
            If ConfUserControl.ReportDetails.StockRegisters = True Then

                ' The group key StockRegisters is distinct from every entry key, so Find returns
                ' the group and never one of its children.
                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("StockRegisters", "Stock Registers", 0)
                objNode1 = DispTV.Nodes.Find("StockRegisters", True)


                '--Purchase/Sale Quotations,Orders list
                If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                    If CurrentEdition >= STANDARD_Edition Then
                        ' An empty key means Find cannot locate this node by Name. The several
                        ' empty-keyed entries in this group cannot be told apart by Name; only
                        ' their Text differs.
                        objNode1(0).Nodes.Add("", "Sales Quotation Register", 1, 1)
                    End If
                End If

                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    If CurrentEdition >= STANDARD_Edition Then
                        objNode1(0).Nodes.Add("", "Sales Order Register", 1, 1)
                    End If

                End If

                ' Delivery note, material receipt note and the Unassemble and PST registers need
                ' STANDARD_Edition. Sales, sales return, purchase, purchase return, transfer and
                ' journal registers need only Basic_Edition.
                If CurrentEdition >= STANDARD_Edition Then
                    If ConfUserControl.ReportDetails.InvRegStdStockDeliveryNoteRegister = True Then
                        objNode1(0).Nodes.Add("InvRegStdStockDeliveryNoteRegister", "Delivery Note Register", 1, 1)
                    End If
                End If
                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.InvRegStdSalesRegister = True Then
                        objNode1(0).Nodes.Add("InvRegStdSalesRegister", "Sales Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= STANDARD_Edition Then
                    objNode1(0).Nodes.Add("", "Packing List Register", 1, 1)
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.InvRegStdSalesReturnRegister = True Then
                        objNode1(0).Nodes.Add("InvRegStdSalesReturnRegister", "Sales Return Register", 1, 1)
                    End If
                End If

                ' The gate pass out register needs the gate pass system. The gate pass in register
                ' is in a separate block further down on the same switch, so the two are placed
                ' apart in the list.
                If GlobalConstant.ConfInventoryVij.EnableGatePassSystem = True Then
                    If ConfUserControl.ReportDetails.GatePassOutRegister = True Then
                        objNode1(0).Nodes.Add("GatePassOutRegister", "Gate Pass Out Register", 1, 1)
                    End If
                End If

                If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                    If CurrentEdition >= STANDARD_Edition Then
                        objNode1(0).Nodes.Add("", "Purchase Quotation Register", 1, 1)
                    End If
                End If

                If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                    If CurrentEdition >= STANDARD_Edition Then
                        objNode1(0).Nodes.Add("", "Purchase Order Register", 1, 1)
                    End If
                End If
                '-------------

                If GlobalConstant.ConfInventoryVij.EnableGatePassSystem = True Then
                    If ConfUserControl.ReportDetails.GatePassRegister = True Then
                        objNode1(0).Nodes.Add("GatePassRegister", "Gate Pass In Register", 1, 1)
                    End If
                End If
                If CurrentEdition >= STANDARD_Edition Then
                    If ConfUserControl.ReportDetails.InvRegStdStockMaterialRcvdNoteRegister = True Then
                        objNode1(0).Nodes.Add("InvRegStdStockMaterialRcvdNoteRegister", "Material Receipt Note Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.InvRegStdPurchaseRegister = True Then
                        objNode1(0).Nodes.Add("InvRegStdPurchaseRegister", "Purchase Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.InvRegStdPurchaseReturnRegister = True Then
                        objNode1(0).Nodes.Add("InvRegStdPurchaseReturnRegister", "Purchase Return Register", 1, 1)
                    End If
                End If

                ' The indent register needs the indent switch and an edition strictly above
                ' STANDARD_Edition.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And CurrentEdition > STANDARD_Edition Then
                    If ConfUserControl.ReportDetails.IndentRegister = True Then
                        objNode1(0).Nodes.Add("IndentRegister", "Indent Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.InvRegStdStockTransferRegister = True Then
                        objNode1(0).Nodes.Add("InvRegStdStockTransferRegister", "Stock Transfer Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.InvRegStdStockJournalRegister = True Then
                        objNode1(0).Nodes.Add("InvRegStdStockJournalRegister", "Stock Journal Register", 1, 1)
                    End If
                End If

                '---------------
                If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And CurrentEdition > STANDARD_Edition Then
                    If ConfUserControl.ReportDetails.WorkOrderRegister = True Then
                        objNode1(0).Nodes.Add("WorkOrderRegister", "Work Order Register", 1, 1)
                    End If
                End If
                ' The job work transfer register checks three things, outside in: the
                ' direct-transfer setting of outward job work, Basic_Edition, then the right
                ' together with STANDARD_Edition. All must be True.
                If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer = True Then
                    If CurrentEdition >= Basic_Edition Then
                        If ConfUserControl.ReportDetails.InvRegStdJobWorkTransferRegister = True And CurrentEdition >= STANDARD_Edition Then
                            objNode1(0).Nodes.Add("InvRegStdJobWorkTransferRegister", "Job Work Transfer Register", 1, 1)
                        End If
                    End If
                End If

                ' The open job card register is decided by the job card switch and
                ' STANDARD_Edition alone. It has an empty key like the other entries without
                ' rights.
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then


                    If CurrentEdition >= STANDARD_Edition Then

                        objNode1(0).Nodes.Add("", "Open Job Card Register", 1, 1)

                    End If
                End If


                ' The production register follows the same layered pattern under the manufacturing
                ' switch.
                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True Then
                    If CurrentEdition >= Basic_Edition Then
                        If ConfUserControl.ReportDetails.InvRegStdProductionRegister = True And CurrentEdition >= STANDARD_Edition Then
                            objNode1(0).Nodes.Add("InvRegStdProductionRegister", "Production Register", 1, 1)
                        End If
                    End If
                End If

                ' Internal challan registers need the internal challan system; issue and receipt
                ' are gated by separate rights.
                If GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = True Then
                    If ConfUserControl.ReportDetails.InternalChallanIssueProcessRegister = True Then
                        objNode1(0).Nodes.Add("InternalChallanIssueProcessRegister", "Internal Challan Issue Register", 1, 1)
                    End If
                    If ConfUserControl.ReportDetails.InternalChallanReceivedProcessregister = True Then
                        objNode1(0).Nodes.Add("InternalChallanReceivedProcessregister", "Internal Challan Receipt Register", 1, 1)
                    End If
                End If

                If CurrentEdition >= STANDARD_Edition Then
                    objNode1(0).Nodes.Add("", "Unassemble Register", 1, 1)
                End If

                ' The operands are written in reverse order, but the test means CurrentEdition >=
                ' STANDARD_Edition, the same as the tests around it.
                If STANDARD_Edition <= CurrentEdition Then
                    If ConfUserControl.ReportDetails.PSTRegister = True Then
                        objNode1(0).Nodes.Add("PSTRegister", "PST Register", 1, 1)
                    End If
                End If

            End If


            ' Stock Summaries needs its right and an edition strictly above STANDARD_Edition. No
            ' entries are added under it here, so the group appears with no children.
            If ConfUserControl.ReportDetails.StockSummaries = True And CurrentEdition > STANDARD_Edition Then

                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("StockSummaries", "Stock Summaries", 0)
                objNode1 = DispTV.Nodes.Find("StockSummaries", True)

            End If

            '-------Batch Wise report-----------------
            If ConfUserControl.ReportDetails.BatchWiseReport = True Then
                ' Batch reports need the batch feature and STANDARD_Edition. When they pass, the
                ' entries are filtered by rights. The supplier batch stock entry also needs the
                ' MaintainSupplier batch setting.
                If GlobalConstant.ConfInventoryVij.EnableBatch = True And CurrentEdition >= STANDARD_Edition Then


                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("BatchWiseReport", "Batch Wise Report", 0)
                    objNode1 = DispTV.Nodes.Find("BatchWiseReport", True)

                    ' Each batch entry key matches its right name, so the Name of a selected node
                    ' matches the ReportDetails flag that allowed it.
                    If ConfUserControl.ReportDetails.ItemBatchNoStk = True Then
                        objNode1(0).Nodes.Add("ItemBatchNoStk", "Batch Wise Stock", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.BatchRefDtl = True Then
                        objNode1(0).Nodes.Add("BatchRefDtl", "Batch Wise Ledger", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.BatchExp = True Then
                        objNode1(0).Nodes.Add("BatchExp", "Batch Expiry Report", 1, 1)
                    End If


                    If ConfUserControl.ReportDetails.BatchAgeing = True Then
                        objNode1(0).Nodes.Add("BatchAgeing", "Batch Wise Ageing", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.OnAccBatchEntry = True Then
                        objNode1(0).Nodes.Add("OnAccBatchEntry", "On Account Batch Nos.", 1, 1)
                    End If

                    If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSupplier = True Then
                        If ConfUserControl.ReportDetails.SupplierBatchNoStk = True Then
                            objNode1(0).Nodes.Add("SupplierBatchNoStk", "Supplier Batch No Stock", 1, 1)
                        End If
                    End If

                End If
            End If


            '--------------Parameter Wise stock----------------------
            If ConfUserControl.ReportDetails.ParameterWiseReports = True Then
                ' Parameter reports need the parameter feature and STANDARD_Edition. Inside, the
                ' three critical-level entries share one setting, supplier stock has another, and
                ' the lot entries a third.
                If GlobalConstant.ConfInventoryVij.ParameterDetails = True And CurrentEdition >= STANDARD_Edition Then


                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("ParameterWiseReports", "Parameter Wise Reports", 0)
                    objNode1 = DispTV.Nodes.Find("ParameterWiseReports", True)

                    If ConfUserControl.ReportDetails.ClBalanceOnly = True Then
                        objNode1(0).Nodes.Add("ClBalanceOnly", "Parameterized Stock (Normal)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.ClDetailed = True Then
                        objNode1(0).Nodes.Add("ClDetailed", "Parameterized Stock (Detailed)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.ClAutoconfigured = True Then
                        objNode1(0).Nodes.Add("ClAutoconfigured", "Parameterized Stock (Columner)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.ParameterizedStockLedger = True Then
                        objNode1(0).Nodes.Add("ParameterizedStockLedger", "Parameterized Stock Ledger", 1, 1)
                    End If


                    If ConfUserControl.ReportDetails.ParameterizedAgeing = True Then
                        objNode1(0).Nodes.Add("ParameterizedAgeing", "Parameterized Stock Ageing", 1, 1)
                    End If
                    ' Minimum, reorder and maximum levels are offered only when critical levels
                    ' are kept per parameter. Each then needs its own right.
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevel = True Then

                        If ConfUserControl.ReportDetails.Minimum = True Then
                            objNode1(0).Nodes.Add("Minimum", "Parameterized Minimum Levels", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.Reorder = True Then
                            objNode1(0).Nodes.Add("Reorder", "Parameterized Reorder Levels", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.Maximum = True Then
                            objNode1(0).Nodes.Add("Maximum", "Parameterized Maximum Levels", 1, 1)
                        End If
                    End If

                    If ConfUserControl.ReportDetails.ParameterTransactionReport = True Then
                        objNode1(0).Nodes.Add("ParameterTransactionReport", "Parameterized Transactions", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.OnAccParameterEntry = True Then
                        objNode1(0).Nodes.Add("OnAccParameterEntry", "On Account Parameters", 1, 1)
                    End If

                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then
                        If ConfUserControl.ReportDetails.Supplierwiseparameterstock = True Then
                            objNode1(0).Nodes.Add("Supplierwiseparameterstock", "Supplier Wise Parameter Stock", 1, 1)
                        End If
                    End If

                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
                        If ConfUserControl.ReportDetails.LotNoWiseReport = True Then
                            objNode1(0).Nodes.Add("LotNoWiseReport", "Lot No. Wise Stock", 1, 1)
                        End If

                        ' Lot Number Ledger is gated by LotNoWiseReport, the same right as Lot No.
                        ' Wise Stock just above, so the two always appear together.
                        If ConfUserControl.ReportDetails.LotNoWiseReport = True Then
                            objNode1(0).Nodes.Add("LotNumberLeger", "Lot Number Ledger", 1, 1)
                        End If
                    End If
                End If


            End If
            '-------------------------------

            '---------Barcode Closing Stock-------------------
            If ConfUserControl.ReportDetails.BCNWiseClosingStock = True Then
                ' Barcode (UBC) reports need parameters and barcode maintenance enabled, and then
                ' a ParaTypeBatch of 0 or 2.
                If GlobalConstant.ConfInventoryVij.ParameterDetails = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then
                    ' ParaTypeBatch selects which barcode groups appear. 0 gives only this UBC
                    ' group, and 1 gives only the Parameter Batch group further down. 2 passes
                    ' both tests, so both groups are built, and any other value gives neither.
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 Or _
                                 GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2 Then

                        ' The UBC group holds five entries, each behind its own right. The group
                        ' itself is added as soon as the ParaTypeBatch test passes.
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("BCNWiseClosingStock", "Barcode Reports (UBC)", 0)
                        objNode1 = DispTV.Nodes.Find("BCNWiseClosingStock", True)

                        If ConfUserControl.ReportDetails.BarcodeStock = True Then
                            objNode1(0).Nodes.Add("BarcodeStock", "Barcode Stock (Normal)", 1, 1)
                        End If


                        If ConfUserControl.ReportDetails.BarcodeStock_Detailed = True Then
                            objNode1(0).Nodes.Add("BarcodeStock_Detailed", "Barcode Stock Detailed", 1, 1)
                        End If


                        If ConfUserControl.ReportDetails.BCNWiseOpeningStock = True Then
                            objNode1(0).Nodes.Add("BCNWiseOpeningStock", "UBC Wise Opening Stock", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.BarcodeWiseAgeing = True Then
                            objNode1(0).Nodes.Add("BarcodeWiseAgeing", "Barcode Wise Ageing", 1, 1)

                        End If

                        If ConfUserControl.ReportDetails.ParameterBcnNoWise = True Then
                            objNode1(0).Nodes.Add("ParameterBcnNoWise", "UBC Ledger", 1, 1)
                        End If

                    End If


                End If


            End If

            '----------------Parameter Batch Wise Reports----------------
            If ConfUserControl.ReportDetails.ParameterBatchWiseReports = True Then

                ' Same parameter and barcode switches as the UBC block, but accepting
                ' ParaTypeBatch 1 or 2. With the value 2, Barcode Reports and Parameter Batch Wise
                ' Reports sit side by side under Inventory.
                If GlobalConstant.ConfInventoryVij.ParameterDetails = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then

                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 Or _
                      GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2 Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("ParameterBatchWiseReports", "Parameter Batch Wise Reports", 0)
                        objNode1 = DispTV.Nodes.Find("ParameterBatchWiseReports", True)

                        If ConfUserControl.ReportDetails.ParameterItemBatchNoStk = True Then
                            objNode1(0).Nodes.Add("ParameterItemBatchNoStk", "Item wise Batch No Stock", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.ParameterBatchRefDtl = True Then
                            objNode1(0).Nodes.Add("ParameterBatchRefDtl", "Batch Reference Details", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.ParameterBatchAgeing = True Then
                            objNode1(0).Nodes.Add("ParameterBatchAgeing", "Batch Wise Ageing", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.ParameterBatchExp = True Then
                            objNode1(0).Nodes.Add("ParameterBatchExp", "Batch Expiry", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.ParameterBatchNoWise = True Then
                            objNode1(0).Nodes.Add("ParameterBatchNoWise", "Batch No. Wise Report", 1, 1)
                        End If
                    End If

                End If
            End If

            '--------Serial Number Wise Report-----------------------------
            If ConfUserControl.ReportDetails.SerialNumberWiseReports = True Then
                ' Serial number reports need the serial number feature and STANDARD_Edition.
                ' Supplier serial reporting also needs the supplier-name setting for serial
                ' numbers.
                If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True And CurrentEdition >= STANDARD_Edition Then

                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("SerialNumberWiseReports", "Serial Number Wise Reports", 0)
                    objNode1 = DispTV.Nodes.Find("SerialNumberWiseReports", True)

                    If ConfUserControl.ReportDetails.ItemSerialNoStk = True Then
                        objNode1(0).Nodes.Add("ItemSerialNoStk", "Serial No. Wise Stock", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.ItemSerialNoHis = True Then
                        objNode1(0).Nodes.Add("ItemSerialNoHis", "Serial No. History", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.SerialAgeing = True Then
                        objNode1(0).Nodes.Add("SerialAgeing", "Serial No. Ageing", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.ItemSerialNoDuplicate = True Then
                        objNode1(0).Nodes.Add("ItemSerialNoDuplicate", "Duplicate Serial Nos.", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.OnAccSrNoEntry = True Then
                        objNode1(0).Nodes.Add("OnAccSrNoEntry", "On Account Serial Nos.", 1, 1)
                    End If

                    If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainNameofSupplier = True Then
                        If ConfUserControl.ReportDetails.SupplierSerialNoStk = True Then
                            objNode1(0).Nodes.Add("SupplierSerialNoStk", "Supplier Serial No Reporting", 1, 1)
                        End If
                    End If
                End If

            End If

            '---------------------------------------------
            '----------MRP WISE BREAKUPS----------------
            If ConfUserControl.ReportDetails.MRPWiseReports = True Then
                ' MRP-wise reports need only the MRP feature switch and the group right, with no
                ' edition floor.
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("MRPWiseReports", "MRP Wise Reports", 0)
                    objNode1 = DispTV.Nodes.Find("MRPWiseReports", True)

                    If ConfUserControl.ReportDetails.MRPBalanceOnly = True Then
                        objNode1(0).Nodes.Add("MRPBalanceOnly", "MRP Wise Stock (Normal)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.MRPDetailed = True Then
                        objNode1(0).Nodes.Add("MRPDetailed", "MRP Wise Stock (Detailed)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.MRPWiseStockLedger = True Then
                        objNode1(0).Nodes.Add("MRPWiseStockLedger", "MRP Wise Ledger", 1, 1)
                    End If

                End If

            End If

            '------------------------------------------------
            '------------------FREE QTY DETAILS-------------
            If ConfUserControl.ReportDetails.FreeQtyDetails1 = True Then
                ' Free quantity reports appear only when free quantity in vouchers is enabled. The
                ' item and party views each have their own right.
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("FreeQtyDetails1", "Free Qty. Details", 0)
                    objNode1 = DispTV.Nodes.Find("FreeQtyDetails1", True)

                    If ConfUserControl.ReportDetails.FreeQtyDetailsItemWise = True Then
                        objNode1(0).Nodes.Add("FreeQtyDetailsItemWise", "Item Wise", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.FreeQtyDetailsPartyWise = True Then
                        objNode1(0).Nodes.Add("FreeQtyDetailsPartyWise", "Party Wise", 1, 1)
                    End If
                End If
            End If
            '----------------------------------------------

            If ConfUserControl.ReportDetails.CriticalLevelReports = True Then

                ' Critical level reports need only the group right. No feature switch or edition
                ' check applies to the group or its three entries.
                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("CriticalLevelReports", "Critical Level Reports", 0)
                objNode1 = DispTV.Nodes.Find("CriticalLevelReports", True)

                If ConfUserControl.ReportDetails.ItemCriticalMinimumLevel = True Then
                    objNode1(0).Nodes.Add("ItemCriticalMinimumLevel", "Minimum Level (Item Wise)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ItemCriticalReorderLevel = True Then
                    objNode1(0).Nodes.Add("ItemCriticalReorderLevel", "Reorder Level (Item Wise)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ItemCriticalMaximumLevel = True Then
                    objNode1(0).Nodes.Add("ItemCriticalMaximumLevel", "Maximum Level (Item Wise)", 1, 1)
                End If

            End If
            '--------------------------PHYSICAL STOCK TAKING REPORT-----------------
            If ConfUserControl.ReportDetails.PhysicalStockReports = True Then

                ' Physical stock reports, like critical levels, depend only on rights.
                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("PhysicalStockReports", "Physical Stock Reports", 0)
                objNode1 = DispTV.Nodes.Find("PhysicalStockReports", True)

                If ConfUserControl.ReportDetails.PSTSummaryWithStock = True Then
                    objNode1(0).Nodes.Add("PSTSummaryWithStock", "PST Summary with Stock", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ItemsMissingInPST = True Then
                    objNode1(0).Nodes.Add("ItemsMissingInPST", "Items Missing in PST", 1, 1)
                End If

            End If

            '----------------------------------------------
            If CurrentEdition > ERP_Edition Then
                ' Added straight under the Inventory category with an empty key, only when the
                ' edition is strictly above ERP_Edition. objNode still refers to Inventory Reports
                ' because no sub-group block in this branch assigns it.
                objNode(0).Nodes.Add("", "Stock Summary & Registers", 1, 1)
            End If

        End If


        ' The Advanced Inventory category needs its right and STANDARD_Edition. Its sub-groups
        ' check features at two levels: a group appears if either related switch is on, and each
        ' entry then checks the switch for its own side.
        If ConfUserControl.ReportDetails.AdvanceInventoryReports = True Then
            If CurrentEdition >= STANDARD_Edition Then

                DispTV.Nodes.Add("AdvanceInventoryReports", "Advance Inventory Reports", 0)
                objNode = DispTV.Nodes.Find("AdvanceInventoryReports", True)

                If ConfUserControl.ReportDetails.QuotationReports = True Then
                    ' The quotation group is built when sales or purchase quotations are enabled.
                    ' With only one enabled, the group shows only that side's entries.
                    If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Or GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("QuotationReports", "Quotation Reports", 0)
                        objNode1 = DispTV.Nodes.Find("QuotationReports", True)

                        ' The sales quotation entries are each wrapped in their own test on
                        ' EnableSalePurcQuotation, and the purchase ones on EnablePurcQuotation.
                        ' With both switches on and all rights True, the group holds eight
                        ' entries.
                        If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then

                            If ConfUserControl.ReportDetails.SalesQuotation = True Then
                                objNode1(0).Nodes.Add("SalesQuotation", "Sales Quotation Statement", 1, 1)
                            End If

                        End If

                        If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then

                            If ConfUserControl.ReportDetails.SaleQuotationsPartyWise = True Then
                                objNode1(0).Nodes.Add("SaleQuotationsPartyWise", "Pending Sales Quotations (Party Wise)", 1, 1)
                            End If

                        End If
                        If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then

                            If ConfUserControl.ReportDetails.SaleQuotationsItemWise = True Then
                                objNode1(0).Nodes.Add("SaleQuotationsItemWise", "Pending Sales Quotations (Item Wise)", 1, 1)
                            End If

                        End If
                        If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then

                            If ConfUserControl.ReportDetails.PurcQuotation = True Then
                                objNode1(0).Nodes.Add("PurcQuotation", "Purchase Quotation Statement", 1, 1)
                            End If

                        End If
                        If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then

                            If ConfUserControl.ReportDetails.PurcQuotationsPartyWise = True Then
                                objNode1(0).Nodes.Add("PurcQuotationsPartyWise", "Pending Purchase Quotations (Party Wise)", 1, 1)
                            End If
                        End If
                        If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then

                            If ConfUserControl.ReportDetails.PurcQuotationsItemWise = True Then
                                objNode1(0).Nodes.Add("PurcQuotationsItemWise", "Pending Purchase Quotations (Item Wise)", 1, 1)
                            End If
                        End If

                        If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then

                            If ConfUserControl.ReportDetails.PartyWise = True Then
                                objNode1(0).Nodes.Add("PartyWise", "Compare Purchase Quotations (Party Wise)", 1, 1)
                            End If
                        End If

                        If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then

                            If ConfUserControl.ReportDetails.ItemWise = True Then
                                objNode1(0).Nodes.Add("ItemWise", "Compare Purchase Quotations (Item Wise)", 1, 1)
                            End If
                        End If
                    End If
                End If
                If ConfUserControl.ReportDetails.OrderReports = True Then
                    ' Orders follow the same split. The group needs either order switch, then
                    ' sales entries need the sales order switch and purchase entries the purchase
                    ' order switch.
                    If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Or GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("OrderReports", "Order Reports", 0)
                        objNode1 = DispTV.Nodes.Find("OrderReports", True)

                        If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then

                            If ConfUserControl.ReportDetails.SalesOrder = True Then
                                objNode1(0).Nodes.Add("SalesOrder", "Sales Order Statement", 1, 1)
                            End If
                        End If

                        If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then

                            If ConfUserControl.ReportDetails.SaleOrdersPartyWise = True Then
                                objNode1(0).Nodes.Add("SaleOrdersPartyWise", "Pending Sales Orders (Party Wise)", 1, 1)
                            End If

                        End If
                        If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then

                            If ConfUserControl.ReportDetails.SaleOrdersItemWise = True Then
                                objNode1(0).Nodes.Add("SaleOrdersItemWise", "Pending Sales Orders (Item Wise)", 1, 1)
                            End If

                        End If

                        If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then

                            If ConfUserControl.ReportDetails.PurcOrder = True Then
                                objNode1(0).Nodes.Add("PurcOrder", "Purchase Order Statement", 1, 1)
                            End If

                        End If
                        If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then

                            If ConfUserControl.ReportDetails.PurcOrdersPartyWise = True Then
                                objNode1(0).Nodes.Add("PurcOrdersPartyWise", "Pending Purchase Orders (Party Wise)", 1, 1)
                            End If
                        End If
                        If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then

                            If ConfUserControl.ReportDetails.PurcOrdersItemWise = True Then
                                objNode1(0).Nodes.Add("PurcOrdersItemWise", "Pending Purchase Orders (Item Wise)", 1, 1)
                            End If
                        End If
                    End If
                End If

                ' The delivery note group needs the challan right and STANDARD_Edition. Only the
                ' three sales challan entries depend on EnableSalePurChallan, so the RGP entries
                ' below still show with challans turned off.
                If ConfUserControl.ReportDetails.ChallanReports = True Then

                    If CurrentEdition >= STANDARD_Edition Then

                        ' The key SaleChallanReports is not the name of the ChallanReports right
                        ' that gates it. The receipt-side group below is keyed
                        ' PurchaseChallanReports under the same right.
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("SaleChallanReports", "Delivery Note Reports", 0)
                        objNode1 = DispTV.Nodes.Find("SaleChallanReports", True)

                        If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then

                            If ConfUserControl.ReportDetails.SaleChallan = True Then
                                objNode1(0).Nodes.Add("SaleChallan", "Sales Challan Statement", 1, 1)
                            End If

                            If ConfUserControl.ReportDetails.SaleChallanPartywise = True Then
                                objNode1(0).Nodes.Add("SaleChallanPartywise", "Pending Sales Challan (Party Wise)", 1, 1)
                            End If

                            If ConfUserControl.ReportDetails.SaleChallanItemwise = True Then
                                objNode1(0).Nodes.Add("SaleChallanItemwise", "Pending Sales Challan (Item Wise)", 1, 1)
                            End If
                        End If

                        ' RGP Statement is added without a right check once the group exists.
                        objNode1(0).Nodes.Add("RGPstatement", "RGP Statement", 1, 1)

                        If ConfUserControl.ReportDetails.ReturnableMaterialIssue = True Then

                            objNode1(0).Nodes.Add("ReturnableMaterialIssue", "Pending RGP (Party Wise)", 1, 1)

                        End If

                        If ConfUserControl.ReportDetails.PendingDeliveryNoteRep = True Then

                            objNode1(0).Nodes.Add("PendingDeliveryNoteRep", "Pending RGP (Item Wise)", 1, 1)

                        End If
                        If ConfUserControl.ReportDetails.NonReturnableMaterialIssue = True Then

                            objNode1(0).Nodes.Add("NonReturnableMaterialIssue", "NRGP (Delivery) Register", 1, 1)

                        End If

                    End If

                End If


                ' The same ChallanReports right also builds this second group for material receipt
                ' notes, so the two challan groups appear or disappear together.
                If ConfUserControl.ReportDetails.ChallanReports = True Then
                    If CurrentEdition >= STANDARD_Edition Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("PurchaseChallanReports", "Material Receipt Note Reports", 0)
                        objNode1 = DispTV.Nodes.Find("PurchaseChallanReports", True)
                        If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then


                            If ConfUserControl.ReportDetails.PurcChallan = True Then
                                objNode1(0).Nodes.Add("PurcChallan", "Purchase Challan Statement", 1, 1)
                            End If

                            If ConfUserControl.ReportDetails.PurcChallanPartywise = True Then
                                objNode1(0).Nodes.Add("PurcChallanPartywise", "Pending Purchase Challan (Party Wise)", 1, 1)
                            End If

                            If ConfUserControl.ReportDetails.PurcChallanItemwise = True Then
                                objNode1(0).Nodes.Add("PurcChallanItemwise", "Pending Purchase Challan (Item Wise)", 1, 1)
                            End If
                        End If


                        If ConfUserControl.ReportDetails.MaterialReceiptNoteStatement = True Then
                            objNode1(0).Nodes.Add("MaterialReceiptNoteStatement", "RGP Statement", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.ReturnableMaterialRcv = True Then
                            objNode1(0).Nodes.Add("ReturnableMaterialRcv", "Pending RGP (Party Wise)", 1, 1)

                        End If
                        If ConfUserControl.ReportDetails.PendingMaterialReceiptNoteRep = True Then
                            objNode1(0).Nodes.Add("PendingMaterialReceiptNoteRep", "Pending RGP (Item Wise)", 1, 1)
                        End If
                        ' The NRGP (MRN) entry is gated by NonReturnableMaterialIssue, the same
                        ' right used for the delivery-side NRGP entry, while its key is
                        ' NonReturnableMaterialRcv.
                        If ConfUserControl.ReportDetails.NonReturnableMaterialIssue = True Then
                            objNode1(0).Nodes.Add("NonReturnableMaterialRcv", "NRGP (MRN) Register", 1, 1)
                        End If
                    End If
                End If

                'Internal Challan System
                If GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = True Then
                    ' Internal challan reports need the internal challan system, the group right
                    ' and STANDARD_Edition, checked in that nesting order.
                    If ConfUserControl.ReportDetails.InternalChallanReports = True Then
                        If CurrentEdition >= STANDARD_Edition Then

                            DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("InternalChallanReports", "Internal Challan Reports", 0)
                            objNode1 = DispTV.Nodes.Find("InternalChallanReports", True)

                            If ConfUserControl.ReportDetails.InternalChallanStatement = True Then
                                objNode1(0).Nodes.Add("InternalChallanStatement", "Internal Challan Statement", 1, 1)

                            End If

                            If ConfUserControl.ReportDetails.PendingInternalChallanItemwise = True Then
                                objNode1(0).Nodes.Add("PendingInternalChallanItemwise", "Pending Internal Challans ", 1, 1)

                            End If

                            If ConfUserControl.ReportDetails.PendingInternalChallanMCwise = True Then
                                objNode1(0).Nodes.Add("PendingInternalChallanMCwise", "Pending IC (MC Wise)", 1, 1)
                            End If

                            If ConfUserControl.ReportDetails.InternalChallanStatementProcess = True Then
                                objNode1(0).Nodes.Add("InternalChallanStatementProcess", "Internal Challan Process Statement", 1, 1)

                            End If

                            If ConfUserControl.ReportDetails.PendingInternalChallanProcessItemwise = True Then
                                objNode1(0).Nodes.Add("PendingInternalChallanProcessItemwise", "Pending IC (Item Process Wise)", 1, 1)

                            End If

                            If ConfUserControl.ReportDetails.PendingInternalChallanProcessMCwise = True Then
                                objNode1(0).Nodes.Add("PendingInternalChallanProcessMCwise", "Pending IC (MC Process Wise)", 1, 1)
                            End If
                        End If
                    End If
                End If
                If ConfUserControl.ReportDetails.IndentReports = True Then
                    ' Indent reports need the indent switch and an edition strictly above
                    ' STANDARD_Edition. The purchase requisition and production order entries each
                    ' add a further indent setting.
                    If GlobalConstant.ConfInventoryVij.EnableIndent = True And CurrentEdition > STANDARD_Edition Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("IndentReports", "Indent Reports", 0)
                        objNode1 = DispTV.Nodes.Find("IndentReports", True)

                        If ConfUserControl.ReportDetails.IndentwiseStatementReport = True Then
                            objNode1(0).Nodes.Add("IndentwiseStatementReport", "Indent Statement", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PendingIndentReport = True Then
                            objNode1(0).Nodes.Add("PendingIndentReport", "Pending Indents (In-House)", 1, 1)
                        End If

                        If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                            If ConfUserControl.ReportDetails.IndentwiseStatementReportPurReq = True Then
                                objNode1(0).Nodes.Add("IndentwiseStatementReportPurReq", "Pending Indents (Purchase Requisitions)", 1, 1)
                            End If
                        End If


                        If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True Then
                            If ConfUserControl.ReportDetails.IndentwiseStatementReportPrdOrd = True Then
                                objNode1(0).Nodes.Add("IndentwiseStatementReportPrdOrd", "Pending Indents (Production Order)", 1, 1)
                            End If
                        End If
                    End If
                End If

                ' Inward job work reports need only the job work switch and the right, with no
                ' edition test.
                If ConfUserControl.ReportDetails.JobWorkInReports = True Then
                    If GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("JobWorkInReports", "Job Work In Reports", 0)
                        objNode1 = DispTV.Nodes.Find("JobWorkInReports", True)

                        If ConfUserControl.ReportDetails.JobWorkInStatement = True Then
                            objNode1(0).Nodes.Add("JobWorkInStatement", "Job Work Statement (In-House)", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PendingJobWorkInItemwise = True Then
                            objNode1(0).Nodes.Add("PendingJobWorkInItemwise", "Pending Job Work In-house (Item Wise)", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PendingJobWorkInPartywise = True Then
                            objNode1(0).Nodes.Add("PendingJobWorkInPartywise", "Pending Job Work In-house (Party Wise)", 1, 1)
                        End If


                        ' The FG statement is added without a right once the inward group exists.
                        objNode1(0).Nodes.Add("Pending_job_charges_statement_sale", "Job Work In statement (FG)", 1, 1)

                        ' Pending job work sales needs the bill-reference-for-MR setting of inward
                        ' job work as well as its right.
                        If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_EnableBillRefForMR = True Then
                            If ConfUserControl.ReportDetails.PendingJobChargesChallansSale = True Then
                                objNode1(0).Nodes.Add("PendingJobChargesChallansSale", "Pending Job Work Sales", 1, 1)
                            End If
                        End If


                        If ConfUserControl.ReportDetails.PendingfinishgoodsItemwise = True Then
                            objNode1(0).Nodes.Add("PendingfinishgoodsItemwise", "Pending FG IH (Item Wise)", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PendingfinishgoodsPartywise = True Then
                            objNode1(0).Nodes.Add("PendingfinishgoodsPartywise", "Pending FG IH (Party Wise)", 1, 1)
                        End If

                        ' The three job order entries each repeat the EnableJobOrderIn test, so
                        ' all three are dropped together when inward job orders are off.
                        If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = True Then

                            If ConfUserControl.ReportDetails.JobWorkInStatementOrder = True Then
                                objNode1(0).Nodes.Add("JobWorkInStatementOrder", "Job Work Order IH Statement", 1, 1)
                            End If
                        End If

                        If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = True Then
                            If ConfUserControl.ReportDetails.PendingJobWorkInItemwiseOrder = True Then
                                objNode1(0).Nodes.Add("PendingJobWorkInItemwiseOrder", "Pending JW Order IH (Item Wise)", 1, 1)
                            End If
                        End If
                        If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = True Then
                            If ConfUserControl.ReportDetails.PendingJobWorkInPartywiseOrder = True Then
                                objNode1(0).Nodes.Add("PendingJobWorkInPartywiseOrder", "Pending JW Order IH (Party Wise)", 1, 1)
                            End If
                        End If
                    End If
                End If

                ' Outward job work uses a separate switch, EnableJobWorkOutSite, so the inward and
                ' outward groups can appear independently.
                If ConfUserControl.ReportDetails.JobWorkOutReports = True Then
                    If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("JobWorkOutReports", "Job Work Out Reports", 0)
                        objNode1 = DispTV.Nodes.Find("JobWorkOutReports", True)


                        If ConfUserControl.ReportDetails.JobWorkOutStatement = True Then
                            objNode1(0).Nodes.Add("JobWorkOutStatement", "Job Work Statement (Out Side)", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PendingJobWorkOutItemwise = True Then
                            objNode1(0).Nodes.Add("PendingJobWorkOutItemwise", "Pending Job Work Out Side (Item Wise)", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PendingJobWorkOutPartywise = True Then
                            objNode1(0).Nodes.Add("PendingJobWorkOutPartywise", "Pending Job Work Out Side (Party Wise)", 1, 1)
                        End If

                        ' The pending job charges entry is added if either the outward
                        ' purchase-reference setting or the inward bill-reference setting is on.
                        ' It has no right check.
                        If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR = True Or GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_EnableBillRefForMR = True Then
                            objNode1(0).Nodes.Add("Pending_job_charges_statement", "Pending Job Charges Statement (OUT)", 1, 1)
                        End If

                        ' The outward FG statement is added without a right once the outward group
                        ' exists.
                        objNode1(0).Nodes.Add("job_work_statementfg", "Job Work Statement (FG)", 1, 1)
                        If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR = True Then
                        End If

                        If ConfUserControl.ReportDetails.PendingfinishgoodsoutItemwise = True Then
                            objNode1(0).Nodes.Add("PendingfinishgoodsoutItemwise", "Pending FG Out (Item Wise)", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PendingfinishgoodsOutPartywise = True Then
                            objNode1(0).Nodes.Add("PendingfinishgoodsOutPartywise", "Pending FG Out (Party Wise)", 1, 1)
                        End If

                        ' The outward job order entries depend on EnableJobOrderOut, the outward
                        ' counterpart of the inward job order setting.
                        If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then

                            If ConfUserControl.ReportDetails.JobWorkOutStatementOrder = True Then
                                objNode1(0).Nodes.Add("JobWorkOutStatementOrder", "JW Order Out Statement", 1, 1)
                            End If

                        End If
                        If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                            If ConfUserControl.ReportDetails.PendingJobWorkOutItemwiseOrder = True Then
                                objNode1(0).Nodes.Add("PendingJobWorkOutItemwiseOrder", "Pending JW Order Out (Item Wise)", 1, 1)
                            End If
                        End If
                        If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                            If ConfUserControl.ReportDetails.PendingJobWorkOutPartywiseOrder = True Then
                                objNode1(0).Nodes.Add("PendingJobWorkOutPartywiseOrder", "Pending JW Order Out (Party Wise)", 1, 1)
                            End If
                        End If
                    End If
                End If

                'if Packing list is maintain then packing status & Statement reports are showed 
                If GlobalConstant.ConfInventoryVij.EnablePackingList = True Then
                    ' Packing reports need the packing list switch, tested first, and then the
                    ' group right.
                    If ConfUserControl.ReportDetails.PackingReports = True Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("PackingReports", "Packing Reports", 0)
                        objNode1 = DispTV.Nodes.Find("PackingReports", True)

                        If ConfUserControl.ReportDetails.VoucherWisePackingStatus = True Then

                            objNode1(0).Nodes.Add("VoucherWisePackingStatus", "Packing Status Report", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.VoucherWisePackingStatement = True Then
                            objNode1(0).Nodes.Add("VoucherWisePackingStatement", "Packing Statement", 1, 1)

                        End If

                    End If
                End If
                '********************
                'GATE PASS REPORTS
                If ConfUserControl.ReportDetails.GatePassReports = True Then
                    ' Gate pass reports need the gate pass system. Both statements inside are
                    ' added without rights of their own.
                    If GlobalConstant.ConfInventoryVij.EnableGatePassSystem = True Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("GatePassReports", "Gate Pass Reports", 0)
                        objNode1 = DispTV.Nodes.Find("GatePassReports", True)

                        objNode1(0).Nodes.Add("PendingGatePassInlist", "Gate Pass In Statement", 1, 1)
                        objNode1(0).Nodes.Add("PendingGatePassOutlist", "Gate Pass Out Statement", 1, 1)


                    End If

                End If


            End If
        End If

        ' Quality check reports test only the quality switch, with no right. objNode is not
        ' assigned here, so the group goes under whichever category objNode last held. That
        ' depends on which earlier category blocks ran: Advanced Inventory Reports when it was
        ' built, otherwise the last earlier category found.
        If GlobalConstant.ConfInventoryVij.EnableQtySystem = True Then
            ' Find with True locates qualityreport wherever the previous line placed it, so
            ' objNode1 refers to the new group whatever parent was chosen.
            DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("qualityreport", "Quality Check Reports", 0)
            objNode1 = DispTV.Nodes.Find("qualityreport", True)

            objNode1(0).Nodes.Add("QualityCheckStatus", "Quality Check Status Report ", 1, 1)
            objNode1(0).Nodes.Add("QualityCheckStatement", "Quality Check Statement", 1, 1)

        End If

        ' The Production category needs its right and an edition strictly above STANDARD_Edition,
        ' and then the manufacturing switch before the root node is added.
        If ConfUserControl.ReportDetails.ProductionReports = True And CurrentEdition > STANDARD_Edition Then


            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True Then
                DispTV.Nodes.Add("ProductionReports", "Production Reports", 0)
                objNode = DispTV.Nodes.Find("ProductionReports", True)

                ' Besides the work order switch, this repeats the edition floor of the enclosing
                ' block, so only the switch and the right can change the outcome here.
                If ConfUserControl.ReportDetails.JobCardReports = True Then
                    If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And CurrentEdition > STANDARD_Edition Then

                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("JobCardReports", "Work Order Reports", 0)
                        objNode1 = DispTV.Nodes.Find("JobCardReports", True)

                        If ConfUserControl.ReportDetails.WorkOrderStatement = True Then
                            objNode1(0).Nodes.Add("WorkOrderStatement", "Work Order Statement", 1, 1)
                        End If
                        If ConfUserControl.ReportDetails.WorkOrderNoWiseStatement = True Then
                            objNode1(0).Nodes.Add("WorkOrderNoWiseStatement", "Work Order No. History", 1, 1)
                        End If
                        ' Tracking number entries are controlled by parameter settings, not by
                        ' rights: one by MaintainTrackingNo and one by the parameter feature
                        ' itself.
                        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = True Then

                            objNode1(0).Nodes.Add("TrackingnowiseStatement", "Tracking No. Wise Statement", 1, 1)
                        End If

                        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then

                            objNode1(0).Nodes.Add("TrackingnoParameterwiseStatement", "Tracking No. Parameter wise Statement", 1, 1)
                        End If

                        '---------------------WorkManagement-------
                        If GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                            ' With process management enabled, all three pendency views are added
                            ' together, without rights.
                            objNode1(0).Nodes.Add("ProcessWisePendency", "Process Wise Pendency", 1, 1)
                            objNode1(0).Nodes.Add("ProcessWisePendencyInOut", "Process Wise Pendency In/Out", 1, 1)
                            objNode1(0).Nodes.Add("WorkOrderReport", "Process Wise Pendency (Columner)", 1, 1)
                        End If

                        ' Pending stock transfer appears when work orders are set to create stock
                        ' transfer references for input goods.
                        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then

                            objNode1(0).Nodes.Add("PendingStockTransferStatement", "Pending Items for Stock Transfer", 1, 1)

                        End If

                        ' Labour charge reports need worker labour charges enabled in process
                        ' management, and then each its own right.
                        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges = True Then
                            If ConfUserControl.ReportDetails.LabourChargesReport = True Then
                                objNode1(0).Nodes.Add("LabourChargesReport", "Worker Wise Process Wise Report", 1, 1)
                            End If
                            If ConfUserControl.ReportDetails.VoucherLabourChargesReport = True Then
                                objNode1(0).Nodes.Add("VoucherLabourChargesReport", "Voucher Wise Worker & Process Wise Report", 1, 1)
                            End If
                        End If

                    End If
                End If
                ' Job card reports need the job card switch. The process-wise status entry at the
                ' end is added without a right.
                If ConfUserControl.ReportDetails.OpenJobCardReports = True Then
                    If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("OpenJobCardReports", "Job Card Reports", 0)
                        objNode1 = DispTV.Nodes.Find("OpenJobCardReports", True)

                        If ConfUserControl.ReportDetails.OpenJobCardSatusReport = True Then
                            objNode1(0).Nodes.Add("OpenJobCardSatusReport", "Job Card Statement", 1, 1)
                        End If
                        If ConfUserControl.ReportDetails.OpenJobCardDetailed = True Then
                            objNode1(0).Nodes.Add("OpenJobCardDetailed", "Job Card Wise History", 1, 1)
                        End If
                        objNode1(0).Nodes.Add("Openingjobcardrefstatus", "Job Card Status (Process Wise)", 1, 1)
                    End If
                End If
                ' Cost Sheet goes directly under the Production category and is added whenever
                ' that category exists.
                objNode(0).Nodes.Add("CostSheet", "Cost Sheet", 1, 1)
            End If
        End If

        ' In Inventory Summary, Daily Balances needs only its right; every other summary sits
        ' behind one Basic_Edition test. The entries hang straight off the category with no
        ' sub-group.
        If ConfUserControl.ReportDetails.InventorySummary = True Then
            DispTV.Nodes.Add("InventorySummary", "Inventory Summary", 0)
            objNode = DispTV.Nodes.Find("InventorySummary", True)

            If ConfUserControl.ReportDetails.ItemDailyBalances = True Then
                ' The key ItemDailyBalances keeps this entry apart from the accounting
                ' DailyBalances entry that a whole-tree Find would otherwise also match.
                objNode(0).Nodes.Add("ItemDailyBalances", "Daily Balances", 1, 1)
            End If

            If CurrentEdition >= Basic_Edition Then
                If ConfUserControl.ReportDetails.DailySummary = True Then
                    objNode(0).Nodes.Add("DailySummary", "Daily Summary", 1, 1)
                End If

                If ConfUserControl.ReportDetails.InventorySummaryVertical = True Then
                    objNode(0).Nodes.Add("InventorySummaryVertical", "Monthly Summary (Vertical)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.MonthlySummaryHorizontal = True Then
                    objNode(0).Nodes.Add("MonthlySummaryHorizontal", "Monthly Summary (Horzontal)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ConsolidatedSummaryItemWise = True Then
                    objNode(0).Nodes.Add("ConsolidatedSummaryItemWise", "Consolidated Summary (Item Wise)", 1, 1)
                End If
                If ConfUserControl.ReportDetails.ItemGroupWise = True Then
                    objNode(0).Nodes.Add("ItemGroupWise", "Consolidated Summary (Item Group Wise)", 1, 1)
                End If

                If ConfUserControl.ReportDetails.TransactionSummary = True Then
                    objNode(0).Nodes.Add("TransactionSummary", "Transaction Summary", 1, 1)
                End If

                If ConfUserControl.ReportDetails.MinMaxBalances = True Then
                    objNode(0).Nodes.Add("MinMaxBalances", "Item Wise Minimum & Maximum Balance", 1, 1)
                End If

                If ConfUserControl.ReportDetails.CheckNegativeStock = True Then
                    objNode(0).Nodes.Add("CheckNegativeStock", "Item Wise Negative Stock Statement", 1, 1)
                End If

                If ConfUserControl.ReportDetails.UnmovedItems = True Then
                    objNode(0).Nodes.Add("UnmovedItems", "Unmoved Items Summary", 1, 1)
                End If

                If ConfUserControl.ReportDetails.ItemWiseDiscount = True Then
                    objNode(0).Nodes.Add("ItemWiseDiscount", "Item Wise Discount Summary", 1, 1)
                End If

                If ConfUserControl.ReportDetails.StockAgeingFIFOBasis = True Then
                    objNode(0).Nodes.Add("StockAgeingFIFOBasis", "Stock Ageing (FIFO Basis)", 1, 1)
                End If

            End If


        End If

        ' Second divider, added unconditionally, separating the inventory categories from audit,
        ' MIS and analysis.
        DispTV.Nodes.Add("S1Æ", "------------------------------", 2, 2)
        ' The Audit & Approval category is added on its right alone, so it can appear with no
        ' sub-groups below STANDARD_Edition.
        If ConfUserControl.ReportDetails.AuditApprovalReports = True Then

            DispTV.Nodes.Add("AuditApprovalReports", "Audit & Approval Reports", 0)
            objNode = DispTV.Nodes.Find("AuditApprovalReports", True)

            If GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
                ' The audit trail needs the data checklist switch, its right and STANDARD_Edition,
                ' and then passes a Basic_Edition test as well. Its three entries are added
                ' without separate rights.
                If ConfUserControl.ReportDetails.AuditTrail = True And CurrentEdition >= STANDARD_Edition Then
                    If CurrentEdition >= Basic_Edition Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("AuditTrail", "Audit Trail", 0)
                        objNode1 = DispTV.Nodes.Find("AuditTrail", True)

                        objNode1(0).Nodes.Add("AuditTrailRepMasters", "List of Masters", 1, 1)
                        objNode1(0).Nodes.Add("AuditTrailRepAcc", "Vouchers with Accounting Details", 1, 1)
                        objNode1(0).Nodes.Add("AuditTrailRepInv", "Vouchers with Inventory Details", 1, 1)
                    End If
                End If
            End If

            ' Approvals likewise need STANDARD_Edition and Basic_Edition together. The six
            ' approval lists are fixed and take no rights of their own.
            If ConfUserControl.ReportDetails.Approvals = True And CurrentEdition >= STANDARD_Edition Then
                If CurrentEdition >= Basic_Edition Then

                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("Approvals", "Approvals", 0)
                    objNode1 = DispTV.Nodes.Find("Approvals", True)


                    ' Keys MasterApproval1 to MasterApproval6 are numbered in insertion order, and
                    ' their captions cover both masters and vouchers.
                    objNode1(0).Nodes.Add("MasterApproval1", "Unverified Masters", 1, 1)
                    objNode1(0).Nodes.Add("MasterApproval2", "Unapproved Masters", 1, 1)
                    objNode1(0).Nodes.Add("MasterApproval3", "Unverfied Vouchers", 1, 1)
                    objNode1(0).Nodes.Add("MasterApproval4", "Unapproved Vouchers", 1, 1)
                    objNode1(0).Nodes.Add("MasterApproval5", "Master Status Report", 1, 1)
                    objNode1(0).Nodes.Add("MasterApproval6", "Voucher Status Report", 1, 1)

                End If
            End If

            ' The Statistics and Voucher Numbering groups each need Basic_Edition and their own
            ' right, with one right per entry inside.
            If ConfUserControl.ReportDetails.Statitics = True Then
                If CurrentEdition >= Basic_Edition Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("Statitics", "Statitics", 0)
                    objNode1 = DispTV.Nodes.Find("Statitics", True)

                    If ConfUserControl.ReportDetails.MasterStatistic = True Then
                        objNode1(0).Nodes.Add("MasterStatistic", "Master Statitics", 1, 1)
                    End If
                    If ConfUserControl.ReportDetails.VouchersStatistics = True Then
                        objNode1(0).Nodes.Add("VouchersStatistics", "Voucher Statitics", 1, 1)
                    End If
                    If ConfUserControl.ReportDetails.ListofBlockedMasters = True Then
                        objNode1(0).Nodes.Add("ListofBlockedMasters", "List of Blocked Masters", 1, 1)
                    End If
                    If ConfUserControl.ReportDetails.ListofDeActivatedMasters = True Then
                        objNode1(0).Nodes.Add("ListofDeActivatedMasters", "List of Deactivated Masters", 1, 1)
                    End If
                End If
            End If

            If ConfUserControl.ReportDetails.VoucherNumbering = True Then
                If CurrentEdition >= Basic_Edition Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("VoucherNumbering", "Voucher Numbering", 0)
                    objNode1 = DispTV.Nodes.Find("VoucherNumbering", True)

                    If ConfUserControl.ReportDetails.BlankVoucherNos = True Then
                        objNode1(0).Nodes.Add("BlankVoucherNos", "Blank Voucher Nos.", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.DuplicateVoucherNos = True Then
                        objNode1(0).Nodes.Add("DuplicateVoucherNos", "Duplicate Voucher Nos.", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.MissingVoucherNos = True Then
                        objNode1(0).Nodes.Add("MissingVoucherNos", "Missing Voucher Nos.", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.CancelledVoucherNos = True Then
                        objNode1(0).Nodes.Add("CancelledVoucherNos", "Cancelled Voucher Nos.", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.UnsequencedVoucherNos = True Then
                        objNode1(0).Nodes.Add("UnsequencedVoucherNos", "Unsequence Voucher Nos.", 1, 1)
                    End If

                End If
            End If
        End If

        ' MIS & Planning category. Its sub-groups, including MIS, profitability and planning, are
        ' attached under this one root node.
        If ConfUserControl.ReportDetails.MISPlanningReports = True Then
            DispTV.Nodes.Add("MISPlanningReports", "MIS & Planning Reports", 0)
            objNode = DispTV.Nodes.Find("MISPlanningReports", True)

            If ConfUserControl.ReportDetails.MISReports = True Then
                If CurrentEdition >= Basic_Edition Then

                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("MISReports", "MIS Reports", 0)
                    objNode1 = DispTV.Nodes.Find("MISReports", True)

                    If ConfUserControl.ReportDetails.CashFlow = True Then
                        objNode1(0).Nodes.Add("CashFlow", "Cash Flow Statement", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.FundsFlow = True Then
                        objNode1(0).Nodes.Add("FundsFlow", "Fund Flow Statement", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.RatioAnalysis = True Then
                        objNode1(0).Nodes.Add("RatioAnalysis", "Ratio Analysis", 1, 1)
                    End If

                    ' Budget and target variance both need the company budgets switch.
                    If GlobalConstant.ConfAcctVij.Budgets = True Then
                        If ConfUserControl.ReportDetails.Budgetvariance = True Then
                            objNode1(0).Nodes.Add("Budgetvariance", "Budget Variance", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.Targetvariance = True Then
                            objNode1(0).Nodes.Add("Targetvariance", "Target Variance", 1, 1)
                        End If
                    End If

                    If ConfUserControl.ReportDetails.PartyAbstract = True Then
                        objNode1(0).Nodes.Add("PartyAbstract", "Party Abstract", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.InventorySummaryVendorItemWiseStock = True Then
                        objNode1(0).Nodes.Add("InventorySummaryVendorItemWiseStock", "Vendor-Item Wise Stock", 1, 1)
                    End If

                    ' The birthday/anniversary report needs the matching accounting setting.
                    If GlobalConstant.ConfAcctVij.MaintainBirthAnniversary = True Then

                        If ConfUserControl.ReportDetails.partydetails = True Then
                            objNode1(0).Nodes.Add("partydetails", "Birthday/Anniversary Dates Report", 1, 1)
                        End If

                    End If

                    ' Multi-company results need STANDARD_Edition, a higher floor than the
                    ' Basic_Edition test of the surrounding MIS group.
                    If CurrentEdition >= STANDARD_Edition Then
                        If ConfUserControl.ReportDetails.MultiCompanyResults = True Then
                            objNode1(0).Nodes.Add("MultiCompanyResults", "Multi Company Results", 1, 1)
                        End If
                    End If

                End If
            End If

            ' This divider is added at root inside the MIS block, so it appears only when MIS &
            ' Planning is built, and it sits after that category. The profitability and planning
            ' groups that follow still go under objNode(0), inside MIS & Planning, not after the
            ' divider.
            DispTV.Nodes.Add("S2Æ", "------------------------------", 2, 2)

            If ConfUserControl.ReportDetails.ProfitbilityReports = True Then
                If CurrentEdition >= Basic_Edition Then
                    ' objNode(0) still refers to MIS & Planning Reports; the divider above was not
                    ' stored in objNode, so this group stays a child of the MIS category.
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("ProfitbilityReports", "Profitbility Reports", 0)
                    objNode1 = DispTV.Nodes.Find("ProfitbilityReports", True)

                    If ConfUserControl.ReportDetails.ProfitabilityBillWise = True Then
                        objNode1(0).Nodes.Add("ProfitabilityBillWise", "Bill Wise Profibility", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.ProfitabilityPartyWise = True Then
                        objNode1(0).Nodes.Add("ProfitabilityPartyWise", "Party Wise Profitbility", 1, 1)
                    End If
                    If ConfUserControl.ReportDetails.ProfitabilityMCWise = True Then
                        objNode1(0).Nodes.Add("ProfitabilityMCWise", "Location Wise Profitbility", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.ProfitabilityItemWise = True Then
                        objNode1(0).Nodes.Add("ProfitabilityItemWise", "Item Wise Profitbility", 1, 1)
                    End If

                    ' Parameter, batch, serial and barcode profitability each need the matching
                    ' inventory feature. The barcode entry needs both the parameter feature and
                    ' barcode maintenance.
                    If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                        If ConfUserControl.ReportDetails.ProfitabilityParameterWise = True Then
                            objNode1(0).Nodes.Add("ProfitabilityParameterWise", "Parameter Wise Profitbility", 1, 1)
                        End If
                    End If

                    If GlobalConstant.ConfInventoryVij.EnableBatch = True Then
                        If ConfUserControl.ReportDetails.ProfitabilityBatchWise = True Then
                            objNode1(0).Nodes.Add("ProfitabilityBatchWise", "Batch Wise Profitbility", 1, 1)
                        End If
                    End If


                    If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True Then
                        If ConfUserControl.ReportDetails.ProfitabilitySerialWise = True Then
                            objNode1(0).Nodes.Add("ProfitabilitySerialWise", "Serial No. Wise Profitbility", 1, 1)
                        End If
                    End If

                    If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then

                        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then
                            If ConfUserControl.ReportDetails.ProfitabilityBCNWise = True Then
                                objNode1(0).Nodes.Add("ProfitabilityBCNWise", "BCN - Wise", 1, 1)
                            End If
                        End If
                    End If

                End If
            End If

            ' Purchase planning needs its right, the purchase planning switch and
            ' STANDARD_Edition.
            If ConfUserControl.ReportDetails.PurchasePlanning = True Then
                If GlobalConstant.ConfInventoryVij.EnablePurchasePlanning = True And CurrentEdition >= STANDARD_Edition Then
                    ' The group key PurchasePlanning is also the key of an entry added at the end
                    ' of this block. Find runs before that entry exists, so it returns the group;
                    ' after the block, a Find on this key matches both nodes.
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("PurchasePlanning", "Purchase Planning", 0)
                    objNode1 = DispTV.Nodes.Find("PurchasePlanning", True)

                    If ConfUserControl.ReportDetails.CriticalLevelBasedItemWise = True Then
                        objNode1(0).Nodes.Add("CriticalLevelBasedItemWise", "Item Wise Critical Level Based", 1, 1)
                    End If

                    ' Parameter critical-level planning is gated by settings only, with no right.
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevel = True And GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                        objNode1(0).Nodes.Add("CriticalLevelBasedParamWise", "Parameter Wise Critical Level Based", 1, 1)
                    End If

                    ' Tests the same PurchasePlanning right that admitted the whole block, so once
                    ' the block runs this entry is always added.
                    If ConfUserControl.ReportDetails.PurchasePlanning = True Then
                        objNode1(0).Nodes.Add("PurchasePlanning", "Purchase Planning", 1, 1)
                    End If
                End If
            End If

            ' Production planning uses the purchase planning switch as its feature gate, not a
            ' production switch.
            If ConfUserControl.ReportDetails.ProductionPlanning = True Then
                If GlobalConstant.ConfInventoryVij.EnablePurchasePlanning = True And CurrentEdition >= STANDARD_Edition Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("ProductionPlanning", "Production Planning", 0)
                    objNode1 = DispTV.Nodes.Find("ProductionPlanning", True)

                    ' Make to Order needs sales orders and purchase planning. The second test
                    ' repeats the enclosing switch, so only the sales order switch decides here.
                    If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.EnablePurchasePlanning = True Then
                        objNode1(0).Nodes.Add("SaleOrderDPlann", "Make to Order", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.MaketoStockItemWise = True Then
                        objNode1(0).Nodes.Add("MaketoStockItemWise", "Make to Stock (Item Based)", 1, 1)
                    End If

                    If ConfUserControl.ReportDetails.MaketoStockParamWise = True Then
                        objNode1(0).Nodes.Add("MaketoStockParamWise", "Make to Stock (Parameter Based)", 1, 1)
                    End If

                    ' Material requisition planning needs indents and production orders from
                    ' indents, plus its right.
                    If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True Then
                        If ConfUserControl.ReportDetails.RawMaterialPlanningMRP = True Then
                            objNode1(0).Nodes.Add("RawMaterialPlanningMRP", "Material Requisition Planning (BOM Based)", 1, 1)
                        End If
                    End If
                End If
            End If

            ' Dispatch planning checks the feature switches first, then the right and
            ' STANDARD_Edition. Its single entry has an empty key.
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.EnablePurchasePlanning = True Then
                If ConfUserControl.ReportDetails.DispatchPlanning = True And CurrentEdition >= STANDARD_Edition Then
                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("DispatchPlanning", "Dispatch Planning", 0)
                    objNode1 = DispTV.Nodes.Find("DispatchPlanning", True)

                    objNode1(0).Nodes.Add("", "Sales Order Based", 1, 1)

                End If
            End If

        End If

        '--------------           Sales and Purchase Analysis          ------------------
        If ConfUserControl.ReportDetails.SalesAnalysis = True Then
            ' The Sales Analysis category needs only its right. Each of its three sub-groups has
            ' its own right, and the group-wise variants need Basic_Edition.
            DispTV.Nodes.Add("SalesAnalysis", "Sales Analysis", 0)
            objNode = DispTV.Nodes.Find("SalesAnalysis", True)

            If ConfUserControl.ReportDetails.ItemWiseSalesAnalysis = True Then

                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("ItemWiseSalesAnalysis", "Item Wise Sales Analysis", 0)
                objNode1 = DispTV.Nodes.Find("ItemWiseSalesAnalysis", True)

                If ConfUserControl.ReportDetails.SalesItemWiseStandardDateVoucherWise = True Then

                    objNode1(0).Nodes.Add("SalesItemWiseStandardDateVoucherWise", "Item Wise Sales (Date Range)", 1, 1)

                End If

                If ConfUserControl.ReportDetails.SalesItemWiseStandardMonthly = True Then

                    objNode1(0).Nodes.Add("SalesItemWiseStandardMonthly", "Item Wise Sales (Monthly)", 1, 1)

                End If

                If ConfUserControl.ReportDetails.SalesItemWiseStandardQuarterly = True Then

                    objNode1(0).Nodes.Add("SalesItemWiseStandardQuarterly", "Item Wise Sales (Quarterly)", 1, 1)

                End If

                ' The item group entries need Basic_Edition, so below it this sub-group holds at
                ' most the three item-wise entries.
                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.SalesItemGroupWiseStandardDateRange = True Then
                        objNode1(0).Nodes.Add("SalesItemGroupWiseStandardDateRange", "Item Group Wise Sales (Date Range)", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.SalesItemGroupWiseStandardMonthly = True Then
                        objNode1(0).Nodes.Add("SalesItemGroupWiseStandardMonthly", "Item Group Wise Sales (Monthly)", 1, 1)
                    End If
                End If

                If CurrentEdition >= Basic_Edition Then

                    If ConfUserControl.ReportDetails.SalesItemGroupWiseStandardQuarterly = True Then

                        objNode1(0).Nodes.Add("SalesItemGroupWiseStandardQuarterly", "Item Group Wise Sales (Quarterly)", 1, 1)

                    End If
                End If

            End If

            ' Party-wise sales analysis has no edition test at all, unlike the item group entries
            ' above.
            If ConfUserControl.ReportDetails.PartyWiseSalesAnalysis = True Then


                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("PartyWiseSalesAnalysis", "Party Wise Sales Analysis", 0)
                objNode1 = DispTV.Nodes.Find("PartyWiseSalesAnalysis", True)

                If ConfUserControl.ReportDetails.SalesPartyWiseStandardDateVoucherWise = True Then

                    objNode1(0).Nodes.Add("SalesPartyWiseStandardDateVoucherWise", "Party Wise Sales (Date Range)", 1, 1)

                End If

                If ConfUserControl.ReportDetails.SalesPartyWiseStandardMonthly = True Then

                    objNode1(0).Nodes.Add("SalesPartyWiseStandardMonthly", "Party Wise Sales (Monthly)", 1, 1)

                End If

                If ConfUserControl.ReportDetails.SalesPartyWiseStandardQuarterly = True Then

                    objNode1(0).Nodes.Add("SalesPartyWiseStandardQuarterly", "Party Wise Sales (Quarterly)", 1, 1)

                End If

                If ConfUserControl.ReportDetails.SalesPartyGroupWiseStandardDateRange = True Then

                    objNode1(0).Nodes.Add("SalesPartyGroupWiseStandardDateRange", "Party Group Wise Sales (Date Range)", 1, 1)

                End If

                If ConfUserControl.ReportDetails.SalesPartyGroupWiseStandardMonthly = True Then

                    objNode1(0).Nodes.Add("SalesPartyGroupWiseStandardMonthly", "Party Group Wise Sales (Monthly)", 1, 1)

                End If

                If ConfUserControl.ReportDetails.SalesPartyGroupWiseStandardQuarterly = True Then

                    objNode1(0).Nodes.Add("SalesPartyGroupWiseStandardQuarterly", "Party Group Wise Sales (Quarterly)", 1, 1)

                End If

            End If

            ' In the item and party cross analysis, only the three combinations involving an item
            ' group need Basic_Edition.
            If ConfUserControl.ReportDetails.ItemPartySalesAnalysis = True Then

                DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("ItemPartySalesAnalysis", "Item & Party Sales Analysis", 0)
                objNode1 = DispTV.Nodes.Find("ItemPartySalesAnalysis", True)


                If ConfUserControl.ReportDetails.SalesItemWisePartyWise = True Then

                    objNode1(0).Nodes.Add("SalesItemWisePartyWise", "Item/Party Wise Sales", 1, 1)

                End If

                If ConfUserControl.ReportDetails.SalesOneItemGroupofParties = True Then

                    objNode1(0).Nodes.Add("SalesOneItemGroupofParties", "Item/Party Group Wise Sales", 1, 1)

                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.SalesOneItemGroupGroupParties = True Then
                        objNode1(0).Nodes.Add("SalesOneItemGroupGroupParties", "Item Group/Party Group Wise Sales", 1, 1)
                    End If
                End If

                If ConfUserControl.ReportDetails.SalesPartyWiseItemWise = True Then

                    objNode1(0).Nodes.Add("SalesPartyWiseItemWise", "Party/Item Wise Sales", 1, 1)

                End If
                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.SalesOnePartyGroupofItems = True Then

                        objNode1(0).Nodes.Add("SalesOnePartyGroupofItems", "Party/Item Group Wise Sales", 1, 1)

                    End If
                End If

                If CurrentEdition >= Basic_Edition Then
                    If ConfUserControl.ReportDetails.SalesOnePartyGroupGroupItems = True Then

                        objNode1(0).Nodes.Add("SalesOnePartyGroupGroupItems", "Party Group/Item Group Wise Sales", 1, 1)

                    End If
                End If

            End If
        End If

        ' Purchase Analysis needs Basic_Edition at the category level, so unlike Sales Analysis
        ' none of its entries has a separate edition check.
        If ConfUserControl.ReportDetails.PurchaseAnalysis = True Then
            If CurrentEdition >= Basic_Edition Then
                DispTV.Nodes.Add("PurchaseAnalysis", "Purchase Analysis", 0)
                objNode = DispTV.Nodes.Find("PurchaseAnalysis", True)
                If ConfUserControl.ReportDetails.ItemWisePurchaseAnalysis = True Then

                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("ItemWisePurchaseAnalysis", "Item Wise Purchase Analysis", 0)
                    objNode1 = DispTV.Nodes.Find("ItemWisePurchaseAnalysis", True)

                    If ConfUserControl.ReportDetails.PurchaseItemWiseStandardDateVoucherWise = True Then

                        objNode1(0).Nodes.Add("PurchaseItemWiseStandardDateVoucherWise", "Item Wise Purchase (Date Range)", 1, 1)


                    End If

                    If ConfUserControl.ReportDetails.PurchaseItemWiseStandardMonthly = True Then

                        objNode1(0).Nodes.Add("PurchaseItemWiseStandardMonthly", "Item Wise Purchase (Monthly)", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchaseItemWiseStandardQuarterly = True Then

                        objNode1(0).Nodes.Add("PurchaseItemWiseStandardQuarterly", "Item Wise Purchase (Quarterly)", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchaseItemGroupWiseStandardDateRange = True Then

                        objNode1(0).Nodes.Add("PurchaseItemGroupWiseStandardDateRange", "Item Group Wise Purchase (Date Range)", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchaseItemGroupWiseStandardMonthly = True Then

                        objNode1(0).Nodes.Add("PurchaseItemGroupWiseStandardMonthly", "Item Group Wise Purchase (Monthly)", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchaseItemGroupWiseStandardQuarterly = True Then

                        objNode1(0).Nodes.Add("PurchaseItemGroupWiseStandardQuarterly", "Item Group Wise Purchase (Quarterly)", 1, 1)

                    End If

                End If

                ' Party-wise purchase analysis mirrors the sales version: six entries, each behind
                ' its own right.
                If ConfUserControl.ReportDetails.PartyWisePurchaseAnalysis = True Then

                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("PartyWisePurchaseAnalysis", "Party Wise Purchase Analysis", 0)
                    objNode1 = DispTV.Nodes.Find("PartyWisePurchaseAnalysis", True)

                    If ConfUserControl.ReportDetails.PurchasePartyWiseStandardDateVoucherWise = True Then

                        objNode1(0).Nodes.Add("PurchasePartyWiseStandardDateVoucherWise", "Party Wise Purchase (Date Range)", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchasePartyWiseStandardMonthly = True Then

                        objNode1(0).Nodes.Add("PurchasePartyWiseStandardMonthly", "Party Wise Purchase (Monthly)", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchasePartyWiseStandardQuarterly = True Then

                        objNode1(0).Nodes.Add("PurchasePartyWiseStandardQuarterly", "Party Wise Purchase (Quarterly)", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchasePartyGroupWiseStandardDateRange = True Then

                        objNode1(0).Nodes.Add("PurchasePartyGroupWiseStandardDateRange", "Party Group Wise Purchase (Date Range)", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchasePartyGroupWiseStandardMonthly = True Then

                        objNode1(0).Nodes.Add("PurchasePartyGroupWiseStandardMonthly", "Party Group Wise Purchase (Monthly)", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchasePartyGroupWiseStandardQuarterly = True Then

                        objNode1(0).Nodes.Add("PurchasePartyGroupWiseStandardQuarterly", "Party Group Wise Purchase (Quarterly)", 1, 1)

                    End If

                End If

                ' The cross purchase analysis mirrors the sales one, but its rights use One/All
                ' naming rather than the sales names, so flags and keys must be matched entry by
                ' entry.
                If ConfUserControl.ReportDetails.ItemPartyPurchaseAnalysis = True Then

                    DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("ItemPartyPurchaseAnalysis", "Item & Party Purchase Analysis", 0)
                    objNode1 = DispTV.Nodes.Find("ItemPartyPurchaseAnalysis", True)

                    If ConfUserControl.ReportDetails.PurchaseOneItemAllParties = True Then

                        objNode1(0).Nodes.Add("PurchaseOneItemAllParties", "Item/Party Wise Purchase", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchaseOneItemGroupofParties = True Then

                        objNode1(0).Nodes.Add("PurchaseOneItemGroupofParties", "Item/Party Group Wise Purchase", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchaseOneItemGroupAllParties = True Then

                        objNode1(0).Nodes.Add("PurchaseOneItemGroupAllParties", "Item Group/Party Group Wise Purchase", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchaseOnePartyAllItems = True Then

                        objNode1(0).Nodes.Add("PurchaseOnePartyAllItems", "Party/Item Wise Purchase", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchaseOnePartyGroupofItems = True Then

                        objNode1(0).Nodes.Add("PurchaseOnePartyGroupofItems", "Party/Item Group Wise Purchase", 1, 1)

                    End If

                    If ConfUserControl.ReportDetails.PurchaseOnePartyGroupAllItems = True Then

                        objNode1(0).Nodes.Add("PurchaseOnePartyGroupAllItems", "Party Group/Item Group Wise Purchase", 1, 1)

                    End If

                End If

            End If
        End If

        '-------------Custom Reports-------------------------------

        DispTV.Nodes.Add("S3Æ", "------------------------------", 2, 2)
        ' Custom Reports follows the third divider, which is added unconditionally just before
        ' this test. The category needs STANDARD_Edition but no right of its own, so it can appear
        ' empty.
        If CurrentEdition >= STANDARD_Edition Then
            DispTV.Nodes.Add("CustomReports", "Custom Reports", 0)
            objNode = DispTV.Nodes.Find("CustomReports", True)

            If ConfUserControl.ReportDetails.PurcColumner = True Then
                objNode(0).Nodes.Add("PurcColumner", "Purchase Columner", 1, 1)
            End If

            If ConfUserControl.ReportDetails.ProfitbilityReportBCNWise = True Then
                objNode(0).Nodes.Add("ProfitbilityReportBCNWise", "Profitbility Report BCN Wise", 1, 1)
            End If

            If ConfUserControl.ReportDetails.StockJournalParm = True Then
                objNode(0).Nodes.Add("StockJournalParm", "Item Generated (In house Report)", 1, 1)
            End If

            ' Work order item generation needs the work order switch as well as its right.
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then
                If ConfUserControl.ReportDetails.StockJobCardParm = True Then
                    objNode(0).Nodes.Add("StockJobCardParm", "Item Generated(Work Order)", 1, 1)
                End If

            End If
            If ConfUserControl.ReportDetails.GDeliverynote = True Then
                objNode(0).Nodes.Add("GDeliverynote", "Delivery Note Columner", 1, 1)
            End If
            If ConfUserControl.ReportDetails.GDeliverynote_Pending = True Then
                objNode(0).Nodes.Add("GDeliverynote_Pending", "Pending Delivery Note Columner", 1, 1)
            End If
        End If

        ' CRM needs its right, STANDARD_Edition and the loyalty points switch, tested from outside
        ' in. The loyalty group and its two entries then depend on rights only.
        If ConfUserControl.ReportDetails.CustomerRelationManagement = True Then
            If CurrentEdition >= STANDARD_Edition Then
                If GlobalConstant.ConfInventoryVij.EnableCustLoyalityPoint = True Then
                    DispTV.Nodes.Add("CustomerRelationManagement", "Customer Relation Management", 0)
                    objNode = DispTV.Nodes.Find("CustomerRelationManagement", True)

                    If ConfUserControl.ReportDetails.CustomerLoyaltyManagement = True Then
                        DispTV.Nodes.Item(objNode(0).Index).Nodes.Add("CustomerLoyaltyManagement", "Customer Loyalty Management", 0)
                        objNode1 = DispTV.Nodes.Find("CustomerLoyaltyManagement", True)

                        If ConfUserControl.ReportDetails.PointLedger = True Then
                            objNode1(0).Nodes.Add("PointLedger", "Point Ledger", 1, 1)
                        End If

                        If ConfUserControl.ReportDetails.PointSummary = True Then
                            objNode1(0).Nodes.Add("PointSummary", "Point Summary", 1, 1)
                        End If

                    End If

                End If
            End If


        End If

    End Sub

End Module
