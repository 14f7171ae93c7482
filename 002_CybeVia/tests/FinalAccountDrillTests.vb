Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Enter on a row of the final accounts (frmGridViewReportLst) as the user presses it, on the shared test company: the
' report it opens (frmReportLst) lists a group's sub-groups and accounts, or the items' stock values, summing to the row;
' an account row of the Balance Sheet opens the account's ledger.
Public Class FinalAccountDrillTests
    ' Enter on the row of statement Key (01-04-2024 to Upto) whose cell Col reads Name, then Esc on the report it opens:
    ' the report's title, the statement's amount of the row (cell At) and the report's rows (cell texts).
    Private Shared Function Drill(ByVal Key As String, ByVal Upto As String, ByVal Name As String, ByVal Col As Integer, ByVal At As Integer) As Tuple(Of String, String, List(Of String()))
        Dim Rows As New List(Of String()), Title As String = "", Company As NewGlobalConstant.udtCompanyInfo = NewGlobalConstant.CompanyInfoIxdatix
        NewGlobalConstant.CompanyInfoIxdatix.FYBegin = New Date(2024, 4, 1) : NewGlobalConstant.CompanyInfoIxdatix.BooksFrom = New Date(2024, 4, 1)
        Try
        Using F As New frmGridViewReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList From {"Date-Wise", "", "01-04-2024", "", Upto, "N", "N", "N", "N", "N", "N"}}, T As New Timer With {.Interval = 200}
            F.Show()
            Dim G As DataGridView = F.KpGridW1.Grid
            Dim Row As DataGridViewRow = G.Rows.Cast(Of DataGridViewRow).First(Function(r) Trim(r.Cells(Col).Value & "") = Name)
            G.CurrentCell = Row.Cells(Col)
            AddHandler T.Tick, Sub()
                                   For Each R As frmReportLst In Application.OpenForms.OfType(Of frmReportLst)().ToList()
                                       Title = R.KpBackScreen1.lblTitle.Text
                                       Rows.AddRange(R.MastList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()))
                                       GetType(frmReportLst).GetMethod("frmReportLst_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(R, {R, New KeyEventArgs(Keys.Escape)})
                                   Next
                               End Sub
            T.Start()
            GetType(frmGridViewReportLst).GetMethod("KpGridW1_RowColEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {G, New KeyEventArgs(Keys.Enter)})
            T.Stop()
            Dim Amt As String = G.Rows.Cast(Of DataGridViewRow).First(Function(r) Trim(r.Cells(Col).Value & "") = Name).Cells(At).Value & ""
            F.Close()
            Return Tuple.Create(Title, Amt, Rows)
        End Using
        Finally
            NewGlobalConstant.CompanyInfoIxdatix = Company
        End Try
    End Function

    Private Shared Function Account(ByVal Name As String, ByVal Grp As Long, ByVal Opening As Double, ByVal Type As Integer) As Long
        Return MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = Name, .PrintName = Name, .AliasName = "", .ParentGrp = Grp, .V1 = Opening, .V6 = 1}, Type)
    End Function

    <Fact>
    Public Sub GroupRow_ListsItsSubGroupsAndAccountsSummingToTheRow()
        TestCompany.Open()
        Dim Grp As Long = Account("FAD Deposits", 102, 0, 1)
        Account("FAD Rent Deposit", Grp, 300, 2) : Account("FAD Power Deposit", Grp, 200, 2)
        Dim R = Drill("BalanceSheet", "31-03-2025", "Current Assets", 3, 5)
        Assert.Equal("Group Summary - Current Assets", R.Item1)
        Assert.Equal({"FAD Deposits", "500.00"}, R.Item3.First(Function(x) x(0) = "FAD Deposits"))
        Assert.Equal({"Total", R.Item2}, R.Item3.Last())
    End Sub

    <Fact>
    Public Sub AccountRow_OfTheBalanceSheetOpensItsLedger()
        TestCompany.Open()
        Account("FAD Petty Cash", 111, 750, 2)
        Dim R = Drill("BalanceSheet", "31-03-2025", ChrW(183) & " FAD Petty Cash", 3, 4)
        Assert.Equal("Account Ledger - FAD Petty Cash", R.Item1)
        Assert.Equal("750.00", R.Item2)
        Assert.Equal("750.00 Dr", R.Item3.Last()(5))
    End Sub

    <Fact>
    Public Sub StockRows_ListEachItemsStockValueSummingToTheRow()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "FAD Stock Item", .MCName = 201, .MainOpnBal = 10, .MainOpnStkValue = 4000}, Nothing, Nothing)
        ' Trading Account's Opening Stock (col 0, amount col 2) and Closing Stock (col 5, amount col 7), the Balance Sheet's
        ' Closing Stock (col 3, amount col 5).
        For Each D In {New Object() {"TradingAccount", "Opening Stock", 0, 2, "Opening Stock"}, New Object() {"TradingAccount", "Closing Stock", 5, 7, "Closing Stock"}, New Object() {"BalanceSheet", "Closing Stock", 3, 5, "Closing Stock"}}
            Dim R = Drill(D(0), "30-04-2024", D(1), D(2), D(3))
            Assert.Equal(D(4), R.Item1)
            Assert.Equal({"FAD Stock Item", "4000.00"}, R.Item3.First(Function(x) x(0) = "FAD Stock Item"))
            Assert.Equal({"Total", R.Item2}, R.Item3.Last())
        Next
    End Sub
End Class
