Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale line under a stock transfer type (transaction type 0) with tax-exclusive prices charges its cess on the taxable
' value, as IGST is: 1000 at IGST 18% and cess 1% gives IGST 180 and cess 10, tax 190.
Public Class VoucherCessTransferTests
    <Fact>
    Public Sub TransferTypeLineWithCess_ChargesCessOnTheTaxableValue()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 2, .TaxInclu = False, .TypeTrans = GlobalConstant.STPTTypeTrans_StockTransfer, .Region = 1})
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                Row.Cells(Tag("GrdTag_ItmName")).Value = "VCT Item"
                Row.Cells(Tag("GrdTag_AmtBeforTax")).Value = "1000.00"
                Row.Cells(Tag("GrdTag_IGSTPer")).Value = "18.00"
                Row.Cells(Tag("GrdTag_CessIGSTPer")).Value = "1.00"
                F.GetType().GetMethod("GridEditCalculate", Flags).Invoke(F, {0, 0, True})
                Assert.Equal({180.0, 10.0, 190.0}, {CDbl(Row.Cells(Tag("GrdTag_IGSTAmt")).Value), CDbl(Row.Cells(Tag("GrdTag_CessIGSTAmt")).Value), CDbl(Row.Cells(Tag("GrdTag_TaxAmt")).Value)})
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
End Class
