Partial Public Class frmInventryVch
    ' A purchase, purchase return or order takes a purchase type (loadChanges reads it in the purchase type masters), as the
    ' purchase challan modes set the field.
    Private Sub PurchaseReturn_PurcType() Handles MyBase.Load
        If InventryVchtype = VchType.PURCHESE_INVOICE Or InventryVchtype = VchType.PURCHESE_RETURN Or InventryVchtype = VchType.PURCHESE_ORDER Then
            lblSalePurType.Text = "Purchase Type" : txtSaleType.ListLoadType = CybeVia.ListLoadType.Purc_Type
            txtSaleType.Height = txtSaleType.TextBox1.Height + 2 ' the list stays shut until the field is entered, as the designer leaves it
        End If
    End Sub
    ' A stock transfer keeps its target location as the voucher's party (Tran1 v1, where the stock regeneration
    ' puts the inward row), as production and stock journal keep theirs; a modified one shows it back there.
    Private Sub StockTransfer_TargetMC(ByVal sender As Object, ByVal e As EventArgs) Handles txtMatCent2.Text_Change
        If InventryVchtype = VchType.STOCK_TRANSFER_IN_SITE Then vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
    End Sub
    Private Sub StockTransfer_TargetMCBack(ByVal sender As Object, ByVal e As EventArgs) Handles txtParty.Text_Change
        If InventryVchtype = VchType.STOCK_TRANSFER_IN_SITE And ModVchCode > 0 And txtParty.TextBox1.Text <> "" Then txtMatCent2.TextBox1.Text = txtParty.TextBox1.Text
    End Sub
End Class
