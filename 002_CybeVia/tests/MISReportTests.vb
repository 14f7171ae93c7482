Imports GALRAZO
Imports GALRAZO.Tests
Imports System.Windows.Forms
Imports Xunit

' frmReportLst's fund flow statement and multi company results, run as the report filter opens them, on vouchers saved
' through the program's own save on the shared test company (the masters and report helpers of AdvanceReportTests).
Public Class MISReportTests
    ' A sale (9) or purchase (2) of Qty of the item for Amt to or from the party, of the exempt local sale/purchase type
    ' (so it posts the party and the sales or purchase account).
    Private Shared Sub Save(ByVal VchType As Integer, ByVal Dated As Date, ByVal M As Long(), ByVal Qty As Double, ByVal Amt As Double)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = Dated, .Vchno = "MF" & VchType, .Party = M(1), .MatCent = 201, .SalePurType = TestCompany.Rows("Select code from Master1 where name = 'L/GST-Exempt' and mastertype = " & If(VchType = 9, 13, 14)).Fields("code").Value & "", .VchAmount = Amt}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = M(0) : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = Qty : Vch.GridInfo(0).MatCentCode = 201
        Vch.GridInfo(0).ListPriceMU = Amt / Qty : Vch.GridInfo(0).AmtBeforeTax = Amt : Vch.GridInfo(0).NetAmt = Amt
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, VchType, Nothing, 0, "F2", Date.MinValue, False, False)
    End Sub

    <Fact>
    Public Sub FundsFlow_SetsEachGroupsMovementAgainstTheProfitAndTheStock()
        Dim M As Long() = AdvanceReportTests.Masters("MisFund")
        ' Bought 5 for 200 and sold 2 for 100 on the party's account, the one day of the period.
        Save(2, New Date(2025, 3, 27), M, 5, 200) : Save(9, New Date(2025, 3, 27), M, 2, 100)
        Dim L As ListView = AdvanceReportTests.Report("FundsFlow", "27-03-2025", "27-03-2025")
        ' The 3 left at 40 are 120 of stock; sales 100 less purchases 200 with that stock leave a profit of 20; the
        ' party's account moved 100 to the credit. Sources 100 + 20 = the 120 applied in stock.
        Assert.Equal("100.00", AdvanceReportTests.Cells(L, "Current Assets")(3))
        Assert.Equal("120.00", AdvanceReportTests.Cells(L, "Closing Stock")(4))
        Assert.Equal("20.00", AdvanceReportTests.Cells(L, "Net Profit")(3))
        Assert.Equal({"Total", "", "", "120.00", "120.00"}, AdvanceReportTests.Cells(L, "Total"))
    End Sub

    ' The closing stock (as the Balance Sheet and P&L take it on 30-04-2024) that the two items of Tag add, with the company's
    ' Stock Valuation Method Company, or the items' own (Green, Kettle) where ItemWise and the item's switch (the Green's
    ' always, the Kettle's KettleOwn) is on: a Green Tea Pack of 40 opening at 6000, 20 bought at 148.75 and 12 sold; a
    ' Tea Kettle of 10 opening at 4000, 6 bought at 415.50 and 5 sold.
    Private Shared Function TeaStock(ByVal Tag As String, ByVal Company As Integer, ByVal ItemWise As Boolean, Optional ByVal Green As Integer = 0, Optional ByVal Kettle As Integer = 0, Optional ByVal KettleOwn As Boolean = True) As Double
        Dim Party As Long = AdvanceReportTests.Masters(Tag)(1), Conf As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        GlobalConstant.ConfInventoryVij.StkValueMethod = Company : GlobalConstant.ConfInventoryVij.SeparateStkValuationMethodForItems = ItemWise
        Try
            Dim Was As Double = frmGridViewReportLst.StockValue(New Date(2024, 4, 30))
            For Each I In {New Object() {" Green Tea Pack", 40, 6000, 20, 2975, 12, Green, True}, New Object() {" Tea Kettle", 10, 4000, 6, 2493, 5, Kettle, KettleOwn}}
                MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = Tag & I(0), .MCName = 201, .MainOpnBal = I(1), .MainOpnStkValue = I(2), .StkValueMethod = I(6), .SpcStkValueMethod = I(7)}, Nothing, Nothing)
                Dim M As Long() = {CLng(TestCompany.Rows("Select Code from Master1 where Name = '" & Tag & I(0) & "'").Fields("Code").Value), Party}
                Save(2, New Date(2024, 4, 10), M, I(3), I(4)) : Save(9, New Date(2024, 4, 20), M, I(5), I(5) * 500)
            Next
            Return Math.Round(frmGridViewReportLst.StockValue(New Date(2024, 4, 30)) - Was, 2)
        Finally
            GlobalConstant.ConfInventoryVij = Conf
        End Try
    End Function

    <Fact>
    Public Sub ClosingStock_FIFO_LeavesTheLatestPurchasesInStock()
        ' 20 x 148.75 + 28 x 150 and 6 x 415.50 + 5 x 400, where the weighted average gives 11643.94.
        Assert.Equal(11668.0, TeaStock("StkFifo", 0, False))
    End Sub

    <Fact>
    Public Sub ClosingStock_ItemWise_EachItemTakesItsOwnMethod()
        ' The company's FIFO gives way to the Green's own Last Purchase (48 x 148.75); the Kettle, its switch N, keeps the
        ' company's FIFO (4493), not its own Weighted Average (4463.94).
        Assert.Equal(11633.0, TeaStock("StkItem", 0, True, 1, 3, False))
    End Sub

    <Fact>
    Public Sub OpeningStock_SelfEvaluation_IsTheItemsEnteredOpeningValue()
        TestCompany.Open()
        Dim Conf As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij, Company As NewGlobalConstant.udtCompanyInfo = NewGlobalConstant.CompanyInfoIxdatix
        GlobalConstant.ConfInventoryVij.StkValueMethod = StkValuation_Self_Evaluation : GlobalConstant.ConfInventoryVij.SeparateStkValuationMethodForItems = False
        NewGlobalConstant.CompanyInfoIxdatix.FYBegin = New Date(2024, 4, 1) : NewGlobalConstant.CompanyInfoIxdatix.BooksFrom = New Date(2024, 4, 1)
        Try
            Dim Was As Double = frmGridViewReportLst.StockValue(New Date(2024, 3, 31))
            MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Self Eval Item", .MCName = 201, .MainOpnBal = 30, .MainOpnStkValue = 4500, .MainSelfPrice = 160}, Nothing, Nothing)
            ' The opening stock the Trading Account takes (the day before the year) is the 4500 entered, not 30 x 160.
            Assert.Equal(4500.0, Math.Round(frmGridViewReportLst.StockValue(New Date(2024, 3, 31)) - Was, 2))
        Finally
            GlobalConstant.ConfInventoryVij = Conf : NewGlobalConstant.CompanyInfoIxdatix = Company
        End Try
    End Sub

    <Fact>
    Public Sub MultiCompanyResults_ReadsTheCompanyOfTheDataFolderFromItsOwnFiles()
        Dim M As Long() = AdvanceReportTests.Masters("MisMulti")
        Save(2, New Date(2025, 3, 28), M, 5, 200) : Save(9, New Date(2025, 3, 28), M, 2, 100)
        ' The data folder of the test company and its year file, as opening it sets them.
        Dim P As String = TestCompany.Path.Replace("/", "\"), Was As String() = {CurrentDataPath, DBFY}
        CurrentDataPath = Left(P, P.LastIndexOf("\COMP")) : DBFY = "db2024.dds"
        Try
            ' Sales 100 less purchases 200 with the 3 left at 40 (120) in stock: 20 of gross and net profit.
            Assert.Equal({"Shree Traders", "100.00", "200.00", "20.00", "20.00"}, AdvanceReportTests.Cells(AdvanceReportTests.Report("MultiCompanyResults", "28-03-2025", "28-03-2025"), "Shree Traders"))
        Finally
            CurrentDataPath = Was(0) : DBFY = Was(1)
        End Try
    End Sub
End Class
