' Recalculates the derived money and tax cells of one row in the consumed-items grid after a
' quantity, price or discount change. GridEditCalculate_Consumed reads the row's discount, markup,
' price and rate cells and writes totals back into the same row. It picks a tax path from the
' STypes settings TaxType, TaxInclu, CalMRP, TypeTrans and Region. Two tax passes run in order, so
' the second overwrites whatever the first wrote in the cells they share. The net amount is worked
' out last, and for TaxType 0 the tax cell is then set to it.
Imports System.Data.SqlClient
Imports DataTable = System.Data.DataTable
Imports CybeVia.NewGlobalConstant

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Variables for Grid Tag"

#End Region
#Region "Grid Shortcuts"
    ''' <summary>
    ''' Works on one row. RowNumber is used as given only when fromCurrentRow is True; otherwise it
    ''' is replaced with the grid's current row.
    ''' </summary>
    Private Sub GridEditCalculate_Consumed(ByRef ColNumber As Integer, Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        'ColNumber Identifies the change in quantity , price and discount amount

        'RowNumber Identifies the change in row of qunatity , price  price and discoount amount
        Dim tmpTotDisc As Double
        If fromCurrentRow = False Then
            ' RowNumber is ByRef, so this also hands the current row index back to the caller's
            ' variable.
            RowNumber = KpGridConsumed.Grid.CurrentRow.Index
        End If


        ' A row without an item name is left untouched, and nothing below runs for it.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value = Nothing Then
            Exit Sub
        End If
        ' The row takes the form-level currency code and rate in effect at this call, replacing
        ' any it held before.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyCode).Value = tmpCurrencyCode
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyRate).Value = tmpCurrencyConRate


        ' The five discount amounts are summed and rounded to 2 places, e.g. 10 + 5 + 0 + 0 + 2.5
        ' gives 17.50. The five markup amounts get the same treatment into TotalMrk further down.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TotalDis).Value =
         KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value) _
                      + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value) _
                      + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value) _
                      + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value) _
             + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value), 2)
        '----------************************************------------------------------
        tmpTotDisc = CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value)
        ' AfterDiscount keeps the price after discount that the discount step wrote, clamped at
        ' zero. TotalDis keeps a negative sum.
        If tmpTotDisc < 0 Then
            tmpTotDisc = 0
        End If
        ' The clamped figure is written back into the cell itself, e.g. -3.2 is stored as 0.00.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(tmpTotDisc, 2)

        '************************************
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TotalMrk).Value =
          KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt1).Value) _
                       + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt2).Value) _
                       + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt3).Value) _
                       + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt4).Value) _
                       + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt5).Value), 2)


        '*************************************
        If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value) = 0 Then
            ' Val yields 0 for blank or non-numeric text, so an empty or unparsable main-unit list
            ' price becomes zero, formatted with the configured item price decimals. The
            ' alternate-unit and sub-unit prices below are handled the same way.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat("0.00", ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) = 0 Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat("0.00", ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) = 0 Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat("0.00", ConfInventoryVij.ItemPriceDecimal)
        End If
        ' A missing cess rate or additional cess amount becomes "0.00", so the cess arithmetic
        ' below reads a numeric string rather than an empty cell. Unlike the list prices, these
        ' are filled only when Nothing.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = "0.00"
        End If
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = Nothing Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = "0.00"
        End If
        ' First tax pass. The tax-inclusive TypeTrans 1 case with CalMRP off writes nothing here.
        ' The exclusive TypeTrans 1 case computes IGST and cess, and every other combination
        ' zeroes cess and the tax amount.
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
            'Amt before Tax for show

        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then
            ' IGST is charged on the pre-tax amount and cess is a percent of that IGST, e.g. 200
            ' at 12% gives IGST 24.00, and cess at 1% gives 0.24. TaxAmt then adds IGST, cess,
            ' additional cess and whatever CGST and SGST the row already held.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value / 100), 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100), 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) _
                                                                + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) _
                                                               + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) _
                                                                 + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) _
                                                                + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
        Else
            ' Reached by every combination not matched above, including exclusive TypeTrans 0,
            ' which the second pass then recomputes. IGST, CGST and SGST keep their earlier values
            ' here.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(0, 2)
        End If
        ' Second pass, which overrides the first. For a tax-inclusive amount it extracts the tax
        ' already inside AmtBeforTax; for an exclusive amount it adds tax on top, split by Region.
        ' A Region other than 0 or 1 makes the inclusive and exclusive TypeTrans 1 branches write
        ' nothing.
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
            If STypes.Region = 1 Then
                ' The tax inside an inclusive amount A is A - A/(rate+100)*100, e.g. A = 118 at
                ' 18% gives 118 - 100 = 18.00. The result is rounded to 2 places twice.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KPCurrencyFormat(CDbl((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) - (KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value / (Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + 100)) * 100), 2)), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = 0
                ' TaxAmt here is AmtBeforTax minus the extracted IGST, which is 100.00 in the
                ' example above, not the IGST itself.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl( _
                                           KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value _
                                             - KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value), 2)
            ElseIf STypes.Region = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                ' The tax inside the amount for the combined CGST plus SGST rate is split in
                ' proportion to each rate. For example, A = 112 at 6% + 6% has a tax part of 12,
                ' so CGST = 12 × 6/12 = 6.00, and SGST likewise.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value / (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) + 100)) * 100) * (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value)))), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value / (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) + 100)) * 100) * (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value)))), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = 0
                ' As in the IGST branch, TaxAmt gets the amount net of the two extracted taxes,
                ' which is 100.00 for the example above.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value -
                                            (CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value))), 2)
            End If
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then
            ' Exclusive TypeTrans 0 uses the IGST formula whatever the Region, then totals as in
            ' the first pass, overwriting the zeros written there.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value / 100), 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100), 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) _
                                                                + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) _
                                                                + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) _
                                                                + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) _
                                                                + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then
            ' Region 1 charges IGST only and sets CGST and SGST to zero, so the total below no
            ' longer includes the earlier values the first pass added.
            If (STypes.Region = 1) Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) _
                                          + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) _
                                          + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) _
                                          + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) _
                                          + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            ElseIf (STypes.Region = 0) Then
                ' Region 0 charges CGST and SGST on the pre-tax amount and sets IGST and cess to
                ' zero. For example, 100 at 9% + 9% gives 9.00 each, and TaxAmt is 18.00 plus any
                ' additional cess.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value / 100)), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value / 100)), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = 0
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) _
                                             + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) _
                                             + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) _
                                             + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) _
                                             + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            End If
        Else
            ' Same zeroing as the first pass, for the combinations neither branch handles.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(0, 2)
        End If

        ' Runs only for TaxType other than 2, where both passes zeroed TaxAmt, so this first value
        ' equals AmtBeforTax. It stands only when the selected per-unit matches none of the row's
        ' three units. A zero NetPriceAllUnit skips the block, and NetAmt keeps whatever it held.
        If STypes.TaxType <> 2 And CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ' The net amount is the quantity in the selected pricing unit times the all-unit
                ' net price, rounded to the currency decimals, e.g. 4 main units at 25.50 gives
                ' 102.00. The alternate-unit and sub-unit branches use their own quantity the same
                ' way.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If
        ' With TaxType 0 the tax cell takes the net amount just worked out, or the NetAmt already
        ' in the row when the block above was skipped.
        If STypes.TaxType = 0 Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
        End If
    End Sub
#End Region
End Class
