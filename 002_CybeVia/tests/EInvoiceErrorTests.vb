Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The e-invoice filter's Check Error list (frmReportLst "EInvoiceError", as frmVchEInvoiceBillFilter opens it) names
' what a voucher's e-invoice lacks.
Public Class EInvoiceErrorTests
    <Fact>
    Public Sub EInvoiceError_NamesTheBuyersMissingGSTIN()
        TestCompany.Open()
        ' A sale to Cash (1083, no GSTIN) of two of item 4.
        Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = Nothing
        Vch.SeriesCode = 258 : Vch.VchDate = New Date(2024, 9, 19) : Vch.Vchno = "EIE1" : Vch.Party = 1083 : Vch.VchAmount = 500
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = 4 : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 2
        Dim Code As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "F2", Date.MinValue, False, False)
        Using F As New frmReportLst With {.NewMasterType = "EInvoiceError", .tmpvchcode = Code}
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            Dim Errs As String() = F.MastList.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(2).Text).ToArray()
            Assert.Contains("GSTIN of party Cash not given", Errs)
            Assert.DoesNotContain("Vehicle No. or Transporter ID not given", Errs)
        End Using
    End Sub
End Class
