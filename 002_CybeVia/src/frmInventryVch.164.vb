' Recalculates the tax cells and net amount of one row in the voucher's item grid, reading the
' rates and amounts already in that row's cells and writing results back into the same cells. The
' branch is chosen from the shared STypes settings: tax type, whether prices include tax, whether
' MRP drives the calculation, transaction type and region. Tax-inclusive rows split tax back out
' of the gross amount, MRP rows split it out of ItemMRP, and tax-exclusive rows add tax on top.
' Any other combination clears every tax cell, and a ManualandNone tax type then copies NetAmt
' into TaxAmt. Later lines read cells that earlier lines in the same branch have just written, so
' the order of assignments matters.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both indexes are passed ByRef but are only read here, and GridColIndex is not used at all.
    ''' GridRowIndex must name an existing row of KpGridW1.Grid, or the Rows lookup throws. Rate and
    ''' amount cells are read with CDbl, so a cell holding non-numeric text raises a conversion
    ''' error rather than counting as zero.
    ''' </summary>
    Private Sub Update_NetAmtValues(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' First branch: tax-inclusive, non-MRP, local rows. AmtBeforTax holds the gross amount
        ' with tax inside it, and each tax part is backed out as gross × rate / (sum of rates +
        ' 100).
        If (STypes.TaxType = TaxType.InvoiceValue And STypes.TaxInclu = True And STypes.CalMRP = False) And STypes.TypeTrans = TransactionType.Local Then
            ' A zero Qty leaves no computed line amount, so the row's current NetAmt becomes the
            ' gross to split. Val also returns 0 for blank or non-numeric text, so such rows take
            ' this path too.
            If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value) = 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            ' InState fills only the IGST-named cells and zeroes CGST and SGST, and OutofState
            ' below does the reverse. Any other Region value leaves every tax cell as it was.
            If STypes.Region = Regions.InState Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = 0
                ' Worked example: AmtBeforTax 118, IGSTPer 18 and both cess rates 0 give 118 × 18
                ' / (18 + 0 + 0 + 100) = 18.00. The +100 keeps the divisor nonzero as long as no
                ' rate is negative.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                ' TaxAmt receives the gross minus all tax parts, which leaves the taxable value:
                ' 118 − 18 = 100 in the example. It reads the three cells written just above, so
                ' it must stay after them.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value - (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value))), 2)
                ' NetAmt keeps the gross unchanged and is only reformatted, using
                ' ConfDefaultInfoVij.CurrencyDecimalPlace where the tax parts are passed 2.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf STypes.Region = Regions.OutofState Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = 0
                ' The divisor adds CGSTPer, SGSTPer and both cess rates to 100. With gross 118,
                ' CGSTPer 9, SGSTPer 9 and no cess, SGST = 118 × 9 / 118 = 9.00, and CGST on the
                ' next line is also 9.00.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                ' Same subtraction as in state, this time removing CGST and SGST: 118 − (9 + 9 + 0
                ' + 0) = 100.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value))), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        ElseIf (STypes.TaxType = TaxType.InvoiceValue And STypes.TaxInclu = False And STypes.CalMRP = True) And STypes.TypeTrans = TransactionType.Local Then
            If STypes.Region = Regions.InState Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = 0
                ' Example: ItemMRP 236, IGSTPer 18 and no cess give 236 × 18 / 118 = 36.00.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                ' The tax computed from ItemMRP is subtracted from AmtBeforTax, so the two amounts
                ' need not match. With AmtBeforTax 236 in the example, TaxAmt becomes 236 − 36 =
                ' 200.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value - (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value))), 2)
                ' AmtBeforTax is overwritten with the reduced value. A second call on the same row
                ' therefore starts from the already reduced amount and subtracts the tax again.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value
            ElseIf STypes.Region = Regions.OutofState Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                ' As in state, TaxAmt is AmtBeforTax minus every tax part, and the copy below
                ' stores that reduced value.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value))), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value
            End If
            ' For MRP rows NetAmt is built from AfterDiscount plus every tax part, not from
            ' AmtBeforTax. If Region matched neither case, the tax cells keep their earlier
            ' contents and are still added here.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf STypes.TaxType = TaxType.InvoiceValue And Not STypes.TaxInclu = True Then
            ' As in the first branch, a zero Qty takes the base from the existing NetAmt. NetAmt
            ' is then rebuilt at the end of this branch from that base plus the tax.
            If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value) = 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            If STypes.Region = Regions.InState Then
                ' These products multiply the cell objects directly, relying on VB's late-bound
                ' conversion instead of CDbl. Example: AmtBeforTax 100 and IGSTPer 18 give 18.00.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value / 100, 2)
                ' Here TaxAmt is the sum of the tax parts, unlike the inclusive branches where it
                ' is the base left after removing them. The zeroed CGST and SGST cells add
                ' nothing.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value), 2)
            ElseIf STypes.Region = Regions.OutofState Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = 0
                ' Out of state, CGST and SGST are each charged at their own rate on the same base,
                ' so 9% and 9% on 100 give 9.00 each.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value), 2)
            End If
            ' Net is base plus tax: 100 + 18 = 118 in the example. If Region matched neither case,
            ' the TaxAmt left from an earlier calculation is used.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
        Else
            ' This also runs for tax-inclusive rows that are not local transactions. Every tax
            ' part and the total are cleared.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(0, 2)
            ' NetAmt is not touched here and keeps its prior value. This branch also catches
            ' tax-inclusive MRP rows and every TaxType other than InvoiceValue.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(0, 2)
        End If
        If Not (STypes.TaxType = TaxType.InvoiceValue) And Not (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) = 0) Then
        Else
        End If
        ' ManualandNone is not InvoiceValue, so it arrives here after the Else branch has set
        ' TaxAmt to zero. That zero is then replaced by the row's NetAmt, which this method left
        ' unchanged for such rows.
        If STypes.TaxType = TaxType.ManualandNone Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
        End If
    End Sub
End Class
