' Recomputes the derived money cells of one line of an inventory voucher grid after a cell edit,
' reading and writing only that row's cells plus shared settings held in GlobalConstant and
' STypes. It picks the row, stops if the row has no item name, stamps the currency, totals the
' five discount and five markup amounts, and puts zero defaults into price and cess cells. Two
' chains of tests on the STypes flags then work out the tax cells. The first pass works on the
' current base. The second pass either backs tax out of a gross or MRP figure or adds it on top of
' the base, splitting IGST against CGST and SGST by Region. Last, for tax types other than 2 the
' net amount follows the base, and type 0 copies it into the tax amount.
Partial Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ColNumber is the column just edited and matters only at the end, where editing the net
    ''' amount itself keeps it from being overwritten. RowNumber is honoured only when
    ''' fromCurrentRow is True, so a caller recalculating a row other than the current one must pass
    ''' True as well as the index. Nothing is returned; all results land in the row's cells.
    ''' </summary>
    Private Sub GridEditCalculate(ByVal ColNumber As Integer, Optional ByVal RowNumber As Integer = 0, Optional ByVal fromCurrentRow As Boolean = False)
        Dim tmpAmtAftDis As Double

        ' With the default False, RowNumber is replaced by the grid's current row index, and a
        ' grid with no current row makes this throw.
        If fromCurrentRow = False Then
            RowNumber = KpGridW1.Grid.CurrentRow.Index
        End If

        ' A row whose item name cell holds Nothing is left entirely unchanged, including its
        ' currency and totals.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value = Nothing Then
            Exit Sub
        End If

        ' Currency code and rate come from the shared temporary values in GlobalConstant and
        ' overwrite whatever the row held, so a recalculated row takes the voucher's current
        ' currency.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyCode).Value = GlobalConstant.tmpCurrencyCode
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyRate).Value = GlobalConstant.tmpCurrencyConRate
        ' Total discount is the plain sum of the five discount amounts at 2 decimals, e.g. 10 + 5
        ' + 2.5 + 0 + 0 gives 17.50. CDbl turns a Nothing cell into 0, but non-numeric text in any
        ' of the five cells makes CDbl throw.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value), 2)

        tmpAmtAftDis = CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TotalDis).Value)

        ' The local copy is clamped at zero, so a total of -3 becomes 0 here while the TotalDis
        ' cell keeps -3.00.
        If tmpAmtAftDis < 0 Then
            tmpAmtAftDis = 0
        End If

        ' Total markup is built the same way from the five markup amounts, e.g. 20 + 0 + 0 + 0 + 0
        ' gives 20.00.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt1).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt2).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt3).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt4).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt5).Value), 2)

        ' Val yields 0 for Nothing or non-numeric text such as abc, so any of these is replaced by
        ' a zero price. The main-unit price is formatted with the configured item price decimals,
        ' while the other two units get a fixed 0.00 string.
        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value) = 0 Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) = 0 Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value = "0.00"
        End If
        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) = 0 Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value = "0.00"
        End If
        ' The cess percent and additional cess amount are defaulted only when they hold Nothing.
        ' Other percent cells such as IGSTPer and ACessIGSTPer get no default.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = "0.00"
        End If
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = Nothing Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = "0.00"
        End If

        ' Calculate GST
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
            '  Calculate GST (Inclusive of Purchase Calculation With Base Amount)
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then
            ' First pass: only exclusive purchase lines (TaxType 2, TaxInclu False, TypeTrans 1)
            ' get tax here, while the inclusive case just above does nothing until the second
            ' chain. Each tax is base times rate over 100, e.g. 1000 at 18% IGST gives 180. The
            ' cells are multiplied as they stand, without CDbl.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)

            ' TaxAmt sums all five tax cells, so CGST and SGST add whatever they already held,
            ' since this branch does not set them. When Region is 0 or 1 the second chain rewrites
            ' these cells for the same flags.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
        Else
            ' Any flag combination other than the two above starts from zero cess and zero tax
            ' amount here. The second chain may fill them again.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If

        ' Second pass, inclusive non-MRP purchase: the line total is treated as tax-inclusive and
        ' each tax is backed out of it.
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then

            ' Gross is quantity times net price, e.g. 2 × 590 = 1180. This overwrites the base
            ' before the taxes are taken out of it.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value), 2)
            If STypes.Region = 1 Then

                ' Interstate: CGST and SGST are zeroed. IGST, cess and additional cess are each
                ' gross × own rate ÷ (sum of the three rates + 100). With 1180 at 18% and no cess,
                ' IGST = 1180 × 18 ÷ 118 = 180.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                ' TaxAmt here receives gross minus the three taxes, 1180 − 180 = 1000, which is
                ' the net-of-tax base rather than a tax. The next statement copies it back as the
                ' base.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value))), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
            ElseIf STypes.Region = 0 Then

                ' Same state: IGST is zeroed, and the divisor is the sum of the CGST, SGST, cess
                ' and additional cess rates plus 100. With 1180 at 9% + 9%, SGST and CGST are each
                ' 1180 × 9 ÷ 118 = 90.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                ' Base = 1180 − (90 + 90) = 1000, stored in TaxAmt and then copied into the base.
                ' A Region other than 0 or 1 leaves the tax cells untouched, with the base now
                ' holding the gross.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value))), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
            End If
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TypeTrans = 1 Then
            ' MRP case: reached only with TaxInclu False and CalMRP True. Taxes are backed out of
            ' the item MRP alone, not scaled by quantity, e.g. MRP 118 at 18% IGST gives 18.
            If STypes.Region = 1 Then
                ''''''''''''Inter State'''''''''''''''
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                ' The taxes are subtracted from whatever base the cell already holds, since this
                ' branch does not recompute it, e.g. 1000 − 18 = 982. The result becomes both
                ' TaxAmt and the new base.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value))), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
            ElseIf STypes.Region = 0 Then
                ''''''''''''Same State'''''''''''
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                ' Same divisor as the inclusive same-state branch, applied to the MRP: MRP 118 at
                ' 9% + 9% gives SGST and CGST of 9 each.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value))), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
            End If
            ' Only this branch builds the net amount from AfterDiscount plus all five tax cells,
            ' at the configured currency decimals, e.g. 1000 + 18 = 1018 for an interstate line.
            ' For a Region other than 0 or 1 the tax cells still hold the first-pass values.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then
            ' Region is not consulted here: IGST is taken on the base whatever the state setting,
            ' and NetAmt is not set in this branch.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / 100, 2)
            ' Cess in this branch is charged on the base, like IGST. A base of 1000 at 18% gives
            ' IGST 180, and 10% cess gives 100. ACess, CGST and SGST are not set here and are
            ' summed as they stand.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then
            ' Reached only when CalMRP is False, because the CalMRP True case with the same flags
            ' is taken above. Taxes are added on top of the base rather than backed out.
            If STypes.Region = 1 Then
                ' Interstate: IGST, cess and additional cess are each base × rate ÷ 100, and CGST
                ' and SGST are zeroed, e.g. a base of 1000 at 18% gives IGST 180.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            ElseIf STypes.Region = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                ' Same state: CGST and SGST are each charged on the full base, e.g. 1000 at 9%
                ' gives 90 apiece, so 180 in all.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            End If
            ' Net = tax + base, e.g. 180 + 1000 = 1180. For a Region other than 0 or 1 the
            ' first-pass TaxAmt is used.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        Else
            ' Every other combination, including every TaxType other than 2 and inclusive lines
            ' with CalMRP True, zeroes cess and tax amount. The other tax cells keep their values.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If

        ' For tax types other than 2 with a non-zero net price, the net amount mirrors the base.
        ' This step is skipped when the edited column is the net amount, so a value typed there
        ' stays. A Nothing net price reads as 0 and also skips it.
        If STypes.TaxType <> 2 And CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
            If ColNumber <> GrdTag_NetAmt Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If

        ' For TaxType 0 the TaxAmt cell ends up holding a copy of whatever NetAmt now holds
        ' instead of the zero set above, e.g. a base of 500 gives NetAmt 500.00 and TaxAmt the
        ' same.
        If STypes.TaxType = 0 Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
        End If
    End Sub
End Class
