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

    ' The inclusive-amount dialog on an inter-state line: 1190 at IGST 18%, its cess set to 1%, backs out a base of 1000,
    ' so IGST 180 and cess 10.
    <Fact>
    Public Sub InclusiveDialog_CessEditedOnIGSTLine_IGSTOnTheBaseOf1000()
        TestCompany.Open()
        MasterStuctures.ItmV = New MasterStuctures.udtItemTaxValues With {.IGSTPer = 18}
        Using F As New CybeVia.frmItemInc With {.ItmTaxableAmt = 1190, .ItmIGSTRate = 18, .Cess_Enable = True}
            F.Show()
            F.firstActive = True
            F.txtCessPer.TextBox1.Text = "1.00"
            Assert.Equal({180.0, 10.0}, {CDbl(F.txtIGSTAmt.TextBox1.Text), CDbl(F.txtCessAmt.TextBox1.Text)})
        End Using
    End Sub
End Class
