Imports GALRAZO
Imports System.Windows.Forms
Imports Xunit

' The inventory reports of frmReportLst (frmReportLst.Inventory*.vb) on GALRAZO's test company: an item with an opening
' of 10 at Main Store, bought 5 + 5 and sold 3 through the program's voucher save, read back as the menu opens them.
Public Class InventoryReportTests
    Private Shared Item As Long

    ' Saves a voucher of one line of the test item (barcode UBC1, MRP 100).
    Private Shared Function Save(ByVal VchType As Integer, ByVal Dated As Date, ByVal No As String, ByVal Qty As Double, Optional ByVal Free As Double = 0) As Long
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails
        Vch.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", VchType)
        Vch.VchDate = Dated : Vch.Vchno = No.PadLeft(20, " "c) : Vch.Party = 1083 : Vch.MatCent = 201 : Vch.VchAmount = Qty * 10
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Vch.GridInfo(0)
            .ItemCode = Item : .MatCentCode = 201 : .SrNo = 1 : .MainQty = Qty : .NetAmt = Qty * 10 : .ItemMRP = 100 : .BCN = "UBC1" : .FreeMU = Free
        End With
        Return New InventryVoucherUDT().SaveInvVoucher(Vch, VchType, Nothing, 0, "F2", Date.MinValue, False, False)
    End Function

    Private Shared Sub Setup()
        GALRAZO.Tests.TestCompany.Open()
        If Item <> 0 Then Exit Sub
        Dim It As New NewMasterService.udtMasterItem
        It.Name = "InvRep Widget" : It.MainOpnBal = 10 : It.MCName = 201
        MasterConfig.SetItemMaster(It, Nothing, Nothing)
        Item = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'InvRep Widget'").Fields("Code").Value)
        Save(2, New Date(2024, 4, 1), "IR1", 5)
        Save(2, New Date(2024, 6, 1), "IR2", 5)
        Save(9, New Date(2024, 6, 5), "IR3", 3, 1)
    End Sub

    ' The report's rows as the menu opens it for the period 01-04-2024 to ToDate.
    Private Shared Function Report(ByVal Key As String, ByVal ToDate As String) As List(Of String())
        Dim F As New CybeVia.frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList From {"01-04-2024", ToDate}}
        F.Show()
        Dim Rows As List(Of String()) = F.MastList.Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()).ToList()
        F.Close() : F.Dispose()
        Return Rows
    End Function

    ' The row after the item's heading row.
    Private Shared Function Under(ByVal Rows As List(Of String()), ByVal Head As String) As String()
        Return Rows(Rows.FindIndex(Function(r) r(0) = Head) + 1)
    End Function

    <Fact>
    Public Sub StockFamily_KeysTheMovementsByMRPLocationAndBarcode_AgesWhatIsLeftFirstInFirstOut()
        Setup()
        ' MRP 100: bought 5 + 5, sold 3 and 1 free (the opening has no MRP).
        Assert.Equal({"   100", "0.00", "10.00", "4.00", "6.00"}, Under(Report("MRPDetailed", "15-06-2024"), "InvRep Widget"))
        ' Main Store: opening 10 + 10 - 3 - 1 free = 16.
        Assert.Equal({"   InvRep Widget", "16.00"}, Rows_Of(Report("BundlingItems", "15-06-2024"), "   InvRep Widget"))
        ' The item's opening of 10 opens its day book, not as an inward line of the period.
        Assert.Equal({"InvRep Widget", "01-04-2024", "Opening", "", "", "", "10.00"}, Rows_Of(Report("ItemDayBook", "15-06-2024"), "InvRep Widget"))
        ' As on 15-06: the sale of 4 takes the April 5 first, leaving 1 of 75 days (61-90) and June's 5 of 14 days.
        Assert.Equal({"   UBC1", "5.00", "0.00", "1.00", "0.00", "6.00"}, Under(Report("BarcodeWiseAgeing", "15-06-2024"), "InvRep Widget"))
    End Sub

    Private Shared Function Rows_Of(ByVal Rows As List(Of String()), ByVal Name As String) As String()
        Return Rows.Find(Function(r) r(0) = Name)
    End Function

    <Fact>
    Public Sub StockRegister_GivesEachVoucherItsQuantityAndAmount()
        Setup()
        Dim R As String() = Report("InvRegStdPurchaseRegister", "31-03-2025").Find(Function(x) x(2) = "IR2")
        Assert.Equal({"5.00", "50.00"}, R.Skip(3).ToArray())
    End Sub

    <Fact>
    Public Sub FreeQty_ListsTheLinesWithFreeQuantity()
        Setup()
        Dim R As String() = Report("FreeQtyDetailsItemWise", "31-03-2025").Find(Function(x) x(0) = "InvRep Widget")
        Assert.Equal({"IR3", "3.00", "1.00"}, R.Skip(4).ToArray())
    End Sub

    <Fact>
    Public Sub CriticalLevel_ShowsTheItemBelowItsMinimum()
        Setup()
        GALRAZO.Tests.TestCompany.Exec("Delete From ItemCriticalLevel Where code = " & Item)
        GALRAZO.Tests.TestCompany.Exec("Insert Into ItemCriticalLevel (code, mccode, minqty, ReOrdQty, MaxQty) Values (" & Item & ", 0, 20, 0, 0)")
        ' Stock 16 against a minimum of 20: 4 short.
        Assert.Equal({"InvRep Widget", "All", "", "20.00", "16.00", "4.00"}, Rows_Of(Report("ItemCriticalMinimumLevel", "31-03-2025"), "InvRep Widget"))
    End Sub

    <Fact>
    Public Sub PhysicalStock_ComparesTheCountWithTheBooks()
        Setup()
        If GALRAZO.Tests.TestCompany.Rows("Select vchcode From Tran1 Where vchtype = 36 And VchNo Like '%IRP1'").EOF Then Save(36, New Date(2024, 6, 10), "IRP1", 15)
        ' Counted 15 against the books' 16 (the count itself moves no stock).
        Assert.Equal({"InvRep Widget", "15.00", "16.00", "-1.00"}, Rows_Of(Report("PSTSummaryWithStock", "31-03-2025"), "InvRep Widget"))
    End Sub
    <Fact>
    Public Sub BatchExpiry_GivesTheBatchStockAndTheDaysToItsExpiry()
        Setup()
        ' An opening batch as the item's batch screen saves it (BatchDetails, MasterCode2 the item).
        GALRAZO.Tests.TestCompany.Exec("Delete From BatchDetails Where MasterCode2 = " & Item)
        GALRAZO.Tests.TestCompany.Exec("Insert Into BatchDetails (vchcode, Vchtype, Method, Dated, ExpDated, BatchNo, MasterCode1, MasterCode2, MainQty) Values (0, 0, 'New Batch', #01-Apr-2024#, #31-Jul-2024#, 'B1', 201, " & Item & ", 6)")
        ' As on 15-06-2024: 6 of B1, 46 days before 31-07-2024.
        Assert.Equal({"InvRep Widget", "B1", "31-07-2024", "46", "6.00"}, Rows_Of(Report("BatchExp", "15-06-2024"), "InvRep Widget"))
    End Sub
    <Fact>
    Public Sub BillSundryLedger_GivesEachSundryItsVoucherAmounts()
        Setup()
        Dim BS As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select min(code) as c From Master1 Where mastertype = 9").Fields("c").Value)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails
        Vch.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 9) : Vch.VchDate = New Date(2024, 6, 20) : Vch.Vchno = "IRS1".PadLeft(20, " "c) : Vch.Party = 1083
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Vch.GridBSInfo = {New InventryVoucherUDT.TranInvBSundry With {.BSCode = BS, .Amount = 25, .BSType = ""}}
        If GALRAZO.Tests.TestCompany.Rows("Select vchcode From Tran1 Where VchNo Like '%IRS1'").EOF Then Call New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "F2", Date.MinValue, False, False)
        Dim Rows As List(Of String()) = Report("BillSundryLedger", "31-03-2025"), At As Integer = Rows.FindIndex(Function(r) r(3) = "IRS1")
        Assert.Equal({"20-06-2024", "Sales", "IRS1", "25.00"}, Rows(At).Skip(1).ToArray())
        Assert.Equal(GlobalConstant.C_MS.MasterCode2Name(BS), Rows.Take(At).Last(Function(r) Not r(0).StartsWith(" "))(0))
    End Sub
End Class
