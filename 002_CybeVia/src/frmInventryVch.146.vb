Imports GALRAZO
Imports GALRAZO.NewMasterService
Imports GALRAZO.SchemeService
Imports System.Drawing.Graphics
Imports System.Drawing.Color
Imports CybeVia.FunctionFile
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on KpGridConsumed. GridRowIndex is used for the first rounding step, the item-name
    ''' lookup in the exclusive-tax branch and the per-unit price divisions; most other reads and
    ''' writes go through Grid.CurrentRow.Index, so callers are expected to pass the index of the
    ''' current row. Neither ByRef argument is reassigned here, so callers get them back unchanged.
    ''' The results of the method are the edited cells of the current row, one possible tran2
    ''' update, and the shared tax and salesman structures left filled.
    ''' </summary>
    Private Sub EnterKeyGrdTag_NetAmt_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' The whole body is one Try block. A failure in any lookup, dialog, conversion or database
        ' call therefore stops every later stage, including the final row update.
        Try
            ' Rounds the typed net amount to the configured currency decimal places before
            ' anything else reads it. Every later use of GrdTag_NetAmt works from this rounded
            ' value rather than the raw entry: the lump-sum and item-amount notional bases, the
            ' inclusive-tax dialog input, the per-unit price division and the percentage
            ' commissions.
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)


            ' Notional stage. It runs only when notional amounts are enabled for the voucher type
            ' and the NotionalPer cell of the current row is not visible, so the percentage is
            ' collected through frmVchNotational instead of being typed into the grid. When that
            ' column is visible, this whole block is skipped, including the tran2 update.
            If VchSer.udtConfigNotationalDetails.NotionalEnable = True And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Visible = False Then
                ' Seeds the shared tmpItemNotationalPer and tmpItemNotationalAmt fields from the
                ' row. If the dialog does not change them, the write-back at the end of the block
                ' puts the same values back into the cells.
                tmpItemNotationalPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value
                tmpItemNotationalAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value
                ' When ModVchCode is positive and the stored line in vchData.GridInfoConsumed at
                ' this row index has a nonzero NotionalCalculateOn, the saved basis, percentage
                ' and amount replace both the configured basis and the grid values.
                ' vchData.GridInfoConsumed is indexed by the grid row index, so it must hold an
                ' entry at that position in this case. A stored basis of zero counts as not saved
                ' and falls through to the configured default.
                If ModVchCode > 0 And vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn <> 0 Then
                    MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn
                    tmpItemNotationalPer = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalPer
                    tmpItemNotationalAmt = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalAmt
                Else
                    ' Otherwise the basis comes from the voucher-type setting in VchSer. In both
                    ' cases the choice is written into the shared
                    ' MasterStuctures.udtConfigNotationalDetails.NotionalCalOn, which the chain of
                    ' checks below and the SQL text both read.
                    MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = VchSer.udtConfigNotationalDetails.NotionalCalOn
                End If

                ' Each check compares NotionalCalOn with one GlobalConstant basis and, on a match,
                ' passes the matching cell value to the dialog as tmpAmtCalculateOn. The checks
                ' are separate If statements, so a basis that matches none of them gets no
                ' assignment to tmpAmtCalculateOn from this method. The item-price basis takes the
                ' net price across all units, whichever unit the row has selected.
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_ItemPrice Then
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                End If
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_ItemMRP Then
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                End If
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_ItemListPrice Then
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                End If
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_ItemDiscount Then
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
                End If
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_PerMainQty Then
                    ' The three per-quantity bases pass a quantity instead of an amount, so for
                    ' twelve main units the dialog receives 12 as its calculation base.
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                End If
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_PerAltQty Then
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                End If
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_PerSubQty Then
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                End If
                ' Lump sum and item amount both use the net-amount cell, which by now holds the
                ' value rounded on entry to the method.
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_Lumsum Then
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                End If
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_ItemAmount Then
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                End If
                If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalConstant.NotionalCalOn_ItemTaxableAmount Then
                    frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value
                End If
                ' The dialog is modal, so the lines below run only after the user closes it. Its
                ' results are then taken from the shared tmpItemNotational fields rather than from
                ' the dialog object, which is disposed immediately after it closes.
                frmVchNotational.ShowDialog(Me)
                frmVchNotational.Dispose()
                ' Copies whatever tmpItemNotationalPer and tmpItemNotationalAmt hold after the
                ' dialog into the row. If nothing was changed, these are the seeded or stored
                ' values from above.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value = tmpItemNotationalPer
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = tmpItemNotationalAmt
                ' Mirrors the notional amount, percentage and basis onto the temporary tran2
                ' record whose SrNo equals the zero-based grid row index and whose FormID is this
                ' form's. Single quotes inside FormID are doubled so the value stays a single SQL
                ' string literal. For the third grid row the WHERE clause reads SrNo = 2. If no
                ' tran2 record has that SrNo and FormID, the statement changes nothing.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalAmt = " & tmpItemNotationalAmt & " , NotionalPer = " & tmpItemNotationalPer & ", NotionalCalculateOn = " & MasterStuctures.udtConfigNotationalDetails.NotionalCalOn & " where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                ' Sends the statement through C_EQ.RunTmpSqlQueryExecute with a second argument of
                ' 1 and keeps the call's result in rss_vchData. If the call throws, the Catch at
                ' the end handles it, and the grid cells written just above keep their new values.
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            End If


            ' First tax form: tax type 2 with rates exclusive of the amount, applied only while
            ' KpBackScreen1.lbl_Short21 is visible. When this test fails, the Else checks for the
            ' inclusive variant instead, so at most one of the two GST dialogs opens per call.
            If KpBackScreen1.lbl_Short21.Visible = True And STypes.TaxType = 2 And STypes.TaxInclu = False Then
                Dim ItemMast As NewMasterService.udtMasterItem
                ' Loads the item master for the row's item name, with the voucher date as one of
                ' the arguments. C_MS.MasterName2Code first turns the name into a code. Only the
                ' HSN code and the tax category of the result are used below.
                ItemMast = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)

                Dim tmpCess As MasterStuctures.udtMasterTaxCategory
                frmItemInc.ItmHSNCode = ItemMast.HSNCodeGST
                ' The tax category is loaded for the voucher date. Its EnableCess and EnableACess
                ' flags later switch the cess inputs in the dialog.
                tmpCess = MasterStuctures.LoadTaxCategory(ItemMast.TaxCategory, vchData.VchDate)
                ' Region 1 marks the dialog as not local. In the copy into ItmV just below, Region
                ' 1 also keeps only the integrated rate and amount, while other values keep the
                ' central and state pair.
                If STypes.Region = 1 Then
                    frmItemWise.Local_Central = False
                Else
                    frmItemWise.Local_Central = True
                End If
                ' Resets ItemWiseFinalAmt before each dialog, so a total from an earlier row is
                ' not present when this one opens. ItmV is the shared structure through which the
                ' dialog receives the row's tax figures and returns edited ones. It is filled
                ' entirely from the current row before the dialog is shown.
                ItemWiseFinalAmt = 0
                ' The tax base offered to the dialog is the row's list price per main unit. The
                ' taxable amount goes in separately as ItmTaxableAmt further down.
                ItmV.TaxCalOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                ' Copies only the rates and amounts that apply to the region and sets the others
                ' to zero, so figures left in the other split's cells are not passed on. Example:
                ' Region 1 with an integrated rate of 18 and an amount of 180 gives IGSTPer 18,
                ' IGSTAmt 180, and zero central and state values.
                If STypes.Region = 1 Then
                    ItmV.IGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value
                    ItmV.CGSTPer = 0
                    ItmV.SGSTPer = 0
                    ItmV.IGSTAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value
                    ItmV.CGSTAmt = 0
                    ItmV.SGSTAmt = 0
                Else
                    ItmV.IGSTPer = 0
                    ItmV.CGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value
                    ItmV.SGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value
                    ItmV.IGSTAmt = 0
                    ItmV.CGSTAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value
                    ItmV.SGSTAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value
                End If
                ' Total tax, net amount, HSN code, and the cess and additional-cess rates and
                ' amounts are copied unchanged from the row, whichever region applies. The HSN
                ' code is the row's value, not the one in the item master loaded above.
                ItmV.TaxAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
                ItmV.NetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                ItmV.HSNCode = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                ItmV.CessPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTPer).Value
                ItmV.ACessPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTPer).Value
                ItmV.CessAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTAmt).Value
                ItmV.ACessAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTAmt).Value
                ' The item-wise dialog opens only when tax rates are not hidden. When they are
                ' hidden, ItmV still goes through the write-back below without changes, so the row
                ' keeps its rates and amounts but its TaxAmt and NetAmt cells are still rewritten.
                ' EnterKey_NotValid is set before the dialog opens, and this method never clears
                ' it.
                If STypes.HideTaxRate = False Then
                    EnterKey_NotValid = True
                    ' For the dialog's rate inputs, Region 0 selects the central and state pair
                    ' and any other value selects the integrated rate.
                    If STypes.Region = 0 Then
                        frmItemWise.ItmIGSTRate = 0
                        frmItemWise.ItmCGSTRate = ItmV.CGSTPer
                        frmItemWise.ItmSGSTRate = ItmV.SGSTPer
                    Else
                        frmItemWise.ItmIGSTRate = ItmV.IGSTPer
                        frmItemWise.ItmCGSTRate = 0
                        frmItemWise.ItmSGSTRate = 0
                    End If
                    ' The taxable amount passed to the dialog is the row's amount before tax.
                    ' ItmTxtType carries the row's tax type name.
                    frmItemWise.ItmTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value
                    frmItemWise.ItmTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value
                    frmItemWise.ItmTxtType = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value
                    ' The heading text is built from ItmV.IGSTPer, formatted to two places by
                    ' KPCurrencyFormat.
                    frmItemWise.HeadingGSTRate = "GST Rate : " & KPCurrencyFormat(ItmV.IGSTPer, 2) & " %"
                    frmItemWise.ItmHSNCode = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                    ' The dialog's cess and additional-cess inputs are switched on or off by the
                    ' tax category loaded for the voucher date, not by the cess values already in
                    ' the row.
                    frmItemWise.Cess_Enable = tmpCess.EnableCess
                    frmItemWise.ACess_Enable = tmpCess.EnableACess
                    ' Modal. The write-back below runs after the user closes the dialog and reads
                    ' only ItmV, not properties of the disposed dialog.
                    frmItemWise.ShowDialog(Me)
                    frmItemWise.Dispose()
                End If
                ' Returns the dialog's results to the row: rates, tax amounts, HSN code and tax
                ' type name all come from ItmV. This exclusive branch does not write the cess
                ' fields back, so the row keeps the cess figures it already had.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt
                ' TaxAmt receives the row's amount-before-tax value rather than a tax figure from
                ' ItmV, so after this branch the two cells hold the same number. NetAmt comes from
                ' ItmV and is rounded to the currency decimals again, so a total changed in the
                ' dialog appears with the same rounding as on entry.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(ItmV.NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value = ItmV.TaxTypeName
            Else
                ' Second tax form: tax type 2 with rates included in the amount, MRP-based
                ' calculation off, and transaction type 1. Here the typed net amount is the full
                ' amount including tax, and frmItemInc splits it. If neither this nor the
                ' exclusive test holds, no tax dialog opens.
                If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
                    Dim ItemMast As NewMasterService.udtMasterItem
                    ItemMast = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6, 0), KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)

                    Dim tmpCess As MasterStuctures.udtMasterTaxCategory
                    frmItemInc.ItmHSNCode = ItemMast.HSNCodeGST
                    ' As in the exclusive branch, the item master supplies the HSN code and tax
                    ' category, and the tax category decides whether cess and additional cess can
                    ' be entered.
                    tmpCess = MasterStuctures.LoadTaxCategory(ItemMast.TaxCategory, vchData.VchDate)
                    If STypes.Region = 1 Then
                        frmItemInc.Local_Central = False
                    Else
                        frmItemInc.Local_Central = True
                    End If
                    ItemWiseFinalAmt = 0
                    ' Fills ItmV with all three rates and all three amounts from the row. The
                    ' region test below then overwrites the rates so that only the applicable
                    ' split remains; the amounts pass through unchanged.
                    ItmV.TaxCalOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                    ItmV.IGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value
                    ItmV.CGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value
                    ItmV.SGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value
                    ItmV.IGSTAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value
                    ItmV.CGSTAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value
                    ItmV.SGSTAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value
                    ' Both TaxAmt and NetAmt in ItmV start as the row's net amount, because in the
                    ' inclusive case the typed figure already contains the tax.
                    ItmV.TaxAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    ItmV.NetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    ItmV.HSNCode = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                    ItmV.CessPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTPer).Value
                    ItmV.ACessPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTPer).Value
                    ItmV.CessAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTAmt).Value
                    ItmV.ACessAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTAmt).Value
                    ' Region 1 passes the integrated rate to the dialog and zeroes the central and
                    ' state rates. Any other region passes the central and state rates and zeroes
                    ' the integrated one. The rates chosen are also kept in tmpIGST, or in tmpCGST
                    ' and tmpSGST.
                    If STypes.Region = 1 Then
                        frmItemInc.ItmIGSTRate = ItmV.IGSTPer
                        ItmV.IGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value
                        ItmV.CGSTPer = 0
                        ItmV.SGSTPer = 0
                        frmItemInc.ItmCGSTRate = 0
                        frmItemInc.ItmSGSTRate = 0
                        tmpIGST = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value
                    Else
                        frmItemInc.ItmIGSTRate = 0
                        frmItemInc.ItmCGSTRate = ItmV.CGSTPer
                        frmItemInc.ItmSGSTRate = ItmV.SGSTPer
                        ItmV.IGSTPer = 0
                        ItmV.CGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value
                        ItmV.SGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value
                        tmpCGST = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value
                        tmpSGST = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value
                    End If
                    ' Adds 100 to the sum of the kept rates. For an integrated rate of 18 with the
                    ' other two at 0, this gives 118.
                    tmpICSAmt = tmpIGST + tmpCGST + tmpSGST + 100
                    ' The dialog receives the tax type name, the full net amount as its taxable
                    ' amount, and the row's HSN code. The cess switches come from the tax category
                    ' loaded above.
                    frmItemInc.Itmtype = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value
                    frmItemInc.ItmTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    frmItemInc.ItmHSNCode = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                    frmItemInc.Cess_Enable = tmpCess.EnableCess
                    frmItemInc.ACess_Enable = tmpCess.EnableACess
                    ' Modal. Everything written to the row afterwards is read from ItmV as the
                    ' dialog left it.
                    frmItemInc.ShowDialog(Me)
                    frmItemInc.Dispose()
                    ' The amount before tax is set to the inclusive net amount. The split rates
                    ' and amounts are then copied from ItmV.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt
                    ' TaxAmt becomes the net amount minus the three GST amounts, formatted to two
                    ' places. Example: a net amount of 1180 with IGSTAmt 180 and no central or
                    ' state tax gives 1180 - 180 = 1000. Cess amounts are not subtracted here;
                    ' they go to their own cells below.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value - (ItmV.IGSTAmt + ItmV.CGSTAmt + ItmV.SGSTAmt)), 2)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode
                    ' HSN code and tax type name come back from ItmV, so a choice made in the
                    ' dialog replaces the row's values.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value = ItmV.TaxTypeName
                    ' Unlike the exclusive branch, this branch also writes the cess and
                    ' additional-cess rates and amounts back from ItmV.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTPer).Value = ItmV.CessPer
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTPer).Value = ItmV.ACessPer
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTAmt).Value = ItmV.CessAmt
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTAmt).Value = ItmV.ACessAmt
                End If
            End If
            ' Tax type 0 without inclusive rates: no dialog opens, only derived prices are set.
            ' The selected per-unit name is compared with the main, alternate and sub unit names
            ' in that order, and the first match decides which quantity divides the net amount.
            ' The unit-specific price cell and the all-unit price cell both receive the same
            ' result, rounded to the configured item-price decimals.
            If STypes.TaxType = 0 And STypes.TaxInclu = False Then
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ' Example: a net amount of 500 and a main quantity of 4 give 125 for both
                    ' NetPriceMU and NetPriceAllUnit. If the per-unit selection matches none of
                    ' the three unit names, no price cell changes.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    ' Alternate unit: a net amount of 500 over an alternate quantity of 2 gives
                    ' 250 in NetPriceAU and NetPriceAllUnit.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' Sub unit: a net amount of 500 over a sub quantity of 20 gives 25 in
                    ' NetPriceSU and NetPriceAllUnit.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                ' Without tax, the amount before tax and TaxAmt both equal the net amount,
                ' whichever unit matched above.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            End If

            ' Sales-side salesman stage. It requires salesman or broker tracking and sale salesmen
            ' to be enabled, the voucher type to be one of the listed codes, and the mode text not
            ' to be one of the four listed modes. The purchase-side ElseIf below checks another
            ' list of voucher types, reads a different mode control and excludes three modes, so
            ' at most one side runs per call.
            If (GlobalConstant.ConfAcctVij.SalesManBroker = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSale = True And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3) And txtMode.ListBox1.Text <> "NRGP - Non Returnable Goods" And txtMode.ListBox1.Text <> "RGP - Returnable Goods" And txtMode.ListBox1.Text <> "Against RGP Out" And txtMode.ListBox1.Text <> "Issue against Material Receipt") Then
                Dim PartyCode As Long
                ' Turns the party name into a code with Module_Variables.MasterName2Code and
                ' passes it to the salesman dialog.
                PartyCode = Module_Variables.MasterName2Code(txtParty.TextBox1.Text, 2)
                ' The dialog path runs when item-by-item continuation is off or the current cell
                ' is on the first row. Otherwise the Else copies empty salesman cells from the
                ' previous row. The first-row test is what keeps CurrentRow.Index - 1 from
                ' reaching -1 there.
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMItemContinue = False Or KpGridConsumed.Grid.CurrentCell.RowIndex = 0 Then
                    ' One of three blocks, chosen by NumberOfSaleman being 1, 2 or 3. A block
                    ' opens the dialog only if at least one of its salesmen has a commission level
                    ' other than "Voucher Level". When every salesman is at voucher level, no
                    ' dialog opens and only the write-back after the blocks runs.
                    If (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level") Then
                        ' Clears YesNoClick before the dialog opens. The dialog receives the party
                        ' code, three quantities, the net amount, and the TaxAmt cell as the
                        ' taxable amount.
                        YesNoClick = 0
                        frmVchItemSalesMan.tmpPartyCode = PartyCode
                        ' These quantities come from the form-level fields tmpItmMainQty,
                        ' tmpItmAltQty and tmpItmSubQty rather than from the row, so they hold
                        ' whatever was last stored there.
                        frmVchItemSalesMan.tmpVchMainQty = tmpItmMainQty
                        frmVchItemSalesMan.tmpVchAltQty = tmpItmAltQty
                        frmVchItemSalesMan.tmpVchSubQty = tmpItmSubQty
                        frmVchItemSalesMan.tmpVchNetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                        frmVchItemSalesMan.tmpVchTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
                        ' Fills empty salesman cells from the voucher-level defaults in
                        ' udtVchSalemanDetail, so a row with nothing entered starts with the
                        ' voucher's salesmen. Cells that already hold a value are left as they
                        ' are.
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1

                        ' Second salesman's defaults, taken from the same voucher-level detail.
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3

                        ' Converts the row's salesman cells, now filled, with Val into
                        ' udtVchItemSalemanDetail, the shared structure the dialog reads and
                        ' edits. Val turns an empty or non-numeric cell into 0, so a missing mode
                        ' or rate becomes mode 0 or rate 0.
                        udtVchItemSalemanDetail.SalesmanName1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                        udtVchItemSalemanDetail.Mode1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                        udtVchItemSalemanDetail.Commission1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                        udtVchItemSalemanDetail.CommissionAmt1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                        ' Each applied flag is stored as true when the cell's numeric value is
                        ' nonzero and false otherwise.
                        udtVchItemSalemanDetail.SpecifySalesman1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                        udtVchItemSalemanDetail.Mode2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                        udtVchItemSalemanDetail.Commission2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                        udtVchItemSalemanDetail.CommissionAmt2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                        udtVchItemSalemanDetail.SpecifySalesman2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                        udtVchItemSalemanDetail.Mode3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                        udtVchItemSalemanDetail.Commission3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                        udtVchItemSalemanDetail.CommissionAmt3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                        udtVchItemSalemanDetail.SpecifySalesman3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0

                        frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                        ' Modal. The dialog's edits come back only through
                        ' udtVchItemSalemanDetail, which the write-back after the three blocks
                        ' copies into the row.
                        frmVchItemSalesMan.ShowDialog(Me)
                        frmVchItemSalesMan.Dispose()
                    End If

                    ' Two-salesman block. It opens the dialog when either of the first two
                    ' salesmen is not at voucher level, and passes the same inputs as the
                    ' one-salesman block.
                    If (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 <> "Voucher Level")) Then
                        YesNoClick = 0
                        frmVchItemSalesMan.tmpPartyCode = PartyCode
                        frmVchItemSalesMan.tmpVchMainQty = tmpItmMainQty
                        frmVchItemSalesMan.tmpVchAltQty = tmpItmAltQty
                        frmVchItemSalesMan.tmpVchSubQty = tmpItmSubQty
                        frmVchItemSalesMan.tmpVchNetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                        frmVchItemSalesMan.tmpVchTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3

                        udtVchItemSalemanDetail.SalesmanName1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                        udtVchItemSalemanDetail.Mode1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                        udtVchItemSalemanDetail.Commission1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                        udtVchItemSalemanDetail.CommissionAmt1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                        udtVchItemSalemanDetail.SpecifySalesman1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                        udtVchItemSalemanDetail.Mode2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                        udtVchItemSalemanDetail.Commission2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                        udtVchItemSalemanDetail.CommissionAmt2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                        udtVchItemSalemanDetail.SpecifySalesman2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                        udtVchItemSalemanDetail.Mode3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                        udtVchItemSalemanDetail.Commission3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                        udtVchItemSalemanDetail.CommissionAmt3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                        udtVchItemSalemanDetail.SpecifySalesman3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0

                        frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                        frmVchItemSalesMan.ShowDialog(Me)
                        frmVchItemSalesMan.Dispose()
                    End If

                    ' Three-salesman block. It opens the dialog when any of the three salesmen is
                    ' not at voucher level.
                    If (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3 <> "Voucher Level")) Then

                        YesNoClick = 0
                        frmVchItemSalesMan.tmpPartyCode = PartyCode
                        ' Unlike the one- and two-salesman sales blocks, this block reads the
                        ' quantities from the row's MainQty, AltQty and SubQty cells.
                        frmVchItemSalesMan.tmpVchMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmVchItemSalesMan.tmpVchAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                        frmVchItemSalesMan.tmpVchSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                        frmVchItemSalesMan.tmpVchNetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                        frmVchItemSalesMan.tmpVchTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
                        ' The default fill covers the same twelve cells as the smaller blocks:
                        ' name, mode, rate and applied flag for each of three salesmen.
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3

                        ' All fifteen values, including the three commission amounts from the
                        ' SalemanAmt cells, are loaded from the row before the dialog opens, so
                        ' the dialog starts from the row's current figures.
                        udtVchItemSalemanDetail.SalesmanName1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                        udtVchItemSalemanDetail.Mode1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                        udtVchItemSalemanDetail.Commission1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                        udtVchItemSalemanDetail.CommissionAmt1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                        udtVchItemSalemanDetail.SpecifySalesman1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                        udtVchItemSalemanDetail.Mode2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                        udtVchItemSalemanDetail.Commission2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                        udtVchItemSalemanDetail.CommissionAmt2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                        udtVchItemSalemanDetail.SpecifySalesman2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                        udtVchItemSalemanDetail.Mode3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                        udtVchItemSalemanDetail.Commission3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                        udtVchItemSalemanDetail.CommissionAmt3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                        udtVchItemSalemanDetail.SpecifySalesman3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0
                        ' Only the three-salesman blocks pass the stored per-line commissions from
                        ' vchData.GridInfoConsumed at this row index. That collection therefore
                        ' needs an entry at the current row's position whenever this block runs.
                        frmVchItemSalesMan.tmpDateWiseComm1 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision1
                        frmVchItemSalesMan.tmpDateWiseComm2 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision2
                        frmVchItemSalesMan.tmpDateWiseComm3 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision3
                        frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                        frmVchItemSalesMan.ShowDialog(Me)
                        frmVchItemSalesMan.Dispose()
                    End If
                    ' Copies udtVchItemSalemanDetail into all fifteen salesman cells of the row.
                    ' This runs after whichever block applied, and also when no block opened a
                    ' dialog; in that case the row receives whatever the structure held from its
                    ' last fill.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchItemSalemanDetail.SalesmanName1
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchItemSalemanDetail.Mode1
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchItemSalemanDetail.Commission1
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = udtVchItemSalemanDetail.CommissionAmt1
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchItemSalemanDetail.SpecifySalesman1

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchItemSalemanDetail.SalesmanName2
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchItemSalemanDetail.Mode2
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchItemSalemanDetail.Commission2
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = udtVchItemSalemanDetail.CommissionAmt2
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchItemSalemanDetail.SpecifySalesman2

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchItemSalemanDetail.SalesmanName3
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchItemSalemanDetail.Mode3
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchItemSalemanDetail.Commission3
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = udtVchItemSalemanDetail.CommissionAmt3
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchItemSalemanDetail.SpecifySalesman3
                Else
                    ' Continuation path for rows after the first. Each empty salesman, mode, rate
                    ' or applied cell takes the value from the row above, so one set of salesmen
                    ' carries down the grid without opening the dialog.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman1).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode1).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer1).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied1).Value
                    ' The commission amount is computed from udtVchItemSalemanDetail, not from the
                    ' cells just copied, so it uses the mode and rate last loaded into that
                    ' structure. Mode 0 is a percentage of the net amount: a rate of 2.5 on 1000
                    ' gives 25, formatted to two places. Any mode outside 0 to 4 leaves the amount
                    ' cell unchanged.
                    If udtVchItemSalemanDetail.Mode1 = 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100, 2)
                    ElseIf udtVchItemSalemanDetail.Mode1 = 1 Then
                        ' Mode 1 writes the rate itself as a fixed amount, without rounding.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = udtVchItemSalemanDetail.Commission1
                    ElseIf udtVchItemSalemanDetail.Mode1 = 2 Then
                        ' Modes 2, 3 and 4 multiply the rate by the Qty, AltQty or SubQty cell.
                        ' Example: a rate of 3 on a Qty of 10 gives 30. Qty is a different column
                        ' from the MainQty used in the dialog inputs.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode1 = 3 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode1 = 4 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                    End If
                    ' Same carry-down and commission calculation for the second salesman, using
                    ' Mode2 and Commission2.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman2).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode2).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer2).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied2).Value
                    If udtVchItemSalemanDetail.Mode2 = 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100, 2)
                    ElseIf udtVchItemSalemanDetail.Mode2 = 1 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = udtVchItemSalemanDetail.Commission2
                    ElseIf udtVchItemSalemanDetail.Mode2 = 2 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode2 = 3 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode2 = 4 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                    End If

                    ' Same again for the third salesman, using Mode3 and Commission3.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman3).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode3).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer3).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied3).Value
                    If udtVchItemSalemanDetail.Mode3 = 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100, 2)
                    ElseIf udtVchItemSalemanDetail.Mode3 = 1 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = udtVchItemSalemanDetail.Commission3
                    ElseIf udtVchItemSalemanDetail.Mode3 = 2 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode3 = 3 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode3 = 4 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                    End If
                End If
            ElseIf (GlobalConstant.ConfAcctVij.SalesManBroker = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPurchase = True And (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10) And txtMode.TextBox1.Text <> "Against RGP Out" And txtMode.TextBox1.Text <> "RGP - Returnable Goods" And txtMode.TextBox1.Text <> "NRGP - Non Returnable Goods") Then
                ' Purchase-side salesman stage. It follows the same sequence as the sales side:
                ' party code, first-row or continuation test, one block per NumberOfSaleman value,
                ' then a write-back or a carry-down.
                Dim PartyCode As Long
                PartyCode = Module_Variables.MasterName2Code(txtParty.TextBox1.Text, 2)
                ' As on the sales side, the first-row test keeps the continuation Else from
                ' reading row -1.
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMItemContinue = False Or KpGridConsumed.Grid.CurrentCell.RowIndex = 0 Then
                    If (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level") Then
                        YesNoClick = 0
                        frmVchItemSalesMan.tmpPartyCode = PartyCode
                        ' Every purchase block reads the quantities from the row cells rather than
                        ' from form-level fields.
                        frmVchItemSalesMan.tmpVchMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmVchItemSalesMan.tmpVchAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                        frmVchItemSalesMan.tmpVchSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                        frmVchItemSalesMan.tmpVchNetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                        ' This block passes the net amount as the taxable amount. The two-salesman
                        ' purchase block passes the TaxAmt cell instead.
                        frmVchItemSalesMan.tmpVchTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3

                        ' Same Val conversion as on the sales side: empty cells become 0, and
                        ' applied flags are true for any nonzero number.
                        udtVchItemSalemanDetail.SalesmanName1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                        udtVchItemSalemanDetail.Mode1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                        udtVchItemSalemanDetail.Commission1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                        udtVchItemSalemanDetail.CommissionAmt1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                        udtVchItemSalemanDetail.SpecifySalesman1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                        udtVchItemSalemanDetail.Mode2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                        udtVchItemSalemanDetail.Commission2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                        udtVchItemSalemanDetail.CommissionAmt2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                        udtVchItemSalemanDetail.SpecifySalesman2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                        udtVchItemSalemanDetail.Mode3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                        udtVchItemSalemanDetail.Commission3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                        udtVchItemSalemanDetail.CommissionAmt3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                        udtVchItemSalemanDetail.SpecifySalesman3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0
                        frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                        frmVchItemSalesMan.ShowDialog(Me)
                        frmVchItemSalesMan.Dispose()
                    End If

                    ' Two-salesman purchase block. It uses the same opening condition as its sales
                    ' counterpart.
                    If (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 <> "Voucher Level")) Then

                        YesNoClick = 0
                        frmVchItemSalesMan.tmpPartyCode = PartyCode
                        frmVchItemSalesMan.tmpVchMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmVchItemSalesMan.tmpVchAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                        frmVchItemSalesMan.tmpVchSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                        frmVchItemSalesMan.tmpVchNetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                        frmVchItemSalesMan.tmpVchTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3

                        udtVchItemSalemanDetail.SalesmanName1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                        udtVchItemSalemanDetail.Mode1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                        udtVchItemSalemanDetail.Commission1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                        udtVchItemSalemanDetail.CommissionAmt1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                        udtVchItemSalemanDetail.SpecifySalesman1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                        udtVchItemSalemanDetail.Mode2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                        udtVchItemSalemanDetail.Commission2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                        udtVchItemSalemanDetail.CommissionAmt2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                        udtVchItemSalemanDetail.SpecifySalesman2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                        udtVchItemSalemanDetail.Mode3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                        udtVchItemSalemanDetail.Commission3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                        udtVchItemSalemanDetail.CommissionAmt3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                        udtVchItemSalemanDetail.SpecifySalesman3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0
                        frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                        frmVchItemSalesMan.ShowDialog(Me)
                        frmVchItemSalesMan.Dispose()
                    End If

                    ' Three-salesman purchase block. The taxable amount here is again the net
                    ' amount.
                    If (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3 <> "Voucher Level")) Then
                        YesNoClick = 0
                        frmVchItemSalesMan.tmpPartyCode = PartyCode
                        frmVchItemSalesMan.tmpVchMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmVchItemSalesMan.tmpVchAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                        frmVchItemSalesMan.tmpVchSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                        frmVchItemSalesMan.tmpVchNetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                        frmVchItemSalesMan.tmpVchTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2

                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3

                        udtVchItemSalemanDetail.SalesmanName1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                        udtVchItemSalemanDetail.Mode1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                        udtVchItemSalemanDetail.Commission1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                        udtVchItemSalemanDetail.CommissionAmt1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                        udtVchItemSalemanDetail.SpecifySalesman1 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                        udtVchItemSalemanDetail.Mode2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                        udtVchItemSalemanDetail.Commission2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                        udtVchItemSalemanDetail.CommissionAmt2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                        udtVchItemSalemanDetail.SpecifySalesman2 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0
                        udtVchItemSalemanDetail.SalesmanName3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                        udtVchItemSalemanDetail.Mode3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                        udtVchItemSalemanDetail.Commission3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                        udtVchItemSalemanDetail.CommissionAmt3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                        udtVchItemSalemanDetail.SpecifySalesman3 = Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0
                        ' As in the three-salesman sales block, the stored per-line commissions
                        ' for this row index go to the dialog.
                        frmVchItemSalesMan.tmpDateWiseComm1 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision1
                        frmVchItemSalesMan.tmpDateWiseComm2 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision2
                        frmVchItemSalesMan.tmpDateWiseComm3 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision3
                        frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                        frmVchItemSalesMan.ShowDialog(Me)
                        frmVchItemSalesMan.Dispose()
                    End If
                    ' Purchase-side write-back. It copies the structure into the row whether or
                    ' not a dialog opened.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchItemSalemanDetail.SalesmanName1
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchItemSalemanDetail.Mode1
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchItemSalemanDetail.Commission1
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = udtVchItemSalemanDetail.CommissionAmt1
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchItemSalemanDetail.SpecifySalesman1

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchItemSalemanDetail.SalesmanName2
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchItemSalemanDetail.Mode2
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchItemSalemanDetail.Commission2
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = udtVchItemSalemanDetail.CommissionAmt2
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchItemSalemanDetail.SpecifySalesman2

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchItemSalemanDetail.SalesmanName3
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchItemSalemanDetail.Mode3
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchItemSalemanDetail.Commission3
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = udtVchItemSalemanDetail.CommissionAmt3
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchItemSalemanDetail.SpecifySalesman3
                Else
                    ' Purchase-side carry-down from the row above, followed by the mode-based
                    ' commission calculation. Example: mode 2 with a rate of 1.5 on a Qty of 40
                    ' gives 60.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman1).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode1).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer1).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied1).Value
                    ' Mode and rate again come from udtVchItemSalemanDetail rather than from the
                    ' copied cells.
                    If udtVchItemSalemanDetail.Mode1 = 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100, 2)
                    ElseIf udtVchItemSalemanDetail.Mode1 = 1 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = udtVchItemSalemanDetail.Commission1
                    ElseIf udtVchItemSalemanDetail.Mode1 = 2 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode1 = 3 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode1 = 4 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                    End If

                    ' Second salesman on the purchase side, handled the same way with Mode2 and
                    ' Commission2.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman2).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode2).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer2).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied2).Value
                    If udtVchItemSalemanDetail.Mode2 = 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100, 2)
                    ElseIf udtVchItemSalemanDetail.Mode2 = 1 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = udtVchItemSalemanDetail.Commission2
                    ElseIf udtVchItemSalemanDetail.Mode2 = 2 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode2 = 3 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode2 = 4 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                    End If

                    ' Third salesman on the purchase side, handled the same way with Mode3 and
                    ' Commission3.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman3).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode3).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer3).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied3).Value
                    If udtVchItemSalemanDetail.Mode3 = 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100, 2)
                    ElseIf udtVchItemSalemanDetail.Mode3 = 1 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = udtVchItemSalemanDetail.Commission3
                    ElseIf udtVchItemSalemanDetail.Mode3 = 2 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode3 = 3 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                    ElseIf udtVchItemSalemanDetail.Mode3 = 4 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                    End If
                End If
            End If

            ' Runs after every stage, whether or not any dialog opened. It passes
            ' UpdateRowSetting_Consumed the current row index, the current cell's column and 0, so
            ' it works on the cells as this method left them.
            UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)

        Catch ex As Exception
            ' Any exception from a lookup, dialog, conversion or the tran2 update ends the method
            ' here and shows Err.Description. Cells already written keep their new values, and
            ' UpdateRowSetting_Consumed is not reached.
            MsgBox(Err.Description)
        End Try
    End Sub

End Class
