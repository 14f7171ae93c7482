Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' A sale settled in cash and on the party's account: its save keeps the settlement, which Settlement Details and
' Settlement Summary show.
Public Class SettlementReportTests
    Private Shared Function Report(ByVal Key As String) As List(Of String())
        Using F As New frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList From {"01-04-2024", "30-04-2024"}}
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            Return F.MastList.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).ToList()
        End Using
    End Function

    <Fact>
    Public Sub SettledSale_IsKept_AndBothReportsShowIt()
        GALRAZO.Tests.TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "SET Party", .PrintName = "SET Party", .AliasName = "", .ParentGrp = 116}, 2)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 11), .Vchno = "SET1", .Party = Party, .VchAmount = 500, .VchNetAmt = 500}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = 4 : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 1 : Vch.GridInfo(0).NetAmt = 500
        Vch.udtVchSettlementDet = New InventryVoucherUDT.udtVchSettlement With {.AccountCash = "1083", .AmtCash = 300, .AccountParty = CStr(Party), .AmtParty = 200}
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "SETSA", Date.MinValue, False, False)
        Assert.Equal({"SET Party", "11-04-2024", "SET1", "300.00", "0.00", "0.00", "200.00"}, Report("SattelmentDetails").First(Function(r) r(2) = "SET1"))
        Dim Summary As List(Of String()) = Report("SattelmentSummary")
        Assert.Equal("200.00", Summary.First(Function(r) r(0) = "Party")(1))
    End Sub

    ' Series Configuration's save keeps the series' settlement switch, cash account and caption where the sale reads them.
    <Fact>
    Public Sub SeriesSettlement_IsWhatTheSaleReads()
        GALRAZO.Tests.TestCompany.Open()
        Dim Ser As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(258, "")
        Ser.EnableSettlement = True : Ser.udtConfigEnaSettle.EnableCash = True : Ser.udtConfigEnaSettle.AccountCash = "1083" : Ser.udtConfigEnaSettle.CaptionCash = "Ready Money"
        GlobalConstant.C_Config.SaveSeriesSettlement(258, Ser)
        Dim Sale As ConfigurationInfo.udtVoucherSeriesConfig = GlobalConstant.C_Config.LoadVoucherSeriesConfig(258, "")
        Ser.EnableSettlement = False
        GlobalConstant.C_Config.SaveSeriesSettlement(258, Ser)
        Assert.True(Sale.EnableSettlement And Sale.udtConfigEnaSettle.EnableCash)
        Assert.Equal("1083", Sale.udtConfigEnaSettle.AccountCash)
        Assert.Equal("Ready Money", Sale.udtConfigEnaSettle.CaptionCash)
    End Sub

    ' The dialog of an 1180 sale last worked out balanced (cash 1180); 500 typed in the cash box and F2 pressed there:
    ' the save works the balance again and refuses the split (its message box is closed at once).
    <Fact>
    Public Sub CashTypedAndNotLeft_SaveRefusesTheUnbalancedSplit()
        GALRAZO.Tests.TestCompany.Open()
        Using F As New frmVchSettlement With {.VchSeriCode = 258, .tmpVchAmt = 1180, .tmpBalance = 0}, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList().ForEach(Sub(x) x.Close())
            T.Start()
            F.txtCashAmt.TextBox1.Text = "500"
            CybeVia.CompInfo.YesNoClick = 1
            GetType(frmVchSettlement).GetMethod("cmdSave_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
        End Using
        Assert.Equal(0, CybeVia.CompInfo.YesNoClick)
    End Sub
End Class
