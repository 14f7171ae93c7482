Imports GALRAZO
Imports GALRAZO.Tests
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' What the masters' dialogs collect and the reports read: an item's critical levels (frmCriticalLevel, saved with the
' item by frmItem) and an account's budget (frmConfigBudgetTarget, saved with the account), each saved, read back as
' the master opens for Modify, and shown by its report.
Public Class CriticalLevelBudgetTests
    Private Shared Function Report(ByVal Key As String) As List(Of String())
        Dim F As New CybeVia.frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList From {"01-04-2024", "31-03-2025"}}
        F.Show()
        Dim Rows As List(Of String()) = F.MastList.Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()).ToList()
        F.Close() : F.Dispose()
        Return Rows
    End Function

    ' The item form opened for Modify of Code (its Load reads the item and its critical levels back), for a user with the right
    ' to modify items and the fonts the program's start gives its print layouts.
    Private Shared Function ItemForm(ByVal Code As Long) As CybeVia.frmItem
        CybeVia.ConfUserControl.MasterDetails.Item_Modify = True
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        Dim F As New CybeVia.frmItem With {.ModMasterCode = Code}
        F.Show()
        Return F
    End Function

    <Fact>
    Public Sub ItemSave_KeepsTheCriticalLevels_TheMinimumLevelReportShowsTheShortage()
        TestCompany.Open()
        Dim It As New NewMasterService.udtMasterItem With {.Name = "CritLv Item", .MCName = 201, .MainOpnBal = 5, .SetCritical = True}
        It.UnderGrp = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 5").Fields("c").Value)
        It.MainUnit = CDbl(TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 8").Fields("c").Value)
        MasterConfig.SetItemMaster(It, Nothing, Nothing)
        Dim Code As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'CritLv Item'").Fields("Code").Value)
        ' frmCriticalLevel's grid gave Main Store a minimum of 20, a maximum of 50 and a reorder level of 30.
        Dim F As CybeVia.frmItem = ItemForm(Code)
        CybeVia.udtMasterItemCriticalDetails(0) = New CybeVia.ItemCriticalInfo With {.SrNo = 1, .MCCode = 201, .MinQty = 20, .MaxQty = 50, .ReOrdQty = 30}
        GetType(CybeVia.frmItem).GetMethod("cmdSave_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Nothing, EventArgs.Empty})
        F.Dispose()
        F = ItemForm(Code)
        Assert.Equal({201.0, 20, 50, 30}, {CybeVia.udtMasterItemCriticalDetails(0).MCCode, CybeVia.udtMasterItemCriticalDetails(0).MinQty, CybeVia.udtMasterItemCriticalDetails(0).MaxQty, CybeVia.udtMasterItemCriticalDetails(0).ReOrdQty})
        F.Close() : F.Dispose()
        ' Stock 5 (the opening) at Main Store against its minimum of 20: 15 short.
        Dim Row As String() = Report("ItemCriticalMinimumLevel").Find(Function(r) r(0) = "CritLv Item")
        Assert.Equal({"20.00", "5.00", "15.00"}, Row.Skip(3).ToArray())
    End Sub

    <Fact>
    Public Sub AccountSave_KeepsTheBudget_BudgetVarianceSetsItAgainstTheMovement()
        TestCompany.Open()
        Dim Acc As New MasterConfig.udtMasterAcc With {.Name = "Budget Acc", .PrintName = "Budget Acc", .UnderGrp = 116, .EnableBudget = True}
        Acc.udtAccBudgetTarget.BudgetTargetType = 1 : Acc.udtAccBudgetTarget.BudgetTargetAmount = 1200 : Acc.udtAccBudgetTarget.BudgetTargetAprAmount = 100
        MasterConfig.SetAccountMaster(Acc)
        Dim Code As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'Budget Acc'").Fields("Code").Value)
        ' A receipt of 500 from the account (its Tran2 line) is the movement the budget is set against.
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, 10), .Vchno = "BUD1", .amount = 500}
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = 1010, .DebitAmt = 500},
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 2, .Mastercode1 = Code, .CreditAmt = 500}, New AccountingVoucherUDT.TranAccBodyDetails()}
        If TestCompany.Rows("Select vchcode From Tran1 Where VchNo Like '%BUD1'").EOF Then Call New AccountingVoucherUDT().SaveAccVoucher(Vch, 14, 0)
        ' Opened for Modify, the account reads its budget back (frmConfigBudgetTarget shows it from this).
        Dim Back As MasterStuctures.udtMasterAcc = MasterStuctures.LoadAccMaster(Code)
        Assert.Equal({"True", "1200", "100"}, {CStr(Back.EnableBudget), Back.udtAccBudgetTarget.BudgetTargetAmount, Back.udtAccBudgetTarget.BudgetTargetAprAmount})
        ' Budget 1200 against the 500 moved: 700 left.
        Assert.Equal({"Budget Acc", "1200.00", "500.00", "700.00"}, Report("Budgetvariance").Find(Function(r) r(0) = "Budget Acc"))
    End Sub

    ' In the levels grid a store typed as M and taken with Enter from the store list leaves the cursor on its Min level.
    <Fact>
    Public Sub StorePickedWithEnter_CursorLandsOnTheMinimumLevel()
        TestCompany.Open()
        Dim Kept As CybeVia.ItemCriticalInfo() = CybeVia.udtMasterItemCriticalDetails
        CybeVia.udtMasterItemCriticalDetails = New CybeVia.ItemCriticalInfo(999) {}
        Using F As New CybeVia.frmCriticalLevel
            ' Keys go to the active window's focused control: each is sent once the control it is for holds the focus.
            FormKeys.Show(F)
            F.KpGridW1.Grid.Focus() : FormKeys.WaitFor(Function() F.KpGridW1.Grid.Focused, "the grid focused")
            SendKeys.SendWait("M") : FormKeys.WaitFor(Function() F.ListMC.Visible AndAlso F.ListMC.TextBox1.Focused, "the store list open and focused")
            SendKeys.SendWait("{ENTER}") : FormKeys.WaitFor(Function() Not F.ListMC.Visible, "the store list closed")
            Assert.Equal({"Main Store", "1"}, {CStr(F.KpGridW1.Grid.Rows(0).Cells(0).Value), F.KpGridW1.Grid.CurrentCell.ColumnIndex.ToString()})
        End Using
        CybeVia.udtMasterItemCriticalDetails = Kept
    End Sub

    ' Enter on the reorder level of the grid's last row keeps the cursor there instead of failing.
    <Fact>
    Public Sub LastRow_EnterOnReorderLevel_StaysOnTheRow()
        TestCompany.Open()
        Dim Kept As CybeVia.ItemCriticalInfo() = CybeVia.udtMasterItemCriticalDetails
        CybeVia.udtMasterItemCriticalDetails = New CybeVia.ItemCriticalInfo(999) {}
        Try
            Using F As New CybeVia.frmCriticalLevel
                F.Show()
                Dim Last As Integer = F.KpGridW1.Grid.RowCount - 1
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(Last).Cells(3)
                GetType(CybeVia.frmCriticalLevel).GetMethod("KpGridW1_RowColEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Nothing, New KeyEventArgs(Keys.Enter)})
                Assert.Equal(Last, F.KpGridW1.Grid.CurrentRow.Index)
            End Using
        Finally
            CybeVia.udtMasterItemCriticalDetails = Kept
        End Try
    End Sub

    ' A new item whose opening stock was cleared: leaving the conversion type counts the blank stock as 0.
    <Fact>
    Public Sub NewItem_BlankOpeningStock_LeavingConversionType_GivesNoAltStock()
        TestCompany.Open()
        Using F As New CybeVia.frmItem
            F.Show()
            F.txtStkQty.TextBox1.Text = ""
            GetType(CybeVia.frmItem).GetMethod("txtConType_Leave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Nothing, EventArgs.Empty})
            Assert.Equal(0.0, CDbl(F.txtOpAltStk.TextBox1.Text))
        End Using
    End Sub
End Class
