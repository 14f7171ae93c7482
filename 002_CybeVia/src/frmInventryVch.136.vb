' Recalculates the dependent cells of one row in the consumed-items grid after the user edits a
' price, amount, quantity, conversion factor or free quantity in that row. The edited column
' decides which branches run, and they run in a fixed order: amount before tax, tax split,
' per-unit prices, quantities across the main, alternate and sub units, and free quantities. After
' that, the tax totals are recomputed from the voucher's tax settings and every amount is copied
' into the multi-currency columns. The routine reads shared settings from STypes, VchSer and the
' config objects. It passes values to the item tax dialogs through the shared ItmV structure,
' which is filled from the row before a dialog opens and copied back into the row after it closes.
' It also reads the class-level tmp fields for currency and sub-quantity values.
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ColNumber is the index of the edited column and is compared against the GrdTag_ column
    ''' constants. RowNumber is used only when fromCurrentRow is True; otherwise it is replaced by
    ''' the grid's current row index. Because RowNumber is passed ByRef, the caller's variable
    ''' receives that index. Only the branches whose column test matches ColNumber run. The final
    ''' tax and currency section runs for every edit of a row that has an item name.
    ''' </summary>
    Private Sub GridCellEditCalculate_Consumed(ByRef ColNumber As Integer, Optional ByRef RowNumber As Integer = Nothing, Optional ByRef fromCurrentRow As Boolean = False)
        ' Holds the sum of all five tax percentages in the net-amount branch. Adding 100 to it
        ' gives the divisor that strips tax out of a tax-inclusive amount, for example 100 + 18 =
        ' 118.
        Dim ForFocusVal As Double
        ' Any runtime error, such as a non-numeric cell in the arithmetic below, jumps to the
        ' handler at the end. The remaining steps are skipped, but cells already written in this
        ' call keep their new values.
        On Error GoTo ER
        ' The current row is the usual target. Passing fromCurrentRow = True lets a caller
        ' recalculate another row by its index. Tests that read CurrentCell.ColumnIndex further
        ' down still look at the grid's active cell, not at that row.
        If fromCurrentRow = False Then RowNumber = KpGridConsumed.Grid.CurrentRow.Index
        ' "No Where" marks an additional-field slot that is not configured. Later, each slot is
        ' compared with "Alt Qty", "Sub Qty" and "Main Qty". A quantity named in any slot is
        ' treated as user-entered and is recalculated only while it is still zero.
        Dim ConfFld1 As String = "No Where"
        Dim ConfFld2 As String = "No Where"
        Dim ConfFld3 As String = "No Where"
        Dim STAFFld As String = "No Where"
        ' Only counts of exactly 1, 2 or 3 fill the slots, in AFields order. Any other count
        ' leaves all three slots as "No Where", so every derived quantity stays recalculable.
        If VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
            ConfFld1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
            ConfFld1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            ConfFld2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
            ConfFld1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            ConfFld2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
            ConfFld3 = VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough
        End If
        STAFFld = VchSer.udtMasterConfigAddFld.FormulaStringThrough
        ' A row with no item name is left untouched. Len of an empty or Nothing cell value is 0,
        ' so blank rows exit before any arithmetic.
        If Len(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub

        ''''''''''''''''''''''''''''''''''''''''''''''''First Calculation
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, 2)
        ''''''''''''''''''''''''''''''''''''''''''''''''First Calculation

        ''''''''''''''''''''''''''''''''''''''''''''''''Forth Calculation
        If ColNumber <> GrdTag_NetAmt And (KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value <> 0 Or STypes.HideTaxRate = True) Then
            ' Reached when the edited column is not the net amount and the row already has a tax
            ' amount, or tax rates are hidden. Region 1 splits tax into IGST plus the two cess
            ' columns; any other region uses CGST and SGST. Each amount is the amount before tax
            ' times its rate over 100, rounded to 2 places.
            If STypes.Region = 1 Then
                ' Example: amount before tax 1000 with IGST rate 18 gives (1000 × 18) / 100 =
                ' 180.00.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / 100, 2)
                ' The cess is charged on the amount before tax, the same base as IGST. With a cess
                ' rate of 1 on 1000, the result is 10.00.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
            Else
                ' Example: 1000 with CGST 9 and SGST 9 gives 90.00 in each column.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / 100, 2)
            End If
            ' This test reads the grid's active column, not ColNumber. It applies to tax-inclusive
            ' vouchers (TaxType 2, TaxInclu True, CalMRP False, TypeTrans 1). The result is net
            ' amount minus the IGST, CGST and SGST amounts that ItmV still holds from the last
            ' item tax dialog. For example, 1180 − 180 = 1000.00. These settings also match the
            ' zeroing of TaxAmt further down, which runs later in the same call.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value - (ItmV.IGSTAmt + ItmV.CGSTAmt + ItmV.SGSTAmt), 2)
            End If

        ElseIf ColNumber = GrdTag_NetAmt Then

            ''Net B4 tax calcuation Logic
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value

            ''''''''''''''''''''''''''''''''''''''Net Price AU Logic
            If VchSer.AutoCalculateQty = True Then
                ' When quantity is auto-calculated, the typed net amount fixes the quantity at the
                ' current unit price. For example, 500 / 25 = 20. Qty is rounded to 2 places, and
                ' MainQty is rounded with the configured quantity decimals.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
                ' MainQty receives the same quotient as Qty but is rounded with QtyDecimal. The
                ' two columns can therefore differ only in rounding.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.QtyDecimal)
            Else

                ' Without auto quantity, the net amount is spread over the existing quantity to
                ' give a unit price. For example, 500 over 20 units gives 25. This line and the
                ' next both write the same cell, so the MainQty-based price is the one kept.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Tax Amount Calculation IF Tax Is include
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = 0
            ' Empty rate cells are set to 0 so that every rate is a number before the rates are
            ' summed and used in the divisor.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = 0
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = 0
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = 0
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = 0

            ' Example: IGST 18 with no cess gives 18. CGST 9 plus SGST 9 also gives 18. In both
            ' cases the divisor below is 118.
            ForFocusVal = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value + KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value + KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value + KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value + KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
            ' The net amount is treated as tax-inclusive. Each component is net ÷ (100 + total
            ' rate) × its own rate, so the components add back to the tax portion. For example,
            ' 1180 / 118 × 18 = 180.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + ForFocusVal)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value, 2)
            ' Same inclusive split for the cess. With rates IGST 18 and cess 1, the divisor is
            ' 119. On 1190 that gives 1190 / 119 × 1 = 10.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + ForFocusVal)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + ForFocusVal)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value, 2)
            ' With CGST 9 and SGST 9 on 1180, each side gets 1180 / 118 × 9 = 90.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + ForFocusVal)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + ForFocusVal)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value, 2)
            ' The total tax is the sum of all five component cells, including any that hold 0
            ' after the defaults above. CDbl needs each cell to hold a numeric value or a numeric
            ' string.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)

            ' Tax-exclusive vouchers (TaxType 2, TaxInclu False, TypeTrans 1) open the item-wise
            ' tax dialog when the net amount was typed in the active cell. The row's current
            ' values are handed over through ItmV.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then

                Dim ItmInfo As NewMasterService.udtMasterItem
                ' The item is looked up by the code that MasterName2Code returns for the row's
                ' item name, as of the voucher date. Only its HSN code and tax category are used
                ' here.
                ItmInfo = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, 6, 0), KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                ' This HSN from the item master is replaced by the row's own HSN cell further down
                ' whenever the dialog is actually shown.
                frmItemWise.ItmHSNCode = ItmInfo.HSNCodeGST

                Dim objTaxC As MasterStuctures.udtMasterTaxCategory
                ' The tax category is resolved as of the voucher date. It supplies the tax type,
                ' the three GST rates and the cess switches passed to the dialog.
                objTaxC = LoadTaxCategory(ItmInfo.TaxCategory, vchData.VchDate)
                ' Region 1, the IGST case in this method, maps to Local_Central = False; every
                ' other region maps to True.
                If STypes.Region = 1 Then frmItemWise.Local_Central = False Else frmItemWise.Local_Central = True
                ' The shared final amount is cleared before each dialog so that no value from a
                ' previous item remains.
                CompInfo.ItemWiseFinalAmt = 0
                ' ItmV is shared state. It is loaded from this row here and copied back into the
                ' row after the dialog block. If the dialog is skipped, the row gets back the
                ' values it just gave, apart from the recomputed totals.
                ItmV.TaxCalOn = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                ItmV.TaxType = objTaxC.Type
                ItmV.IGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
                ItmV.CGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
                ItmV.SGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
                ItmV.IGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value
                ItmV.CGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value
                ItmV.SGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value
                ItmV.TaxAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
                ItmV.NetAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
                ItmV.HSNCode = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                ItmV.CessPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value
                ItmV.ACessPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value
                ItmV.CessAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value
                ItmV.ACessAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value

                ' The dialog is shown only when tax rates are visible. With HideTaxRate True the
                ' write-back still runs, using the ItmV values loaded above.
                If STypes.HideTaxRate = False Then
                    frmItemWise.ItmIGSTRate = objTaxC.TaxIGST
                    frmItemWise.ItmCGSTRate = objTaxC.TaxCGST
                    frmItemWise.ItmSGSTRate = objTaxC.TaxSGST

                    ' Two quantity bases are computed in turn. The MainQty × net price result
                    ' written next is the value the dialog receives. For example, 5 × 120 gives
                    ' 600.
                    frmItemWise.ItmTaxableAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value

                    frmItemWise.ItmTaxableAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value

                    ' The heading always shows the category's IGST rate, even when the row is
                    ' split into CGST and SGST.
                    frmItemWise.HeadingGSTRate = "GST Rate : " & KPCurrencyFormat(objTaxC.TaxIGST, 2) & " %"

                    frmItemWise.ItmHSNCode = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                    frmItemWise.Cess_Enable = objTaxC.EnableCess
                    frmItemWise.ACess_Enable = objTaxC.EnableACess
                    ' The dialog is modal, so the write-back below runs only after it closes. It
                    ' is disposed right after, so each call has to set all of its properties
                    ' again, as this block does.
                    frmItemWise.ShowDialog(Me)
                    frmItemWise.Dispose()
                End If

                ' ItmV now holds the dialog's result, or the row's own values when no dialog was
                ' shown. The rates and amounts are copied back into the row.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt

                ' The total tax includes both cess amounts. For example, 90 + 90 + 0 + 0 + 0 =
                ' 180.00.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(ItmV.IGSTAmt + ItmV.CGSTAmt + ItmV.SGSTAmt + ItmV.CessAmt + ItmV.ACessAmt, 2)

                ' The net amount comes back from ItmV and is rounded to the company's currency
                ' decimals rather than to 2 places.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(ItmV.NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode
                ' The tax type column shows the name carried in ItmV, not the numeric TaxType set
                ' before the dialog.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxType).Value = ItmV.TaxTypeName

            End If

            ' Tax-inclusive vouchers use the other dialog, frmItemInc. It uses the same
            ' CurrentCell test and is shown regardless of HideTaxRate.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then

                Dim ItmInfo As NewMasterService.udtMasterItem
                ' Same item lookup as in the exclusive branch: code from the item name, valued at
                ' the voucher date, used only for the HSN code and tax category.
                ItmInfo = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, 6, 0), KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                frmItemInc.ItmHSNCode = ItmInfo.HSNCodeGST
                Dim objTaxC As MasterStuctures.udtMasterTaxCategory
                objTaxC = LoadTaxCategory(ItmInfo.TaxCategory, vchData.VchDate)
                ' Same region mapping as the exclusive dialog: Region 1 gives Local_Central =
                ' False.
                If STypes.Region = 1 Then frmItemInc.Local_Central = False Else frmItemInc.Local_Central = True
                CompInfo.ItemWiseFinalAmt = 0
                ' The list price per main unit is passed as the base that tax is calculated on.
                ItmV.TaxCalOn = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                ItmV.TaxType = objTaxC.Type
                ItmV.IGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
                ItmV.CGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
                ItmV.SGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
                ItmV.IGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value
                ItmV.CGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value
                ItmV.SGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value

                ' In this branch TaxAmt is loaded with the whole net amount, so the dialog starts
                ' from the inclusive total.
                ItmV.TaxAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
                ItmV.NetAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
                ItmV.HSNCode = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                ItmV.CessPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value
                ItmV.ACessPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value
                ItmV.CessAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value
                ItmV.ACessAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value

                ' The dialog gets the category's configured GST rates, while ItmV carries the
                ' rates currently in the row.
                frmItemInc.ItmIGSTRate = objTaxC.TaxIGST
                frmItemInc.ItmCGSTRate = objTaxC.TaxCGST
                frmItemInc.ItmSGSTRate = objTaxC.TaxSGST

                ' These are class-level fields, so the rates remain available after this method
                ' returns. tmpICSAmt is 100 plus the three GST rates. For example, 18 + 100 = 118,
                ' the divisor for removing tax from an inclusive amount.
                tmpIGST = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
                tmpCGST = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
                tmpSGST = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
                tmpICSAmt = (tmpIGST + tmpCGST + tmpSGST + 100)

                ' The taxable amount handed over is the full inclusive net amount, not quantity ×
                ' price as in the exclusive dialog.
                frmItemInc.ItmTaxableAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value

                ' The row's own HSN replaces the one read from the item master earlier in this
                ' branch.
                frmItemInc.ItmHSNCode = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                frmItemInc.Cess_Enable = objTaxC.EnableCess
                frmItemInc.ACess_Enable = objTaxC.EnableACess
                ' Modal, as in the exclusive branch. The row is refreshed from ItmV only after the
                ' dialog closes, and the form is disposed straight away.
                frmItemInc.ShowDialog(Me)
                frmItemInc.Dispose()

                ' Unlike the exclusive branch, this write-back also restores both cess rates and
                ' cess amounts from ItmV.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = ItmV.CessPer
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = ItmV.ACessPer
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = ItmV.CessAmt
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = ItmV.ACessAmt

                ' TaxAmt here is the net amount minus the three GST amounts, which is the pre-tax
                ' remainder. For example, 1180 − 180 = 1000.00. The cess amounts are not
                ' subtracted.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value - (ItmV.IGSTAmt + ItmV.CGSTAmt + ItmV.SGSTAmt), 2)

                ' The HSN code chosen in the dialog is written back. The tax type column is not
                ' updated in this branch.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode
            End If
        End If

        ' The unit price was edited. PerUnitSelection names the unit the price is quoted in: main,
        ' alternate or sub. That choice decides which quantity multiplies the price and which
        ' per-unit prices are derived by division.
        If ColNumber = GrdTag_NetPriceAllUnit Then

            ' This is recomputed here because the tax section at the end bases exclusive tax on
            ' this cell.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, 2)
            ' The price is per main unit. The main-unit price copies it, the net amount is price ×
            ' quantity, and the alternate and sub prices spread that amount over their quantities.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                ' Both lines write the same cell, so the price × MainQty result is kept. For
                ' example, 25 × 20 = 500.00 at the currency decimals.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' For example, net 500 over 10 alternate units gives 50.00 per alternate unit.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, 2)

                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, 2)

            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ' The price is per alternate unit. For example, 50 × 10 alternate units gives a
                ' net of 500. That amount is then divided by Qty and SubQty to get the main and
                ' sub prices.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)

                ' Divides by Qty. For example, 500 over 20 gives 25 per main unit, at the
                ' configured price decimals.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ' The price is per sub unit. The net amount is price × SubQty, and the main and
                ' alternate prices are that amount divided by their quantities. Of the two
                ' main-price lines, the MainQty one is kept.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
            End If


        End If
        If ColNumber = GrdTag_NetPriceAllUnit Then
            ' After a price edit the list price follows the net price, so no discount is left
            ' between them.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
        End If

        ' A quantity, free quantity or main-to-alternate factor changed. The row's Unit column
        ' names the unit the user entered, and the other two quantities are derived from it. The
        ' order matters: the alternate quantity is derived before the sub quantity, because some
        ' sub conversions start from it.
        If ColNumber = GrdTag_Qty Or ColNumber = GrdTag_FreeQty Or ColNumber = GrdTag_MainQty Or ColNumber = GrdTag_ConFAU Then

            ' Entered in main units: the alternate quantity comes from MainQty, then the sub
            ' quantity from the alternate or main quantity.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then

                ' AltQty is recalculated when it is zero or when no additional field is configured
                ' as "Alt Qty". This guard also checks the description-field formula setting. A
                ' user-entered alternate quantity therefore survives once it is non-zero.
                If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (ConfFld1 <> "Alt Qty" And ConfFld2 <> "Alt Qty" And ConfFld3 <> "Alt Qty" And VchSer.udtMasterConfigDesFld.FormulaStringThrough <> "Alt Qty") Then


                    ' ConFTypeAU spells the ratio as "numerator/denominator". "Alt/Main" means
                    ' ConFAU alternate units per main unit, so the main quantity is multiplied.
                    ' For example, 5 × 12 gives 60.
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                        ' The free quantity is converted with the same factor but rounded to 2
                        ' places rather than the alternate-quantity decimals.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        ' "Main/Alt" means ConFAU main units per alternate unit, so the main
                        ' quantity is divided. For example, 60 / 12 gives 5.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                End If

                ' SubQty is recalculated when it is zero or when no additional field is configured
                ' as "Sub Qty". Unlike the alternate test above, the description-field formula is
                ' not checked here.
                If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or (ConfFld1 <> "Sub Qty" And ConfFld2 <> "Sub Qty" And ConfFld3 <> "Sub Qty") Then
                    ' "Sub/Alt" means ConFSU sub units per alternate unit. This uses the AltQty
                    ' that may have just been derived. For example, 60 × 10 gives 600.
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)

                    ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        ' "Alt/Sub" is the inverse ratio. For example, 60 / 10 gives 6 sub units.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)

                    ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                        ' The sub ratio can also be relative to the main unit. "Sub/Main"
                        ' multiplies MainQty. For example, 5 × 10 gives 50, and the free sub
                        ' quantity comes from FreeMU.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        ' "Main/Sub" divides MainQty by ConFSU. For example, 50 / 10 gives 5.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    End If
                End If

            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ' Entered in alternate units: MainQty is derived first, unless it is non-zero and
                ' named in an additional field.
                If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (ConfFld1 <> "Main Qty" And ConfFld2 <> "Main Qty" And ConfFld3 <> "Main Qty") Then
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                        ' With "Alt/Main" the alternate quantity is divided back to main units.
                        ' For example, 60 / 12 gives 5.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        ' With "Main/Alt" the alternate quantity is multiplied. For example, 5 ×
                        ' 12 gives 60 main units.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)


                    End If
                End If
                ' Runs after the main quantity is settled, so the "Sub/Main" and "Main/Sub" cases
                ' use the updated MainQty.
                If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or (ConfFld1 <> "Sub Qty" And ConfFld2 <> "Sub Qty" And ConfFld3 <> "Sub Qty") Then
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        ' "Sub/Alt" multiplies AltQty by ConFSU. For example, 60 × 10 gives 600.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        ' "Alt/Sub" divides AltQty by ConFSU. For example, 60 / 10 gives 6.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)

                    ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                        ' "Sub/Main" multiplies MainQty by ConFSU, and the free sub quantity comes
                        ' from FreeMU.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        ' "Main/Sub" divides MainQty by ConFSU. For example, 50 / 10 gives 5.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    End If

                End If
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then

                ' Entered in sub units: the sub ratio decides which quantity is reached first.
                ' When it links sub to alternate, AltQty is derived first and MainQty is then
                ' derived from it.
                If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (ConfFld1 <> "Alt Qty" And ConfFld2 <> "Alt Qty" And ConfFld3 <> "Alt Qty") Then

                        ' "Sub/Alt" means ConFSU sub units per alternate unit, so 600 sub units /
                        ' 10 gives 60 alternate units.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)

                    End If
                    ' The main quantity is derived from the AltQty just computed, using the
                    ' alternate ratio direction.
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (ConfFld1 <> "Main Qty" And ConfFld2 <> "Main Qty" And ConfFld3 <> "Main Qty") Then
                        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            ' For example, 60 alternate units / 12 gives 5 main units.
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)

                        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                            ' For example, 5 alternate units × 12 gives 60 main units.
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
                        End If
                    End If

                ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                    ' "Alt/Sub" means ConFSU alternate units per sub unit, so the sub quantity is
                    ' multiplied. For example, 6 × 10 gives 60.
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (ConfFld1 <> "Alt Qty" And ConfFld2 <> "Alt Qty" And ConfFld3 <> "Alt Qty") Then
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)

                    End If
                    ' As in the "Sub/Alt" case, the main quantity then follows from the alternate
                    ' quantity.
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (ConfFld1 <> "Main Qty" And ConfFld2 <> "Main Qty" And ConfFld3 <> "Main Qty") Then
                        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            ' For example, 60 alternate units / 12 gives 5 main units.
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)

                        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                            ' For example, 5 alternate units × 12 gives 60 main units.
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
                        End If
                    End If
                ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                    ' When the sub ratio is relative to the main unit, the order flips. MainQty
                    ' comes straight from SubQty, and AltQty is derived from MainQty afterwards.
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (ConfFld1 <> "Main Qty" And ConfFld2 <> "Main Qty" And ConfFld3 <> "Main Qty") Then
                        ' For example, 50 sub units / 10 gives 5 main units.
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    End If
                    ' The alternate quantity now follows from the main quantity just derived.
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (ConfFld1 <> "Alt Qty" And ConfFld2 <> "Alt Qty" And ConfFld3 <> "Alt Qty") Then
                        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            ' For example, 5 main units × 12 gives 60 alternate units.
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)

                        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                            ' For example, 60 main units / 12 gives 5 alternate units.
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)

                        End If
                    End If
                ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                    ' "Main/Sub" means ConFSU main units per sub unit. For example, 5 sub units ×
                    ' 10 gives 50 main units.
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (ConfFld1 <> "Main Qty" And ConfFld2 <> "Main Qty" And ConfFld3 <> "Main Qty") Then
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    End If
                    ' Again the alternate quantity is taken from the freshly derived main
                    ' quantity.
                    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (ConfFld1 <> "Alt Qty" And ConfFld2 <> "Alt Qty" And ConfFld3 <> "Alt Qty") Then
                        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            ' For example, 50 main units × 12 gives 600 alternate units.
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)

                        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                            ' For example, 60 main units / 12 gives 5 alternate units.
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)

                        End If
                    End If
                End If

            End If

        End If

        ' Either the alternate quantity or the sub-unit factor changed. The sub quantity is
        ' re-derived, unless it is non-zero and named in an additional field. Prices are then
        ' rebuilt from the list prices.
        If ColNumber = GrdTag_AltQty Or ColNumber = GrdTag_ConFSU Then

            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or (ConfFld1 <> "Sub Qty" And ConfFld2 <> "Sub Qty" And ConfFld3 <> "Sub Qty") Then

                ' This test compares the ratio against the row's Unit column rather than a fixed
                ' unit column. Of the three writes to SubQty, the ConFSU × MainQty result is the
                ' one kept.
                If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                    ' "Alt/Sub" divides AltQty by ConFSU. For example, 60 / 10 gives 6.
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)

                ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                    ' The MainQty-based quotient written second is the value kept.
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                Else
                    ' Any other ratio string falls back to treating ConFSU as sub units per
                    ' alternate unit. For example, 60 × 10 gives 600.
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)

                End If

                ' This applies only when AltQty was edited and the alternate list price is
                ' positive. The unit price becomes the alternate-priced total spread over Qty. For
                ' example, 50 × 60 / 5 gives 600. Both ratio directions use the same formula.
                If ColNumber = GrdTag_AltQty And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf ColNumber = GrdTag_AltQty And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                ' A positive sub-unit list price overrides the price with the sub-priced total
                ' spread over the main quantity. For example, 600 × 1 / 5 gives 120. The
                ' MainQty-based result is kept. The net amount here is built from the class field
                ' tmpSubQty, not from this row's SubQty cell.
                If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) > 0 Then
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                ' The net amount is always reset to unit price × Qty at the currency decimals,
                ' whichever list-price branch ran above. For example, 120 × 5 gives 600.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) > 0 Then
                    ' When a sub list price exists, the main-unit list price is set the same way
                    ' as the unit price above: the sub-priced total over the main quantity. The
                    ' MainQty result is kept.
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value), ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value), ConfInventoryVij.ItemPriceDecimal)
                End If
                ' The list price and the after-discount price are aligned with the newly derived
                ' prices, so no discount remains on the row.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            End If
        End If

        ' The free main quantity changed, so the free alternate and free sub quantities are
        ' recalculated. The alternate ratio is compared against the row's Unit column. Both the
        ' "Unit/Alt" case and any unmatched string divide by ConFAU.
        If ColNumber = GrdTag_FreeMU Then
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ' For example, 2 free main units × 12 gives 24 free alternate units.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)

            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
            Else
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)

            End If
            ' The free sub quantity follows the FreeAU just set when the sub ratio involves the
            ' alternate unit. Otherwise the fallback multiplies FreeMU by ConFSU.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then

                ' For example, 24 free alternate units × 10 gives 240 free sub units.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value, 2)

            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)

            Else
                ' Fallback: ConFSU is treated as sub units per main unit. For example, 2 × 10
                ' gives 20.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)

            End If


        End If
        ' The free alternate quantity changed. Only the free sub quantity is refreshed; FreeMU is
        ' left as it was.
        If ColNumber = GrdTag_FreeAU Then
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then

                ' For example, 24 free alternate units × 10 gives 240 free sub units.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value, 2)

            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            Else
                ' Fallback: the free sub quantity comes from FreeMU, not from the FreeAU just
                ' edited.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
            End If
        End If

        ' Every recalculated row is stamped with the voucher's current currency code and rate,
        ' which are kept in class-level fields.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyCode).Value = tmpCurrencyCode
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyRate).Value = tmpCurrencyConRate

        ' Blank tax cells are filled with "0.00", so that the CDbl sums and the currency
        ' conversions below read a number from every cell.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = "0.00"
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = "0.00"

        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = "0.00"


        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = "0.00"
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = "0.00"
        ' Only the cess rate is defaulted here. The other rate cells are defaulted only in the
        ' net-amount branch.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = "0.00"


        ' Tax-inclusive, non-MRP vouchers with TypeTrans 1 end with TaxAmt = 0, whatever an
        ' earlier branch wrote to it in this call.
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = 0
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then
            ' Tax-exclusive with TypeTrans 0: IGST is charged on the amount before tax. For
            ' example, 1000 × 18 / 100 gives 180.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / 100, 2)
            ' Here the cess is a percentage of the IGST amount, not of the base. For example, 180
            ' × 10 / 100 gives 18.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
            ' The total tax adds all five amount cells, so any CGST or SGST already in the row is
            ' included.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            ' The net amount is rebuilt as tax plus base. For example, 198 + 1000 gives 1198 at
            ' the currency decimals.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)

        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then

            ' Tax-exclusive with TypeTrans 1: CGST and SGST are each charged on the base. For
            ' example, 1000 at 9% gives 90.00 each.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / 100, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / 100, 2)
            ' The cess is again a percentage of whatever the IGST cell holds, not of the base.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
            ' The total tax sums all five cells. For example, 0 + 0 + 0 + 90 + 90 gives 180.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            ' The net amount becomes base plus tax. For example, 1000 + 180 gives 1180.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
        Else
            ' Under any other tax settings, IGST, cess and total tax are zeroed. The CGST, SGST
            ' and additional-cess cells keep their values.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(0, 2)

        End If
        ' With TaxType 0 the tax column mirrors the net amount, replacing any value set above.
        If STypes.TaxType = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
        ' Each amount is multiplied by the voucher's conversion rate. For example, a rate of 2.5
        ' turns 1000 into 2500. Only the IGST copy is rounded to 2 places; the other copies keep
        ' the raw product.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * tmpCurrencyConRate
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt_MultiCurr).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * tmpCurrencyConRate, 2)
        ' The cess, CGST, SGST, tax and net copies use the same rate, so all converted columns
        ' scale together.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value * tmpCurrencyConRate


        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value * tmpCurrencyConRate
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value * tmpCurrencyConRate
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value * tmpCurrencyConRate
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value * tmpCurrencyConRate
        ' The net amount is converted last, after the tax section may have rebuilt it.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value * tmpCurrencyConRate

        ' Normal exit, which stops execution from falling through into the error handler.
        Exit Sub
' Error handler reached through the On Error statement at the top.
ER:
        ' Shows the error description and then returns. Cells updated before the error keep their
        ' new values, and no later step in the chain runs.
        MsgBox(Err.Description, , Err.Erl)
    End Sub
End Class
