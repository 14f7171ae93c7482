Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' frmReportLst's lists (frmReportLst.Lists) on the shared test company, loaded as the menus open them: NewMasterType and
' ReportFilters set, then the form's Load.
Public Class ListReportTests
    Private Shared Function Load(ByVal Key As String, ParamArray Filters() As Object) As frmReportLst
        Dim F As New frmReportLst With {.NewMasterType = Key}
        F.ReportFilters.AddRange(Filters)
        GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        Return F
    End Function

    Private Shared Function Rows(ByVal F As frmReportLst) As List(Of String())
        Return F.MastList.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).ToList()
    End Function

    ' A sale to Cash (1083) of two of item 4, saved as the sales voucher saves it.
    Private Shared Function SaveSale(ByVal Dated As Date, ByVal VchNo As String, ByVal Amount As Double, Optional ByVal VchType As Integer = 9, Optional ByVal Series As Long = 258) As Long
        Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = Nothing
        Vch.SeriesCode = Series : Vch.VchDate = Dated : Vch.Vchno = VchNo.PadLeft(20) : Vch.Party = 1083 : Vch.VchAmount = Amount : Vch.Narr1 = "list test"
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = 4 : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 2
        Return New InventryVoucherUDT().SaveInvVoucher(Vch, VchType, Nothing, 0, "F2", Date.MinValue, False, False)
    End Function

    <Fact>
    Public Sub SalesList_ListsThePeriodsSaleWithItsPartyAndAmount_TheRowOpensIt()
        TestCompany.Open()
        Dim Code As Long = SaveSale(New Date(2024, 9, 17), "LST1", 1180)
        Dim F As frmReportLst = Load("SalesList", "17-09-2024", "17-09-2024")
        Dim Row As ListViewItem = F.MastList.Items.Cast(Of ListViewItem).First(Function(r) r.Tag IsNot Nothing AndAlso CType(r.Tag, Long())(0) = Code)
        Assert.Equal({"Cash", "17-09-2024", "LST1", "list test", "1180.00"}, Row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
        Assert.Equal(New Long() {Code, 9, 258}, CType(Row.Tag, Long()))
        Assert.DoesNotContain(Load("PurcList", "17-09-2024", "17-09-2024").MastList.Items.Cast(Of ListViewItem), Function(r) r.Tag IsNot Nothing AndAlso CType(r.Tag, Long())(0) = Code)
    End Sub

    ' Opening Information > Modify lists a type's vouchers of its Opening series only.
    <Fact>
    Public Sub SaleOrderListOpen_ListsOnlyTheOrdersOfTheOpeningSeries()
        TestCompany.Open()
        Dim Series = Function(Name As String) CLng(TestCompany.Rows("Select code From Master1 Where MasterType = 21 And V1 = 12 And Name = '" & Name & "'").Fields("code").Value)
        Dim Opening As Long = SaveSale(New Date(2024, 9, 18), "OPN1", 100, 12, Series("Opening"))
        Dim Main As Long = SaveSale(New Date(2024, 9, 18), "OPN2", 200, 12, Series("Main"))
        Dim Listed = Load("SaleOrderListOpen", "18-09-2024", "18-09-2024").MastList.Items.Cast(Of ListViewItem).Where(Function(r) r.Tag IsNot Nothing).Select(Function(r) CType(r.Tag, Long())(0)).ToList()
        Assert.Contains(Opening, Listed)
        Assert.DoesNotContain(Main, Listed)
    End Sub

    <Fact>
    Public Sub Mastercodehistory_ListsTheMastersCheckListRows_NotAVouchersOfTheSameCode()
        TestCompany.Open()
        For Each R In {New Object() {1, 1, "HISTA"}, New Object() {2, 1, "HISTB"}, New Object() {1, 2, "HISTC"}}
            GlobalConstant.KP_Query("Insert into CheckList (vchcode, entrydate, entrydate1, method, type, username) values (?, ?, ?, ?, ?, ?)", 1, 1083, New Date(2024, 4, R(0)), CStr(R(0)), R(0), R(1), R(2))
        Next
        Dim F As frmReportLst = Load("Mastercodehistory", 1083L)
        Assert.Equal({"Added HISTA", "Modified HISTB"}, Rows(F).Select(Function(r) r(0) & " " & r(1)).ToArray())
        Assert.Equal("Cash", F.Lbl_Header3.Text)
    End Sub

    <Fact>
    Public Sub UserList_ShowsEachUsersTypeAndSupervisor()
        TestCompany.Open()
        TestCompany.Exec("Insert into UserControl (Name, PersonName, UT, UnderUser, SrNo) values ('LSTMGR', 'List Manager', 0, 'ADMIN', 90)", 0)
        Assert.Contains({"LSTMGR", "List Manager", "Manager", "ADMIN"}, Rows(Load("UserList")))
    End Sub

    <Fact>
    Public Sub BOMList_ShowsTheItemProducedAndCountsTheRawMaterialLines()
        TestCompany.Open()
        Dim Bom As New MasterConfig.udtMasterBOM With {.Name = "LST BOM", .ItemProduce = 4, .Qty = "2"}
        Bom.udtMasterBOMRawConsumedDetails = {New MasterConfig.udtMasterBOMRawConsumedDetailsRow With {.MasterCode = 4, .Qty = 1, .Type = 1}, New MasterConfig.udtMasterBOMRawConsumedDetailsRow With {.MasterCode = 4, .Qty = 3, .Type = 1}}
        MasterConfig.SetBomMaster(Bom)
        Assert.Contains({"LST BOM", GlobalConstant.C_MS.MasterCode2Name(4), "2.00", "", "2", "0"}, Rows(Load("BOMList")))
    End Sub

    <Fact>
    Public Sub EwayBillError_OfABulkRunNamesWhatTheVouchersJsonLacks()
        TestCompany.Open()
        Dim Code As Long = SaveSale(New Date(2024, 9, 18), "LST2", 500)
        Dim F As frmReportLst = Load("EwayBillError", "-1", CStr(Code))
        Dim Errs As String() = Rows(F).Select(Function(r) r(2)).ToArray()
        Assert.Contains("PIN code of party Cash not given", Errs)
        Assert.Contains("Vehicle No. or Transporter ID not given", Errs)
        Assert.All(F.MastList.Items.Cast(Of ListViewItem), Sub(r) Assert.Equal(Code, CType(r.Tag, Long())(0)))
    End Sub

    <Fact>
    Public Sub ListOpenInfoRef_ListsTheOpeningReferencesWithTheirDates_NotAVouchersReference()
        TestCompany.Open()
        ' As frmOpenInforSOPOSQPQ saves a pending sale order of Cash (1083) for item 4, and a voucher's own reference.
        For Each R In {"0, 'LSTOPN'", "99, 'LSTVCH'"}
            TestCompany.Exec("Insert into VchItemRef (RefCode, ItemSrNo, RecType, AdjRecType, Method, VchType, PartyCode, ItemCode, SrNo, Dated, DueDate, MainQty, Amount, VchCode, RefNo) values (900, 1, 0, 12, 1, 12, 1083, 4, 1, #20-Mar-2024#, #20-Apr-2024#, 4, 320, " & R & ")")
        Next
        Dim Got As List(Of String()) = Rows(Load("ListOpenInfoRef", "01-04-2024", "31-03-2025"))
        Assert.Contains({"Cash", "Sale Order", "LSTOPN", GlobalConstant.C_MS.MasterCode2Name(4), "20-03-2024", "20-04-2024", "4.00", "320.00"}, Got)
        Assert.DoesNotContain(Got, Function(r) r(2) = "LSTVCH")
    End Sub
End Class
