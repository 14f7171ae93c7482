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
