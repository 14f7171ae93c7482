Imports GALRAZO
Imports GALRAZO.Tests
Imports System.Windows.Forms
Imports Xunit

' frmReportLst's advance inventory, inventory summary and MIS reports, run as the report filter opens them (the form's
' Load with NewMasterType and the period), on vouchers saved through the program's own save on the shared test company.
Public Class AdvanceReportTests
    ' An item and a party of the test's own, their codes.
    Friend Shared Function Masters(ByVal Tag As String) As Long()
        TestCompany.Open()
        Dim It As New NewMasterService.udtMasterItem With {.Name = Tag & " Item", .MCName = 201}
        MasterConfig.SetItemMaster(It, Nothing, Nothing)
        Dim MD As New GlobalConstant.MasterDetails With {.Name = Tag & " Party", .PrintName = Tag & " Party", .AliasName = "", .ParentGrp = 116}
        Dim Party As Long = MasterStuctures.SaveAllMaster(MD, 2)
        Return {CLng(TestCompany.Rows("Select Code from Master1 where Name = '" & Tag & " Item'").Fields("Code").Value), Party}
    End Function

    ' A voucher of VchType on Dated of one line of Qty of the item, amount Amt; FormID's working reference rows go with it.
    Private Shared Function Save(ByVal VchType As Integer, ByVal Dated As Date, ByVal M As Long(), ByVal Qty As Double, ByVal Amt As Double, Optional ByVal FormID As String = "F2") As Long
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = Dated, .Vchno = "A" & VchType, .Party = M(1), .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = M(0) : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = Qty : Vch.GridInfo(0).MatCentCode = 201
        Vch.GridInfo(0).ListPriceMU = Amt / Qty : Vch.GridInfo(0).AmtBeforeTax = Amt : Vch.GridInfo(0).NetAmt = Amt
        Return New InventryVoucherUDT().SaveInvVoucher(Vch, VchType, Nothing, 0, FormID, Date.MinValue, False, False)
    End Function

    Friend Shared Function Report(ByVal Key As String, ByVal ParamArray Filters() As String) As ListView
        Dim F As New CybeVia.frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList(Filters)}
        F.Show()
        Dim L As ListView = F.MastList
        F.Close()
        Return L
    End Function

    Friend Shared Function Cells(ByVal L As ListView, ByVal First As String) As String()
        For Each It As ListViewItem In L.Items
            If It.Text = First Then Return It.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
        Next
        Return {String.Join("|", L.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(";", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))))}
    End Function

    <Fact>
    Public Sub PendingSaleOrders_PartyWise_LeaveWhatTheSaleAgainstTheOrderDidNotTake()
        Dim M As Long() = Masters("AdvOrd")
        ' The order opens a reference of 10; the sale against it takes 4, so 6 stay pending.
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemSrno, ItemCode, method, refcode, MainQty) values ('ADVSO', 1, 1, ?, 1, 0, 10)", 2, M(0))
        Save(12, New Date(2024, 4, 5), M, 10, 1000, "ADVSO")
        Dim RefCode As Long = CLng(TestCompany.Rows("Select max(refcode) as rc from VchItemRef").Fields("rc").Value)
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemSrno, ItemCode, method, refcode, MainQty) values ('ADVSA', 1, 1, ?, 2, ?, 4)", 2, M(0), RefCode)
        Save(9, New Date(2024, 4, 8), M, 4, 400, "ADVSA")
        Dim L As ListView = Report("SaleOrdersPartyWise", "01-04-2024", "31-03-2025")
        Assert.Equal({"AdvOrd Party", "", "", "10.00", "6.00"}, Cells(L, "AdvOrd Party"))
        Assert.Equal({"   AdvOrd Item", "05-04-2024", "A12", "10.00", "6.00"}, Cells(L, "   AdvOrd Item"))
    End Sub

    <Fact>
    Public Sub StockAgeingFIFO_LeavesTheLatestPurchasesInStock()
        Dim M As Long() = Masters("AdvAge")
        Save(2, New Date(2024, 4, 1), M, 10, 500, "F2")
        Save(2, New Date(2024, 6, 15), M, 5, 250, "F2")
        Save(9, New Date(2024, 6, 20), M, 7, 700, "F2")
        ' 8 left on 30-06: the 5 of 15-06 (15 days old), then 3 of the 10 of 01-04 (90 days old).
        Assert.Equal({"AdvAge Item", "5.00", "0.00", "3.00", "0.00", "8.00"}, Cells(Report("StockAgeingFIFOBasis", "01-04-2024", "30-06-2024"), "AdvAge Item"))
    End Sub

    <Fact>
    Public Sub ItemWiseProfitability_TakesTheSalesLessReturnsAtTheItemCost()
        Dim M As Long() = Masters("AdvProf")
        ' No stock came in, so the item costs its purchase price (60).
        TestCompany.Exec("Update Master1 set V22 = 60 where code = " & M(0))
        Save(9, New Date(2024, 4, 10), M, 3, 300, "F2")
        Save(3, New Date(2024, 4, 12), M, 1, 100, "F2")
        ' 2 sold net for 200 at a cost of 120: 80 profit, 40 %.
        Assert.Equal({"AdvProf Item", "2.00", "200.00", "120.00", "80.00", "40.00"}, Cells(Report("ProfitabilityItemWise", "01-04-2024", "31-03-2025"), "AdvProf Item"))
    End Sub

    <Fact>
    Public Sub ComparePurchaseQuotations_ItemWise_ListTheLowestRateFirst()
        Dim M As Long() = Masters("AdvQuo")
        Dim MD As New GlobalConstant.MasterDetails With {.Name = "AdvQuo Party 2", .PrintName = "AdvQuo Party 2", .AliasName = "", .ParentGrp = 117}
        Dim Other As Long() = {M(0), MasterStuctures.SaveAllMaster(MD, 2)}
        Save(27, New Date(2024, 4, 3), M, 10, 500)
        Save(27, New Date(2024, 4, 4), Other, 10, 450)
        ' The item named on its first line, the cheaper quotation (45 a piece) first.
        Dim L As ListView = Report("ItemWise", "01-04-2024", "31-03-2025")
        Dim At As Integer = L.Items.IndexOf(L.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "AdvQuo Item"))
        Assert.Equal({"AdvQuo Item", "AdvQuo Party 2", "04-04-2024", "A27", "10.00", "45.00", "450.00"}, L.Items(At).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
        Assert.Equal({"", "AdvQuo Party", "03-04-2024", "A27", "10.00", "50.00", "500.00"}, L.Items(At + 1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
    End Sub

    <Fact>
    Public Sub MaterialPlanning_MakesTheUncoveredOrderThroughTheBillOfMaterial()
        Dim M As Long() = Masters("AdvMrp")
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "AdvMrp Raw", .MCName = 201}, Nothing, Nothing)
        Dim Raw As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'AdvMrp Raw'").Fields("Code").Value)
        ' The bill of material makes 2 of the item from 3 of the raw material.
        MasterConfig.SetBomMaster(New MasterConfig.udtMasterBOM With {.Name = "AdvMrp BOM", .ItemProduce = M(0), .Qty = "2", .udtMasterBOMRawConsumedDetails = {New MasterConfig.udtMasterBOMRawConsumedDetailsRow With {.MasterCode = Raw, .Qty = 3, .Type = 1}}})
        GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemSrno, ItemCode, method, refcode, MainQty) values ('ADVMRP', 1, 1, ?, 1, 0, 4)", 2, M(0))
        Save(12, New Date(2024, 4, 6), M, 4, 400, "ADVMRP")
        ' 4 ordered, none in stock: 4 to make, so 6 of the raw material to buy.
        Assert.Equal({"AdvMrp Raw", "6.00", "0.00", "0.00", "6.00"}, Cells(Report("RawMaterialPlanningMRP", "01-04-2024", "31-03-2025"), "AdvMrp Raw"))
    End Sub

    <Fact>
    Public Sub MonthlySummary_GivesEachMonthsMovementAndBalance()
        Dim M As Long() = Masters("AdvMon")
        Save(2, New Date(2024, 4, 1), M, 10, 500)
        Save(2, New Date(2024, 6, 15), M, 5, 250)
        Save(9, New Date(2024, 6, 20), M, 7, 700)
        Dim L As ListView = Report("InventorySummaryVertical", "AdvMon Item", "01-04-2024", "30-06-2024")
        Assert.Equal({"April 2024", "10.00", "0.00", "10.00"}, Cells(L, "April 2024"))
        Assert.Equal({"June 2024", "5.00", "7.00", "8.00"}, Cells(L, "June 2024"))
    End Sub
End Class
