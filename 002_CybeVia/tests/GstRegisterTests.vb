Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' frmReportLst's GST registers (LoadGSTRegister) on GALRAZO's test company, over sales and a sale return saved through
' the inventory voucher's save, which writes their GSTSummary rows.
Public Class GstRegisterTests
    ' The report's rows (cell texts) for the menu key Key on the day Day.
    Private Shared Function Report(ByVal Key As String, ByVal Day As String) As List(Of String())
        Using F As New frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList From {Day, Day}}
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            Return F.MastList.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).ToList()
        End Using
    End Function

    ' A sale (9) or sale return (3) of Qty x 100 of Item at CGST 9% + SGST 9%.
    Private Shared Sub InvVch(ByVal VchType As Long, ByVal No As String, ByVal Dated As Date, ByVal Item As String, ByVal Qty As Double)
        If GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = '" & Item & "'").EOF Then MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = Item, .MCName = 201}, Nothing, Nothing)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", VchType), .VchDate = Dated, .Vchno = No, .Party = 1083, .MatCent = 201, .SalePurType = "1183", .VchAmount = Qty * 118}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Vch.GridInfo(0)
            .ItemCode = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = '" & Item & "'").Fields("Code").Value) : .SrNo = 1 : .MainQty = Qty : .ListPriceMU = 100 : .AmtBeforeTax = Qty * 100 : .NetAmt = Qty * 118
            .CGSTPer = 9 : .SGSTPer = 9 : .CGSTAmt = Qty * 9 : .SGSTAmt = Qty * 9 : .TaxAmt = Qty * 18 : .GSTCGST_AMT = Qty * 9 : .GSTSGST_AMT = Qty * 9
        End With
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, VchType, Nothing, 0, "F2", DateTime.MinValue, False, False)
    End Sub

    <Fact>
    Public Sub GSTR1EReturn_GivesEachBillItsOwnTotal()
        GALRAZO.Tests.TestCompany.Open()
        ' Two sales of the day: 10 x 100 + 180 tax, 4 x 100 + 72 tax.
        InvVch(9, "GR1", New Date(2025, 1, 23), "GR Item", 10) : InvVch(9, "GR2", New Date(2025, 1, 23), "GR Item", 4)
        Dim Rows As List(Of String()) = Report("GSTR1eReturn", "23-01-2025")
        Assert.Equal({"1180.00", "472.00", "1652.00"}, Rows.Select(Function(r) r.Last()).ToArray())
    End Sub

    <Fact>
    Public Sub ItemWiseSalesRegister_CountsAReturnAgainstTheSales()
        GALRAZO.Tests.TestCompany.Open()
        ' 10 sold and 2 of them returned: 8.
        InvVch(9, "GR3", New Date(2025, 1, 24), "GR Bolt", 10) : InvVch(3, "GR4", New Date(2025, 1, 24), "GR Bolt", 2)
        Assert.Equal({"GR Bolt", "8.00", "800.00", "0.00", "72.00", "72.00", "0.00", "944.00"}, Report("ItmWiseSalesGSTReg", "24-01-2025").First())
    End Sub
End Class
