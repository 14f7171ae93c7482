' Multi-currency tests for accounting vouchers on the shared test company. Each test creates its
' own currency with SetCurrencyMaster and finds its code in Master1 under MasterType 7; two also
' create a party under group 116 with SaveAllMaster. The first test passes a bill reference from
' frmBillByBillRefAct to the voucher save through the shared GlobalConstant.udtAccountRefArray,
' then reads the ledger rows from frmReportLst. The second checks the party's balance and the
' reloaded voucher. The third drives frmMultiCurrency's grid key handler and reads the shared
' udtMasterMultiCurrOpning after the save. Private handlers are invoked by reflection, without
' showing the bill and report forms.
Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' A receipt in US dollars at 83.50 against a party's bill: the bill dialog keeps the voucher's currency and rate on the
' reference, the voucher's save keeps them in MasterOpening, and the Multi Currency Ledger shows USD 100 at 83.50, 8350.00.
Public Class MultiCurrencyLedgerTests
    <Fact>
    Public Sub ForeignCurrencyReceipt_KeepsCurrencyRateAndAmount_AndTheLedgerShowsThem()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetCurrencyMaster(New MasterConfig.udtMasterCurrency With {.Name = "MCL USD", .CurrencyString = "Dollar", .CurrencySubString = "Cent"})
        Dim Usd As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where MasterType = 7 and Name = 'MCL USD'").Fields("Code").Value)
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MCL Party", .PrintName = "MCL Party", .AliasName = "", .ParentGrp = 116}, 2)
        ' ReDim gives a fresh array with indexes 0 to 100 in each dimension, so the (0,0) slot
        ' read later holds only what this dialog stored.
        ReDim GlobalConstant.udtAccountRefArray(100, 100)
        ' The receipt's party line hands the dialog its currency and rate, as FrmAccountingVch does with the boxes shown.
        Using F As New frmBillByBillRefAct With {.MultiCurrCode = Usd, .MultiCurrRate = 83.5, .MultiCurrSymbol = "MCL USD", .AccountName = "MCL Party",
                                                 .AccountAmount = 100, .AccountDC_Nataure = "C", .AccountRow = 0, .CrOpDate = New Date(2024, 4, 12)}
            ' The Load handler is called directly, so the dialog's setup runs without the dialog
            ' being shown.
            GetType(frmBillByBillRefAct).GetMethod("frmBillByBillRefAct_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            With F.KpGridW1.Grid.Rows(0)
                ' The cells are, in order, method, reference, amount, amount again, side C
                ' (matching AccountDC_Nataure), and the day-first date of CrOpDate.
                .Cells(0).Value = "New Ref." : .Cells(1).Value = "MCL1" : .Cells(2).Value = "100.00" : .Cells(3).Value = "100.00" : .Cells(4).Value = "C" : .Cells(5).Value = "12-04-2024"
            End With
            GetType(frmBillByBillRefAct).GetMethod("cmdSave_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
        End Using
        ' The header sets no CurrencyRate; the 83.50 expected in the ledger is given to the test
        ' only through the dialog, and so reaches the voucher only through the reference row.
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 0, .VchDate = New Date(2024, 4, 12), .Vchno = "MCL1", .CurrencyCode = Usd}
        ' The party line credits 100 (DC_Nature 2 with CreditAmt) and the 1083 line debits 100
        ' (DC_Nature 1 with DebitAmt), so the voucher balances.
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = Party, .DC_Nature = 2, .CreditAmt = 100},
            New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = 1083, .DC_Nature = 1, .DebitAmt = 100}}
        ' The dialog was given only the account name, so the party's code is set on this copy of
        ' the slot before it goes into OpnInfo.
        Dim R As InventryVoucherUDT.udtMasterOpn = GlobalConstant.udtAccountRefArray(0, 0)
        R.MasterCode = Party
        Vch.OpnInfo = {R}
        Call New AccountingVoucherUDT().SaveAccVoucher(Vch, 14, 0)
        ' The report filters are the from and to dates as day-first text covering April 2024; the
        ' report name string is used as written.
        Using F As New frmReportLst With {.NewMasterType = "MutliCurrencyLedger", .ReportFilters = New ArrayList From {"01-04-2024", "30-04-2024"}}
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            ' The first sub-item is padded with leading spaces, so the row is found by its trimmed
            ' text.
            Dim Row As String() = F.MastList.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).First(Function(x) x(0).Trim() = "MCL1")
            ' 100 at 83.50 gives 8350.00 for both the amount and the running balance; the seventh
            ' column is blank for this row.
            Assert.Equal({"   MCL1", "12-04-2024", "MCL1", "MCL USD", "100.00 Cr", "83.50", "", "8350.00", "8350.00 Cr"}, Row)
        End Using
    End Sub

    ' A journal of USD 100 at 83.50 to a party: the ledger carries the rupee value (8350 Dr), the voucher keeps USD 100 at 83.50.
    <Fact>
    Public Sub UsdJournal_LedgerAmountIsTheRupeeValue()
        GALRAZO.Tests.TestCompany.Open()
        MasterConfig.SetCurrencyMaster(New MasterConfig.udtMasterCurrency With {.Name = "MCJ USD", .CurrencyString = "Dollar", .CurrencySubString = "Cent"})
        Dim Usd As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where MasterType = 7 and Name = 'MCJ USD'").Fields("Code").Value)
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MCJ Party", .PrintName = "MCJ Party", .AliasName = "", .ParentGrp = 116}, 2)
        ' This time the rate is set on the header, with no bill reference involved.
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 0, .VchDate = New Date(2024, 4, 12), .Vchno = "MCJ1", .CurrencyCode = Usd, .CurrencyRate = 83.5}
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = Party, .DC_Nature = 1, .DebitAmt = 100},
            New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = 1083, .DC_Nature = 2, .CreditAmt = 100}}
        Dim Code As Long = New AccountingVoucherUDT().SaveAccVoucher(Vch, 16, 0)
        ' 100 at 83.5 is 8350, and the account balance reports this debit as a negative number.
        Assert.Equal(-8350.0, GlobalConstant.C_MS.GetAccountBal(Party, New Date(2024, 4, 30)).AccountBalance)
        Dim Saved As AccountingVoucherUDT.TranHeaderDetails = New AccountingVoucherUDT().LoadCopDupVch(Code)
        ' The reload keeps the currency amount, 100 rather than 8350, and keeps the rate
        ' separately on the header.
        Assert.Equal({100.0, 83.5}, {Saved.GridInfo(0).DebitAmt, Saved.CurrencyRate})
    End Sub

    ' An account's multi-currency opening: of two committed rows (USD 100 Dr, EUR 50 Dr), F9 on the first leaves the save with
    ' the EUR row alone.
    <Fact>
    Public Sub MultiCurrencyOpening_F9OnACommittedRow_SavesTheOtherRowAlone()
        GALRAZO.Tests.TestCompany.Open()
        For Each Name As String In {"MCO USD", "MCO EUR"}
            MasterConfig.SetCurrencyMaster(New MasterConfig.udtMasterCurrency With {.Name = Name, .CurrencyString = "Unit", .CurrencySubString = "Cent"})
        Next
        Dim Eur As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where MasterType = 7 and Name = 'MCO EUR'").Fields("Code").Value)
        ' The shared opening refresh data is reset before the form opens, so the grid starts
        ' without rows carried over from earlier tests.
        CybeVia.GlobalVariables.udtRefresh.udtRefreshMasterMultiCurrOp = Nothing
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using F As New CybeVia.frmMultiCurrency
            F.Show()
            Dim Key As MethodInfo = GetType(CybeVia.frmMultiCurrency).GetMethod("KpGridW1_RowColEnter", Flags)
            ' Each entry holds a row index, currency, amount and rupee value: 8350 / 100 gives a
            ' rate of 83.5, and 4500 / 50 gives 90.
            For Each R As Object() In {New Object() {0, "MCO USD", "100.00", "8350.00"}, New Object() {1, "MCO EUR", "50.00", "4500.00"}}
                With F.KpGridW1.Grid.Rows(CInt(R(0)))
                    .Cells(0).Value = R(1) : .Cells(1).Value = R(2) : .Cells(2).Value = "D" : .Cells(3).Value = R(3)
                    ' Enter is sent with the cursor on the last column, the rupee value, which is
                    ' where this test commits each row.
                    F.KpGridW1.Grid.CurrentCell = .Cells(3)
                End With
                Key.Invoke(F, {F.KpGridW1, New KeyEventArgs(Keys.Enter)})
            Next
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
            Key.Invoke(F, {F.KpGridW1, New KeyEventArgs(Keys.F9)})
            GetType(CybeVia.frmMultiCurrency).GetMethod("cmdSave_Click", Flags).Invoke(F, {F, EventArgs.Empty})
        End Using
        ' CStr turns the stored 50.00 into 50, so the single expected string is the EUR code
        ' followed by 50.
        Assert.Equal({CStr(Eur) & " 50"}, GlobalConstant.udtMasterMultiCurrOpning.Select(Function(x) x.Currency & " " & CStr(x.OpBalCurr)).ToArray())
    End Sub
End Class
