Partial Public Class frmInventryVch
    ' The item just picked on an item-grid row gets its master price, as the twin form's LoadNewItem_Grid_F and the
    ' consumed grid fill it: the sale price on the sale side, the purchase price on the purchase side (the types that
    ' take the default purchase unit), per main, alt and sub unit (an alt or sub price left 0 in the master is the
    ' main one through the conversion factors), the row's unit taking its own as the all-unit price and rate. Enter on
    ' the price column then takes it as the row's price (Update_NetPriceAllUnit, with the tax category's rates).
    Private Sub ItemRow_MasterPrice(ByVal Row As Integer, ByVal It As NewMasterService.udtMasterItem)
        Dim Pur As Boolean = Array.IndexOf(New Long() {2, 28, 32, 8, 6, 40, 41, 5, 31, 4, 39, 13, 27, 10}, InventryVchtype) >= 0
        Dim MU As Double = If(Pur, It.MainPurPrice, It.MainSalePrice)
        Dim AU As Double = If(Pur, It.AltPurPrice, It.AltSalePrice)
        Dim SU As Double = If(Pur, It.SubPurPrice, It.SubSalePrice)
        If AU = 0 Then AU = MU / It.AltConFact
        If SU = 0 Then SU = AU / It.SubConFact
        With KpGridW1.Grid.Rows(Row)
            Dim P As Double = If(.Cells(GrdTag_Unit).Value = It.MainUnitName, MU, If(.Cells(GrdTag_Unit).Value = It.AltUnitName, AU, SU))
            .Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(MU, ConfInventoryVij.ItemPriceDecimal)
            .Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(AU, ConfInventoryVij.ItemPriceDecimal)
            .Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(SU, ConfInventoryVij.ItemPriceDecimal)
            .Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(P, ConfInventoryVij.ItemPriceDecimal)
            .Cells(GrdTag_RatePerUnit).Value = .Cells(GrdTag_ListPriceAllUnit).Value
        End With
    End Sub
End Class
