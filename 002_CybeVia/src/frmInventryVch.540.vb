Partial Public Class frmInventryVch
    ' A saved line's tax cells into its grid row, as the pending-voucher fill sets them: the rates the row's
    ' recalculation works the tax amounts from, the item's own tax category rates, and its posting accounts. An item
    ' row's recalculation adds the tax on top of its net amount cell unless the sale type is tax-inclusive, so that cell
    ' then starts from the saved amount before tax.
    Private Sub FillModifyRowTax(ByVal G As KPGridW, ByRef L As InventryVoucherUDT.TranInvBodyDetails, ByVal I As Integer)
        Dim R As DataGridViewRow = G.Grid.Rows(I)
        If G Is KpGridW1 And Not STypes.TaxInclu Then R.Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(L.AmtBeforeTax, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        R.Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(L.IGSTPer, 2)
        R.Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(L.CGSTPer, 2)
        R.Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(L.SGSTPer, 2)
        R.Cells(GrdTag_CessIGSTPer).Value = KPCurrencyFormat(L.CessIGSTPer, 2)
        R.Cells(GrdTag_ACessIGSTPer).Value = KPCurrencyFormat(L.ACessIGSTPer, 2)
        R.Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(L.IGSTAmt, 2)
        R.Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(L.CGSTAmt, 2)
        R.Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(L.SGSTAmt, 2)
        R.Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(L.CessIGSTAmt, 2)
        R.Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(L.ACessIGSTAmt, 2)
        R.Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(L.ItemMRP, 2)
        R.Cells(GrdTag_OrginalTaxCategory_IGST).Value = L.ItemOrginalTaxCategory_IGST
        R.Cells(GrdTag_OrginalTaxCategory_CGST).Value = L.ItemOrginalTaxCategory_CGST
        R.Cells(GrdTag_OrginalTaxCategory_SGST).Value = L.ItemOrginalTaxCategory_SGST
        R.Cells(GrdTag_AccPostTax_IGST).Value = L.AccPostTax_IGST
        R.Cells(GrdTag_AccPostTax_CGST).Value = L.AccPostTax_CGST
        R.Cells(GrdTag_AccPostTax_SGST).Value = L.AccPostTax_SGST
        If Val(L.AccPostName & "") <> 0 Then R.Cells(GrdTag_AccountPost).Value = C_MS.MasterCode2Name(Val(L.AccPostName))
    End Sub
End Class
