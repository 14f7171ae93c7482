' Recalculates the tax split, tax total and net amount for one row of the KpGridW1 grid, using the
' transaction settings held in STypes. There are three working modes. In the tax-inclusive mode,
' tax is pulled out of AmtBeforTax. In the MRP mode, it is pulled out of ItemMRP. In the
' tax-exclusive mode, it is added on top of AmtBeforTax. Any other setting clears the tax cells.
' STypes.Region chooses between IGST alone (1) and CGST plus SGST (0), and both cess parts apply
' in either region. The row's cells are the only shared state: amounts written early in a branch
' are read back later in it, so the order of assignments matters.
Imports BL


Partial Public Class frmInventryVch_ReStr
    ''' <summary>
    ''' Reads rates and base amounts from the cells of row GridRowIndex, then writes the tax parts,
    ''' TaxAmt and NetAmt back to that same row; it returns nothing. The If chain tests TaxType,
    ''' TaxInclu, CalMRP and TypeTrans in order, so only the first matching branch runs. CDbl throws
    ''' on a cell holding an empty string or DBNull, so every rate and amount cell must hold a
    ''' number before the call.
    ''' </summary>
    Private Sub Update_NetAmtValues(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

        '        QTY	Item MRP	Item Disc%	 = Amt Before Tax 	Item Disc Amt	After Disc	Item Special Disc	Total	Sp Disc Value	After S Disc	Roff	 = Net Amt 		WS	Discount	Tax Value		SGST	CGST	IGST	Cess	A Cess		Net Amt	Total		Actual Price	Comb Disc	After Disc	Unit MRP	Total MRP

        'STypes.TaxType = 2: With And WithOut rate and withOut tax : 1 tax show this validate
        'STypes.TaxInclu = 1: Tax Inclusive : 1 tax show this validate
        'STypes.CalMRP = 1 :Net Amount Calculation

        If (STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False) And STypes.TypeTrans = 1 Then  ' With And WithOut rate and withOut tax : 1 tax show this validate : Tax Inclusive : 1 tax show this validate
            ' A row with zero quantity has no computed base, so its current NetAmt is taken as the
            ' gross amount to split. Val also yields 0 for text that does not start with a number.
            If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value) = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            End If
            ' Only Region 1 and Region 0 are handled here; any other Region value leaves every tax
            ' cell and NetAmt unchanged in this branch.
            If STypes.Region = 1 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = 0
                ' Each tax part is pulled out of the tax-inclusive gross as gross × rate / (sum of
                ' rates + 100). The +100 keeps the divisor nonzero for non-negative rates, and
                ' all-zero rates give zero tax. Example: AmtBeforTax 1180 with IGST 18% and no
                ' cess gives 1180 × 18 / 118 = 180.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                ' TaxAmt here receives the gross minus the extracted parts, which is the taxable
                ' base and not the tax itself. Continuing the example, 1180 − 180 = 1000.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value - (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 2)
                ' NetAmt stays equal to the inclusive gross and uses the configured currency
                ' decimal places, while the tax parts are formatted with 2.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf STypes.Region = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = 0
                ' This is the same extraction with CGST and SGST both in the divisor. Example:
                ' AmtBeforTax 1180 with 9% CGST and 9% SGST gives SGST = 1180 × 9 / 118 = 90, and
                ' CGST is also 90.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)

                ' TaxAmt again holds the remaining base: 1180 − (90 + 90) = 1000 in the example
                ' above.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        ElseIf (STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.CalMRP = True) And STypes.TypeTrans = 1 Then
            ' In MRP mode the tax parts are extracted from ItemMRP, but they are then subtracted
            ' from AmtBeforTax. The two cells therefore need to be on the same footing for the
            ' result to balance.
            If STypes.Region = 1 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = 0
                ' Example: ItemMRP 118 with IGST 18% and no cess gives 118 × 18 / 118 = 18.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
                ' TaxAmt = AmtBeforTax − the extracted parts. With AmtBeforTax 118 and IGST 18,
                ' this gives 100.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value - (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 2)
                ' AmtBeforTax is overwritten with the net-of-tax figure. It must therefore hold
                ' the gross value again before any later call on this row, or the taxes are
                ' subtracted a second time (100 becomes 82 in the example).
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value
            ElseIf STypes.Region = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value) * CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 2)
                ' This is the same overwrite as in Region 1, so the same precondition on
                ' AmtBeforTax applies.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value
            End If
            ' NetAmt is rebuilt from AfterDiscount, which this method reads but never sets, plus
            ' every tax part. This line runs for any Region, so for a Region other than 0 or 1 it
            ' adds whatever tax values the row already held.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value) _
                                                                                                          + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) _
                                                                                                          + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) _
                                                                                                          + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) _
                                                                                                          + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) _
                                                                                                          + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf (STypes.TaxType = 2 And STypes.TaxInclu = False) Then
            ' This branch is reached for TaxType 2 with TaxInclu False whenever the MRP branch did
            ' not match, that is, when CalMRP is False or TypeTrans is not 1.
            If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value) = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            End If
            If STypes.Region = 1 Then
                ' In exclusive mode each part is a plain percentage of the base. Example:
                ' AmtBeforTax 1000 at IGST 18% gives 1000 × 18 / 100 = 180.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
                ' All five parts are summed, including the ones just set to 0, so TaxAmt is the
                ' total tax for either region.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value), 2)
            ElseIf STypes.Region = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = 0
                ' Example: base 1000 at 9% CGST and 9% SGST gives 90 each, so TaxAmt becomes 180.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value), 2)
            End If
            ' NetAmt = base + total tax, giving 1000 + 180 = 1180 in the examples above. For a
            ' Region other than 0 or 1, TaxAmt keeps its earlier value here.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        Else
            ' Every other combination, including tax-inclusive with CalMRP set or any TypeTrans
            ' other than 1, reaches this branch. Every tax part and TaxAmt are cleared; the net
            ' amount keeps its previous value.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            ' This zero is final except when TaxType is 0, in which case the check after the If
            ' chain replaces TaxAmt.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)

        End If
        If STypes.TaxType <> 2 And CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then ' Tax free purchase
        End If
        ' TaxType 0 always lands in the clearing branch above, so TaxAmt is first set to 0 and
        ' then takes a copy of NetAmt, which this method left untouched in that case.
        If STypes.TaxType = 0 Then ' Withour Tax
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
        End If
    End Sub


End Class
