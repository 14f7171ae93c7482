Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' The accounting and GST reports of frmReportLst, loaded as the report filter opens them (frmReportLst_Load with the
' menu key and the period) on GALRAZO's test company, with vouchers saved through the program's own saves.
Public Class AccountReportTests
    ' The report's rows (cell texts) for the menu key Key over the whole year.
    Private Shared Function Report(ByVal Key As String) As List(Of String())
        GALRAZO.Tests.TestCompany.Open()
        Using F As New frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList From {"01-04-2024", "31-03-2025"}}
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            Return F.MastList.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).ToList()
        End Using
    End Function

    Private Shared Function Account(ByVal Name As String, ByVal Grp As String, Optional ByVal Opening As Double = 0, Optional ByVal DepRate As Double = 0) As Long
        Dim SubType As Long
        Dim MD As New GlobalConstant.MasterDetails With {.Name = Name, .PrintName = Name, .AliasName = "", .ParentGrp = GlobalConstant.C_MS.MasterName2Code(Grp, 1, SubType), .V1 = Opening, .V6 = 1, .V26 = DepRate, .V10 = GlobalConstant.C_MS.MasterName2Code("Gujarat", 56, SubType)}
        Return MasterStuctures.SaveAllMaster(MD, 2)
    End Function

    ' An item of the company's main location.
    Private Shared Function Item() As Long
        If GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'AR Item'").EOF Then MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "AR Item", .MCName = 201}, Nothing, Nothing)
        Return CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'AR Item'").Fields("Code").Value)
    End Function

    ' A GST sale to Party of Qty x 100 at CGST 9% + SGST 9%, the line's salesman Saleman earning Commission.
    Private Shared Function Sale(ByVal Party As Long, ByVal Qty As Double, Optional ByVal Saleman As Long = 0, Optional ByVal Commission As Double = 0) As Long
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 10), .Vchno = "AR1", .Party = Party, .MatCent = 201, .SalePurType = "1183", .VchAmount = Qty * 118}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Vch.GridInfo(0)
            .ItemCode = Item() : .SrNo = 1 : .MainQty = Qty : .ListPriceMU = 100 : .AmtBeforeTax = Qty * 100 : .NetAmt = Qty * 118 : .CGSTPer = 9 : .SGSTPer = 9
            .CGSTAmt = Qty * 9 : .SGSTAmt = Qty * 9 : .TaxAmt = Qty * 18 : .GSTCGST_AMT = Qty * 9 : .GSTSGST_AMT = Qty * 9
            .Saleman1 = Saleman : .SalemanAmt1 = Commission
        End With
        Return New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "F2", DateTime.MinValue, False, False)
    End Function

    <Fact>
    Public Sub PartyWiseSalesGSTSummary_SumsTheParty_sSales()
        GALRAZO.Tests.TestCompany.Open()
        Dim Party As Long = Account("AR GST Party", "Sundry Debtors")
        Sale(Party, 2) : Sale(Party, 3)
        ' 5 x 100 taxable, CGST and SGST 9% of it each.
        Assert.Equal({"AR GST Party", "500.00", "0.00", "45.00", "45.00", "0.00"}, Report("PartyWiseSalesGSTSummary").First(Function(r) r(0) = "AR GST Party"))
        ' The accounts' 590 (5 x 118) agree with the GST rows' 500 + 45 + 45.
        Assert.True(Report("ReconcileAccountAndGstSales").Where(Function(r) r(0) = "AR GST Party").All(Function(r) r(6) = "0.00"))
    End Sub

    <Fact>
    Public Sub SalesmanWiseCommission_SumsTheSalesmans_Lines()
        GALRAZO.Tests.TestCompany.Open()
        Dim Party As Long = Account("AR Commission Party", "Sundry Debtors")
        Dim Saleman As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "AR Salesman", .PrintName = "AR Salesman", .AliasName = ""}, 19)
        Sale(Party, 2, Saleman, 10) : Sale(Party, 1, Saleman, 5)
        Assert.Equal({"AR Salesman", "300.00", "15.00"}, Report("SalemanVoucherWise").First(Function(r) r(0) = "AR Salesman"))
    End Sub

    <Fact>
    Public Sub DepreciationChart_AdditionsAfterTheHalfYearAtHalfTheRate()
        GALRAZO.Tests.TestCompany.Open()
        Dim Asset As Long = Account("AR Machine", "Fixed Assets", 1000, 10)
        Dim Cash As Long = Account("AR Cash", "Cash-in-hand")
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 11, 1), .Vchno = "AR2", .amount = 200}
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = Asset, .DC_Nature = 1, .DebitAmt = 200},
            New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = Cash, .DC_Nature = 2, .CreditAmt = 200}}
        Call New AccountingVoucherUDT().SaveAccVoucher(Vch, 16, 0)
        ' 10% of the opening 1000, and 5% of the 200 bought in November: 110; closing 1000 + 200 - 110.
        Assert.Equal({"AR Machine", "10.00", "1000.00", "0.00", "200.00", "0.00", "110.00", "1090.00"}, Report("DepreciationReport").First(Function(r) r(0) = "AR Machine"))
    End Sub

    <Fact>
    Public Sub LedgerFilter_OpensWithTheCursorInTheAccountBox_SoTheAccountTypedGoesThere()
        GALRAZO.Tests.TestCompany.Open()
        NewGlobalConstant.CompanyInfoIxdatix.FYBegin = New Date(2024, 4, 1) : NewGlobalConstant.CompanyInfoIxdatix.BooksFrom = New Date(2024, 4, 1)
        Using F As New frmRepFilter With {.ReportID = "Ledger"}
            GetType(frmRepFilter).GetMethod("frmRepFilter_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            Assert.Same(F.txtMaster, F.ActiveControl)   ' elsewhere the C of Cash was the Cancel button's key
        End Using
    End Sub
End Class
