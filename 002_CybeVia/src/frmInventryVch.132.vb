' Recalculates the derived money cells of one row in the consumed-items grid when that row is
' edited. The row is the grid's current row unless the caller passes its own index, and a row with
' no item name is skipped. First it sums the discount and markup totals and puts zero defaults
' into blank price and cess cells. Then two tax passes, both driven by the shared STypes settings,
' fill the IGST, CGST, SGST, cess and tax cells, and the second pass overwrites what the first
' wrote for the cases it handles. The net amount and, for untaxed setups, the tax cell are settled
' last from the values those passes leave behind.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Grid Consumed Procedure"

    ''' <summary>
    ''' RowNumber is ByRef, so when fromCurrentRow is False the caller's variable is overwritten
    ''' with the current row index; pass True together with an explicit index to recalculate a row
    ''' that is not selected.
    ''' </summary>
    Private Sub GridEditCalculate_Consumed(ByRef ColNumber As Integer, Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        Dim AfterDisAmt As Double
        ' When the grid has no current row, CurrentRow is Nothing and reading Index throws, so
        ' callers without a selection must supply the row themselves.
        If fromCurrentRow = False Then RowNumber = KpGridConsumed.Grid.CurrentRow.Index

        ' A row without an item name counts as not yet filled in, so none of its cells are
        ' touched.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value = Nothing Then Exit Sub

        ' Currency code and rate are stamped from the shared temporary values on every
        ' recalculation, replacing whatever the row held before.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyCode).Value = GlobalConstant.tmpCurrencyCode
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyRate).Value = GlobalConstant.tmpCurrencyConRate

        ' Sums the five discount amounts and rounds to two places, for example 10 + 5 + 0 + 0 + 0
        ' gives 15.00; CDbl throws if a cell holds a value it cannot convert, so these cells must
        ' already carry numbers.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value), 2)
        ' The after-discount cell keeps the price after discount that the discount step wrote,
        ' floored at zero. TotalDis keeps the signed discount total.
        AfterDisAmt = CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value)
        If AfterDisAmt < 0 Then AfterDisAmt = 0
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(AfterDisAmt, 2)
        ' Same five-way sum for the markup amounts, rounded to two places.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt1).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt2).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt3).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt4).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt5).Value), 2)
        ' Val reads only a leading number from the cell, so an empty or non-numeric price also
        ' counts as zero and is replaced by a zero formatted to the configured item-price
        ' decimals.
        If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' Cess percentage and additional cess amount get a zero default because the tax formulas
        ' below multiply or add them directly.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = "0.00"
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = "0.00"
        ' First tax pass. Tax-inclusive, non-MRP sales do nothing here because the second pass
        ' extracts their tax from the inclusive amount instead.
        If (STypes.TaxType = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTaxType.enmTaxTypeGST) And (STypes.TaxInclu = True) And (STypes.CalMRP = False) And (STypes.TypeTrans = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTrnType.enmTrnTypeSales) Then

        ElseIf (STypes.TaxType = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTaxType.enmTaxTypeGST) And (STypes.TaxInclu = False) And (STypes.TypeTrans = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTrnType.enmTrnTypeSales) Then
            ' Exclusive sales add tax on top: AmtBeforTax 1000 at IGSTPer 18 gives IGSTAmt 180.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value / 100, 2)
            ' Cess is a percentage of the IGST amount, not of the base, so 180 at 1% gives 1.80.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
            ' Total tax adds every tax cell, so CGST and SGST contribute whatever values those
            ' cells currently hold.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
        Else
            ' Every other setup, including purchases, MRP-based inclusive sales and non-GST types,
            ' leaves this pass with zero cess and tax.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If

        ' Second pass. For exclusive sales it recomputes per region and replaces the first pass's
        ' results, and for exclusive purchases it applies the IGST-on-top formula.
        If (STypes.TaxType = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTaxType.enmTaxTypeGST) And (STypes.TaxInclu = True) And (STypes.CalMRP = False) And (STypes.TypeTrans = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTrnType.enmTrnTypeSales) Then
            If STypes.Region = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmRegion.enmRegionIndia Then
                ' Extracts IGST from a tax-inclusive amount: with AmtBeforTax 118 and IGSTPer 18,
                ' 118 / 118 * 100 = 100, so IGSTAmt is 118 - 100 = 18.00; Val turns a blank
                ' percentage into 0, which gives zero tax.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value / (Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + 100) * 100)), 2), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = 0
                ' TaxAmt here holds the amount left after removing the extracted IGST, which is
                ' 118 - 18 = 100.00 in the example above.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value, 2)
            ElseIf STypes.Region = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmRegion.enmRegionOther Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                ' When both rates are zero, the share ratio below would divide by zero, so both
                ' amounts are set to zero directly.
                If CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                Else
                ' Extracts the combined tax and gives CGST its share by rate: AmtBeforTax 112 with
                ' CGST 6 and SGST 6 gives 112 - 100 = 12, and 12 * 6 / 12 = 6.00.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value / (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) + 100) * 100)) * (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value))), 2)
                ' SGST gets its share by the same ratio, and each share is rounded to two places
                ' on its own.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value / (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) + 100) * 100)) * (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value))), 2)
                End If
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = 0
                ' As in the India branch, TaxAmt is the base left after removing both extracted
                ' taxes, 112 - 12 = 100.00 in the example.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value)), 2)
            End If
        ElseIf (STypes.TaxType = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTaxType.enmTaxTypeGST) And (STypes.TaxInclu = False) And (STypes.TypeTrans = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTrnType.enmTrnTypePurchase) Then
            ' Exclusive purchases use the IGST-on-top formula for every region and leave the CGST
            ' and SGST cells as they are, although those cells still feed the total.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value / 100, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
        ElseIf (STypes.TaxType = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTaxType.enmTaxTypeGST) And (STypes.TaxInclu = False) And (STypes.TypeTrans = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTrnType.enmTrnTypeSales) Then
            ' Exclusive sales are split by region: India charges IGST only, and the other region
            ' charges CGST and SGST only.
            If STypes.Region = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmRegion.enmRegionIndia Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            ElseIf STypes.Region = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmRegion.enmRegionOther Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                ' CGST and SGST are each charged on the base at their own rate: 1000 at 9% and 9%
                ' gives 90.00 each, so TaxAmt is 180.00 plus any additional cess.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            End If
        Else
            ' Every remaining setup, including non-GST types, MRP-based inclusive sales and
            ' inclusive purchases, ends with zero cess and tax.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If


        ' The net amount is computed here only for non-GST setups that have a net unit price; GST
        ' rows keep the net amount written elsewhere, as the comment below notes.
        If STypes.TaxType <> GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTaxType.enmTaxTypeGST And CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
            ' Fallback net amount. TaxAmt was zeroed above for non-GST setups, so this equals
            ' AmtBeforTax unless a unit match below replaces it.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' The net amount is the quantity times the net unit price in whichever unit the price
            ' is quoted; with the alternate unit selected, AltQty 4 at 25 gives 100. If no unit
            ' matches, the fallback stays.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        Else
            'Don't Copy Any Value In Net Amt Because Value Copy in GridItemDetail
        End If
        ' For an untaxed setup the tax cell mirrors the net amount; when the net amount was not
        ' recalculated above, its earlier value is the one copied.
        If STypes.TaxType = GALRAZO.MasterConfig.udtMasterSalePurchaseType.enmTaxType.enmTaxTypeNone Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
        End If
    End Sub

#End Region
End Class
