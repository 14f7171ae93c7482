' Recalculates the money columns of one inventory voucher grid row after a cell is edited, writing
' every result back into that row's cells. It first stamps the form's currency onto the row,
' totals the five discounts and the five markups, and fills empty price and cess cells with zero
' text. It then works out the GST split according to the shared STypes flags (TaxType, TaxInclu,
' CalMRP, TypeTrans, Region), using two If chains. The second chain can overwrite what the first
' one wrote. The net amount is set last. The order matters because each later step reads cells
' that the earlier steps have just written.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing
Imports System.Drawing.Imaging

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "GridEditCalculation And Calculation Function"

    ''' <summary>
    ''' ColNumber is the grid column that triggered the recalculation; it is only consulted at the
    ''' end, to avoid overwriting a net amount the user typed. RowNumber is honoured only when
    ''' fromCurrentRow is True. Otherwise the grid's current row is used, so a current row must
    ''' exist. Column positions come from the GrdTag_ fields. All arithmetic reads and writes cell
    ''' values directly, so a cell that holds text which does not convert to a number makes CDbl
    ''' throw.
    ''' </summary>
    Private Sub GridEditCalculate(ByVal ColNumber As Integer, Optional ByVal RowNumber As Integer = 0, Optional ByVal fromCurrentRow As Boolean = False)

        ' With the default fromCurrentRow = False, any RowNumber passed in is discarded in favour
        ' of the selected row.
        If fromCurrentRow = False Then RowNumber = KpGridW1.Grid.CurrentRow.Index

        ' A row with no item name is left completely untouched, so blank or placeholder rows keep
        ' whatever values they already hold.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value = Nothing Then Exit Sub

        ' Every recalculated row takes the form-level currency code and conversion rate, replacing
        ' any per-row values.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyCode).Value = tmpCurrencyCode
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyRate).Value = tmpCurrencyConRate

        ' The five discount amounts are summed and stored rounded to 2 places. Example: 10 + 5 + 0
        ' + 0 + 2.5 gives 17.50. Empty cells count as zero because CDbl(Nothing) is 0.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value), 2)
        Dim TotalDiscounts As Double = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TotalDis).Value
        If TotalDiscounts < 0 Then TotalDiscounts = 0

        ' The markup total is built the same way from the five markup amount cells.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt1).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt2).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt3).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt4).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt5).Value), 2)

        ' A zero or non-numeric main-unit list price is reset to zero formatted with the
        ' configured item price precision. The other two unit prices just get the literal "0.00".
        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value) = 0 Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat("0.00", ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) = 0 Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value = "0.00"
        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) = 0 Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value = "0.00"

        ' Both cells are defaulted so that the CDbl and multiplication steps below always find a
        ' number in them.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = "0.00"
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = "0.00"

        '`````````````````````````````````````````From Price Tag```````````````````````````````````````````````
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
            '-----------------------
            'Here excluded to calculating tax amount when rate is Including tax and sales from from Price Tag is On
            '------------------------
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then

            ' Exclusive GST on the pre-tax amount, for TypeTrans 1. Example: 1000 at 18% IGST
            ' gives 180.00. CGST and SGST are not computed here; they enter the total below
            ' exactly as they already stand in the row.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)

            ' TaxAmt is the sum of all five tax amount cells. The second chain below recomputes
            ' these cells for every flag combination that reaches this branch.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
        Else
            ' Reached when TaxType is not 2, TypeTrans is not 1, or both TaxInclu and CalMRP are
            ' set. Only cess and TaxAmt are cleared; the IGST, CGST and SGST cells keep their
            ' earlier values.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(0, 2)
        End If

        ' Tax-inclusive pricing: the taxes are extracted from a gross amount instead of being
        ' added on top of it.
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then

            ' The gross line amount is quantity times the all-unit net price. Example: 2 × 590 =
            ' 1180.00.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
            If STypes.Region = 1 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                ' Each tax is carved out of the gross amount as gross × rate / (sum of rates +
                ' 100). Example: 1180 at 18% IGST with no cess gives 1180 × 18 / 118 = 180.00.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                ' TaxAmt here receives the gross minus the extracted taxes, which is the taxable
                ' value rather than the tax. Example: 1180 − 180 = 1000.00.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value)), 2)
                ' That taxable value is copied back into AmtBeforTax, so after this step the row's
                ' pre-tax amount is 1000 rather than the 1180 gross.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value

            ElseIf STypes.Region = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                ' For Region 0 the same extraction is split into CGST and SGST. Example: 1180 at
                ' 9% + 9% gives 1180 × 9 / 118 = 90.00 each. A Region other than 0 or 1 leaves
                ' every tax cell as the first chain wrote it.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                ' The gross minus CGST, SGST and both cesses becomes TaxAmt and then AmtBeforTax.
                ' Example: 1180 − 180 = 1000.00.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value)), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
            End If
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TypeTrans = 1 Then

            If STypes.Region = 1 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                ' In MRP mode the tax amounts are extracted from the item MRP cell, not from the
                ' line amount. Example: MRP 118 at 18% IGST gives 118 × 18 / 118 = 18.00. Quantity
                ' does not enter this figure.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                ' The MRP-based taxes are subtracted from the existing AmtBeforTax, and the result
                ' replaces AmtBeforTax. Example: 1000 − 18 = 982.00.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value)), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value

            ElseIf STypes.Region = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                ' Region 0 splits the MRP-based extraction into CGST and SGST using the same
                ' denominator of rates plus 100.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value - (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value))), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
            End If

            ' The net amount is the after-discount cell plus every tax amount, rounded to the
            ' configured currency decimal places. This is the only branch that builds NetAmt from
            ' AfterDiscount.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)

        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / 100, 2)
            ' Cess here is charged on the base, like IGST. Example: base 1000 at 18% gives IGST
            ' 180, and cess at 1% then gives 10.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
            ' For TypeTrans 0 only IGST and cess are recomputed; the additional cess, CGST and
            ' SGST are summed as they already stand in the row. NetAmt is not updated in this
            ' branch.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)

        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then

            ' Reached for exclusive pricing with TypeTrans 1 when CalMRP is False. It recomputes
            ' the taxes the first chain already produced, now split by region.
            If STypes.Region = 1 Then
                ' Interstate case: IGST only, added on the pre-tax amount. Example: 1000 at 18%
                ' gives 180.00, and CGST and SGST are forced to 0.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            ElseIf STypes.Region = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
                ' Intrastate case: CGST and SGST each apply to the full pre-tax amount. Example:
                ' 1000 at 9% + 9% gives 90.00 + 90.00, with IGST forced to 0.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            End If
            ' The net amount is tax plus pre-tax amount. Example: 180 + 1000 = 1180.00, rounded to
            ' the currency decimal places.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
        Else
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(0, 2)
        End If
        ' For non-GST tax types the net amount mirrors the pre-tax amount, but only when the row
        ' has a nonzero net price.
        If STypes.TaxType <> 2 And CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
            ' Skipped when the user is editing NetAmt itself, so a typed net amount is not
            ' replaced.
            If ColNumber <> GrdTag_NetAmt Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If
        ' When TaxType is 0, TaxAmt is made to hold the net amount, so the two cells match for
        ' that type.
        If STypes.TaxType = 0 Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
        End If

    End Sub

#End Region

End Class
