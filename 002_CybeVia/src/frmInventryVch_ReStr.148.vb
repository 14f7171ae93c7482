' Completes the current row of the KpGridConsumed grid on this voucher form by running a fixed
' sequence of steps on it. First it formats NetAmt. It then optionally runs a notional-amount
' dialog, which also updates the temporary tran2 table. Next comes a tax step: an exclusive or
' inclusive tax dialog, or a plain net-price recalculation when no tax applies. Last is a salesman
' commission step for sale or purchase voucher types. Data moves between the grid's cells, shared
' structures such as ItmV, vchData and udtVchItemSalemanDetail, and modal forms whose public
' fields are filled before ShowDialog and read back after it closes. The row is finally handed to
' UpdateRowSetting_Consumed.
Imports GALRAZO
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form
#Region "Enter Key Press Event On Grid"
    ''' <summary>
    ''' Precondition: GridRowIndex must be the grid's current row. Most reads and every later write
    ''' go through KpGridConsumed.Grid.CurrentRow.Index, while a few reads use GridRowIndex: the
    ''' first NetAmt format, the item name in the tax lookups and the unit-price divisions.
    ''' GridColIndex is not read, and neither ByRef argument is assigned. The steps run strictly in
    ''' order: format, notional, tax, unit prices, salesman, row settings. Each step therefore sees
    ''' the cells as the earlier ones left them.
    ''' </summary>
    Private Sub EnterKeyGrdTag_NetAmt_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' From here on, any runtime error jumps to ErrLine, which reports it and leaves the
        ' method. The call to UpdateRowSetting_Consumed at the end is then skipped, and the row
        ' keeps whatever cells were already written before the failure.
        On Error GoTo ErrLine
        ' NetAmt is formatted before anything else because every later step reads this cell. It
        ' serves as the notional base for the lump-sum and item-amount choices, as the tax
        ' preload, as the numerator of the unit prices and as the base of percentage commissions.
        ' All of them therefore work from the same formatted figure.
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ' The notional step runs only when notional handling is enabled in VchSer's configuration
        ' and the current row's NotionalPer cell is hidden. In every other case the row's notional
        ' cells and the tran2 table are left untouched, and the method goes straight to the tax
        ' step.
        If VchSer.udtConfigNotationalDetails.NotionalEnable = True And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Visible = False Then
            ' The step starts from the row's own notional percent and amount. They are held in
            ' shared fields rather than locals, so the dialog shown below can read and change them
            ' and this method can pick the results up afterwards.
            tmpItemNotationalPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value
            tmpItemNotationalAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value
            ' When ModVchCode is positive and the stored row in vchData.GridInfoConsumed carries a
            ' non-zero calculation basis, the stored basis, percent and amount replace the grid
            ' values. A row thereby keeps the basis it was stored with. vchData.GridInfoConsumed
            ' must have an entry at the current row index for this test to succeed. A stored basis
            ' of zero falls to the Else, and the configured basis is used.
            If ModVchCode > 0 And vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn <> 0 Then
                MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn
                tmpItemNotationalPer = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalPer
                tmpItemNotationalAmt = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalAmt
            Else
                MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = GlobalVariables.GlobalTmpNotionalCalOn
                MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = VchSer.udtConfigNotationalDetails.NotionalCalOn
            End If
            ' Each If below tests the same NotionalCalOn value against a different constant. A
            ' matching test picks which cell of the row becomes
            ' frmVchNotational.tmpAmtCalculateOn, the base the dialog works from. If the basis
            ' matches none of them, tmpAmtCalculateOn keeps whatever value it already held from
            ' before.
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemPrice Then
                ' The item-price basis uses NetPriceAllUnit, the net price in whichever unit the
                ' row's price is quoted in, rather than a fixed main-unit price. The base
                ' therefore follows the unit chosen on the row.
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
            End If
            ' The MRP basis hands over the row's ItemMRP cell exactly as stored. It is not passed
            ' through the currency formatting applied to NetAmt at the top of the method.
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemMRP Then
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
            End If
            ' The list-price basis uses the ListPriceMU cell, the same cell the tax steps below
            ' load into ItmV.TaxCalOn.
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemListPrice Then
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            End If
            ' The discount basis uses the AfterDiscount cell, so the base is the amount remaining
            ' once the row's discount has been taken.
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemDiscount Then
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
            End If
            ' The three quantity bases pass a quantity instead of an amount: main, alternate or
            ' sub quantity from the row. With these bases the dialog's base is a count of units,
            ' not a money value.
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_PerMainQty Then
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            End If
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_PerAltQty Then
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            End If
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_PerSubQty Then
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            End If
            ' The lump-sum and item-amount bases both hand over the NetAmt cell, already formatted
            ' at the top of the method. For these two choices the dialog therefore receives the
            ' same figure.
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_Lumsum Then
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
            End If
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemAmount Then
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
            End If
            ' The taxable-amount basis uses AmtBeforTax as it stands now. The tax step further
            ' down may still change that cell, but only after the dialog has already used this
            ' value.
            If MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemTaxableAmount Then
                frmVchNotational.tmpAmtCalculateOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value
            End If
            ' The dialog is modal, so execution waits here until it closes. On return, whatever
            ' tmpItemNotationalPer and tmpItemNotationalAmt then hold is written into the row. If
            ' the dialog leaves them alone, the row gets back the values loaded above, which are
            ' the stored ones when the stored basis was used.
            frmVchNotational.ShowDialog(Me)
            ' The form is disposed after each use. Its input, tmpAmtCalculateOn, is set again on
            ' every pass through this step before the dialog is shown.
            frmVchNotational.Dispose()
            ' The row's notional cells take the dialog's results here. The write happens before
            ' the tax step, so the tax dialog sees the updated notional values when it runs.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value = tmpItemNotationalPer
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = tmpItemNotationalAmt
            ' The notional values and the basis actually used are mirrored into the temporary
            ' tran2 table. The target record is the one with a matching FormID and a SrNo equal to
            ' the zero-based grid row index. tran2's SrNo numbering must line up with the grid
            ' rows for the update to reach the right record; with no match, no record changes.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalAmt = " & tmpItemNotationalAmt & " , NotionalPer = " & tmpItemNotationalPer & ", NotionalCalculateOn = " & MasterStuctures.udtConfigNotationalDetails.NotionalCalOn & " where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
        ' Exclusive-tax path. It is taken when lbl_Short21 on KpBackScreen1 is visible,
        ' STypes.TaxType is 2 and tax is not included in the price. The inclusive path in the Else
        ' has its own separate conditions, so a row can match neither. In that case no tax dialog
        ' opens at all.
        If KpBackScreen1.lbl_Short21.Visible = True And STypes.TaxType = 2 And STypes.TaxInclu = False Then
            Dim udtItem As NewMasterService.udtMasterItem
            ' The item's code is resolved from the row's item name through MasterName2Code and its
            ' master record is loaded with the voucher date. That record supplies the HSN code and
            ' the tax category whose cess switches are passed to the dialog further down.
            udtItem = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            frmItemInc.ItmHSNCode = udtItem.HSNCodeGST
            '---- Get TaxCategory Info for EnableCess.
            TaxCat = C_MConfig.LoadTaxCategory(udtItem.TaxCategory, vchData.VchDate)
            ' Region 1 sets Local_Central to False, and any other region sets it to True. The same
            ' Region 1 split decides below whether IGST alone or CGST together with SGST is
            ' carried in ItmV.
            If STypes.Region = 1 Then
                frmItemWise.Local_Central = False
            Else
                frmItemWise.Local_Central = True
            End If
            ' CompInfo.ItemWiseFinalAmt is a shared flag. It is reset to False before the dialog
            ' opens, so a value set while an earlier row was processed does not carry over into
            ' this one.
            CompInfo.ItemWiseFinalAmt = False
            ' ItmV is the shared structure through which the tax dialog receives the row's figures
            ' and returns its results. Everything the dialog needs is loaded into it here,
            ' starting with TaxCalOn taken from the row's ListPriceMU cell.
            ItmV.TaxCalOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            ' Region 1 carries IGST only and zeroes CGST and SGST; any other region carries CGST
            ' and SGST and zeroes IGST. ItmV outlives this call. Zeroing the unused side keeps an
            ' earlier row's figures out of what the dialog sees and out of what is written back.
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

            ' The tax total, net amount and HSN code are preloaded from the row. In this exclusive
            ' path TaxAmt comes from the TaxAmt cell, whereas the inclusive path below loads both
            ' TaxAmt and NetAmt from the NetAmt cell.
            ItmV.TaxAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
            ItmV.NetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
            ItmV.HSNCode = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
            ' Cess and additional-cess percentages and amounts are read from the IGST-named cess
            ' columns in both regions. Both region cases therefore hand the same cess cells to the
            ' dialog.
            ItmV.CessPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTPer).Value
            ItmV.ACessPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTPer).Value
            ItmV.CessAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTAmt).Value
            ItmV.ACessAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTAmt).Value
            ' With tax rates hidden no dialog opens. The write-back below then uses ItmV exactly
            ' as preloaded, so the rate and amount cells of the unused region become zero, and the
            ' other cells get the values just read.
            If Not STypes.HideTaxRate Then
                ' EnterKey_NotValid is set to True only on the path that opens this dialog. It is
                ' a shared flag, and nothing in this method sets it back.
                CompInfo.EnterKey_NotValid = True
                ' This test treats Region 0 as CGST plus SGST and any other value as IGST, whereas
                ' the preload above treated Region 1 as IGST. For regions 0 and 1 the two tests
                ' agree.
                If STypes.Region = 0 Then
                    frmItemWise.ItmIGSTRate = 0
                    frmItemWise.ItmCGSTRate = ItmV.CGSTPer
                    frmItemWise.ItmSGSTRate = ItmV.SGSTPer
                Else
                    frmItemWise.ItmIGSTRate = ItmV.IGSTPer
                    frmItemWise.ItmCGSTRate = 0
                    frmItemWise.ItmSGSTRate = 0
                End If
                ' The dialog's taxable amount, tax type and HSN code are taken from the row's
                ' cells, not from ItmV. They therefore reflect the cells as they stand after the
                ' notional step.
                frmItemWise.ItmTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value
                frmItemWise.ItmTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value
                frmItemWise.ItmTxtType = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value
                frmItemWise.HeadingGSTRate = "GST Rate : " & KPCurrencyFormat(ItmV.IGSTPer, 2) & " %"
                frmItemWise.ItmHSNCode = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                ' The cess and additional-cess inputs in the dialog are switched by the tax
                ' category loaded above for the voucher date, not by anything stored on the row.
                frmItemWise.Cess_Enable = TaxCat.EnableCess
                frmItemWise.ACess_Enable = TaxCat.EnableACess
                ' The dialog is modal. The lines after it run only once it closes, and they read
                ' the results it left in ItmV.
                frmItemWise.ShowDialog(Me)
                frmItemWise.Dispose()
            End If

            ' ItmV is written back into the row. Every GST rate and amount cell is overwritten, so
            ' the dialog's results, or the preloaded values when no dialog opened, become the
            ' row's tax figures.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value
            ' NetAmt is written from ItmV.NetAmt and formatted again to the currency decimal
            ' places. A net amount changed in the dialog is thus stored in the same format as at
            ' the top of the method.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(ItmV.NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode
            ' TaxTypeName is not loaded into ItmV in this path. The tax-type cell takes whatever
            ' value ItmV.TaxTypeName holds at this point.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value = ItmV.TaxTypeName
        Else
            ' Inclusive-tax path. It needs TaxType 2, tax included in the price, CalMRP off and
            ' TypeTrans 1. A row failing any one of these skips the tax dialog entirely and goes
            ' on to the unit-price and salesman steps.
            If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
                Dim udtItem As NewMasterService.udtMasterItem
                ' This is the same item lookup as in the exclusive path. Here the code is resolved
                ' from the current row's name, while the second argument reads the name at
                ' GridRowIndex. Under this method's precondition both refer to the same row.
                udtItem = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6, 0), KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                frmItemInc.ItmHSNCode = udtItem.HSNCodeGST
                '---- Get TaxCategory Info for EnableCess.
                TaxCat = C_MConfig.LoadTaxCategory(udtItem.TaxCategory, vchData.VchDate)
                ' Local_Central is set on frmItemInc, the form this path shows, using the same
                ' Region 1 split as the exclusive path.
                If STypes.Region = 1 Then
                    frmItemInc.Local_Central = False
                Else
                    frmItemInc.Local_Central = True
                End If
                ' The shared flag is reset before this path's dialog as well, so the dialog starts
                ' from False.
                CompInfo.ItemWiseFinalAmt = False
                ItmV.TaxCalOn = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                ' All three GST rates and amounts are loaded regardless of region. The region
                ' block below zeroes only the percentages of the unused side. The amounts for both
                ' sides keep the row's values until the dialog returns.
                ItmV.IGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value
                ItmV.CGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value
                ItmV.SGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value

                ItmV.IGSTAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value
                ItmV.CGSTAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value
                ItmV.SGSTAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value

                ' In the inclusive path TaxAmt and NetAmt both start as the row's NetAmt, because
                ' the price already contains the tax. The split into taxable value and GST happens
                ' after the dialog.
                ItmV.TaxAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                ItmV.NetAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                ItmV.HSNCode = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                ItmV.CessPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTPer).Value
                ItmV.ACessPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTPer).Value
                ItmV.CessAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTAmt).Value
                ItmV.ACessAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTAmt).Value
                ' The dialog's rates are copied from ItmV before ItmV's unused side is zeroed. The
                ' dialog therefore sees the row's rates for the region in use and zero for the
                ' other.
                If STypes.Region = 1 Then
                    frmItemInc.ItmIGSTRate = ItmV.IGSTPer
                    ItmV.IGSTPer = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value
                    ItmV.CGSTPer = 0
                    ItmV.SGSTPer = 0
                    frmItemInc.ItmCGSTRate = 0
                    frmItemInc.ItmSGSTRate = 0
                    ' tmpIGST, tmpCGST and tmpSGST are shared fields. Each branch sets only its
                    ' own, so the others keep whatever values they held before this call.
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
                ' tmpICSAmt is 100 plus the three shared rates. For example, CGST 9 and SGST 9
                ' with tmpIGST at 0 give 118.
                tmpICSAmt = tmpIGST + tmpCGST + tmpSGST + 100
                frmItemInc.Itmtype = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value
                ' The taxable amount handed to the dialog is the tax-inclusive NetAmt, unlike the
                ' exclusive path, which hands over AmtBeforTax.
                frmItemInc.ItmTaxableAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                frmItemInc.ItmHSNCode = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                frmItemInc.Cess_Enable = TaxCat.EnableCess
                frmItemInc.ACess_Enable = TaxCat.EnableACess
                ' The dialog is modal. The write-back below reads ItmV as the dialog left it.
                frmItemInc.ShowDialog(Me)
                frmItemInc.Dispose()

                ' AmtBeforTax is set to the gross NetAmt. TaxAmt, a few lines down, then gets the
                ' amount without GST.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt
                ' TaxAmt becomes NetAmt minus the IGST, CGST and SGST amounts from ItmV, formatted
                ' to 2 decimals rather than the configured currency places. Example: NetAmt 1180
                ' with CGST 90, SGST 90 and IGST 0 gives 1000.00. Cess amounts are not subtracted.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value - (ItmV.IGSTAmt + ItmV.CGSTAmt + ItmV.SGSTAmt)), 2)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value = ItmV.TaxTypeName
                ' Unlike the exclusive path, this path also writes the cess and additional-cess
                ' percentages and amounts back from ItmV.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTPer).Value = ItmV.CessPer
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTPer).Value = ItmV.ACessPer
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTAmt).Value = ItmV.CessAmt
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTAmt).Value = ItmV.ACessAmt

            End If

        End If
        ' Without tax (TaxType 0 and not inclusive), the net unit prices are derived from NetAmt.
        ' This block is separate from the tax branches above and runs after them, using the NetAmt
        ' formatted at the start of the method.
        If STypes.TaxType = 0 And STypes.TaxInclu = False Then
            ' PerUnitSelection holds the unit the price is quoted in. It is compared with the
            ' row's main, alternate and sub unit names in that order, and the first match decides
            ' which quantity divides NetAmt. If none matches, no price cell changes, but the two
            ' amount cells below are still set.
            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                ' Example: NetAmt 250 over MainQty 10 gives 25. The result is formatted to the
                ' configured item-price decimals and written to both NetPriceMU and
                ' NetPriceAllUnit.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                ' Alternate unit: NetAmt 250 over AltQty 2 gives 125, written to NetPriceAU and
                ' NetPriceAllUnit. The main-unit price cell is left as it was.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                ' Sub unit: the same division by SubQty fills NetPriceSU and NetPriceAllUnit.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' With no tax, the amount before tax and the TaxAmt cell both equal NetAmt. The
            ' salesman dialog, which is passed the TaxAmt cell as its taxable amount, then
            ' receives the net figure.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value

        End If
        ' Sale-side salesman step. It requires the salesman feature and its sale switch, one of
        ' the listed InventryVchtype values, and a mode, read from txtMode's list box, other than
        ' the four excluded ones. The purchase-side ElseIf is tried only when this test fails.
        If GlobalConstant.ConfAcctVij.SalesManBroker = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSale = True And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3) And txtMode.ListBox1.Text <> "NRGP - Non Returnable Goods" And txtMode.ListBox1.Text <> "RGP - Returnable Goods" And txtMode.ListBox1.Text <> "Against RGP Out" And txtMode.ListBox1.Text <> "Issue against Material Receipt" Then
            Dim PartyCode As Long
            ' The party name in the party box is resolved to its code, which is passed to
            ' whichever salesman dialog opens.
            PartyCode = MasterName2Code(txtParty.TextBox1.Text, 2)
            ' The dialog path runs for the first grid row, or for any row when SMItemContinue is
            ' off. Otherwise the Else copies each empty salesman cell from the row above. Row 0
            ' always takes the dialog path, so the copy never reads row -1.
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMItemContinue = False Or KpGridConsumed.Grid.CurrentCell.RowIndex = 0 Then
                ' One salesman configured: the dialog opens only when that salesman's commission
                ' is not applied at voucher level. The NumberOfSaleman tests are equalities, so at
                ' most one of the three blocks runs per call.
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Then
                    CompInfo.YesNoClick = 0
                    frmVchItemSalesMan.tmpPartyCode = PartyCode
                    ' Quantities here come from the shared tmpItmMainQty, tmpItmAltQty and
                    ' tmpItmSubQty fields, not from the row's cells as in the three-salesman
                    ' block.
                    frmVchItemSalesMan.tmpVchMainQty = tmpItmMainQty
                    frmVchItemSalesMan.tmpVchAltQty = tmpItmAltQty
                    frmVchItemSalesMan.tmpVchSubQty = tmpItmSubQty
                    frmVchItemSalesMan.tmpVchNetAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    ' The taxable amount passed is the TaxAmt cell, which the tax and unit-price
                    ' steps above may just have rewritten.
                    frmVchItemSalesMan.tmpVchTaxableAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
                    ' Empty cells are seeded from the voucher-level defaults in
                    ' udtVchSalemanDetail, and cells already holding a value keep it. Under VB's
                    ' late-bound = Nothing test, a cell holding Nothing, an empty string, zero or
                    ' False counts as empty. The name is seeded by testing the applied flag. Since
                    ' that flag is seeded only afterwards, both get the defaults on a fresh row.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1
                    End If

                    ' Slots two and three are seeded too, even with only one salesman configured.
                    ' The row therefore always carries all three sets of salesman cells.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3
                    End If
                    ' The row's cells are copied into udtVchItemSalemanDetail, the shared
                    ' structure the dialog reads and fills. Val converts each cell, so empty or
                    ' non-numeric text becomes 0.
                    udtVchItemSalemanDetail.SalesmanName1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                    udtVchItemSalemanDetail.Mode1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                    udtVchItemSalemanDetail.Commission1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                    udtVchItemSalemanDetail.CommissionAmt1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                    ' A SpecifySalesman flag becomes True only when its applied cell converts to a
                    ' non-zero number.
                    udtVchItemSalemanDetail.SpecifySalesman1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                    udtVchItemSalemanDetail.Mode2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                    udtVchItemSalemanDetail.Commission2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                    udtVchItemSalemanDetail.CommissionAmt2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                    udtVchItemSalemanDetail.SpecifySalesman2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                    udtVchItemSalemanDetail.Mode3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                    udtVchItemSalemanDetail.Commission3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                    udtVchItemSalemanDetail.CommissionAmt3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                    udtVchItemSalemanDetail.SpecifySalesman3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0

                    ' The title names the row's item. After the modal dialog closes, the shared
                    ' structure holds the edited details, which are written back to the row after
                    ' the last block.
                    frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                    frmVchItemSalesMan.ShowDialog(Me)
                    frmVchItemSalesMan.Dispose()
                End If


                ' Two salesmen: the dialog opens if either salesman's commission is not applied at
                ' voucher level. The seeding, reading and dialog steps repeat those of the
                ' one-salesman block.
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 <> "Voucher Level") Then
                    CompInfo.YesNoClick = 0
                    frmVchItemSalesMan.tmpPartyCode = PartyCode
                    frmVchItemSalesMan.tmpVchMainQty = tmpItmMainQty
                    frmVchItemSalesMan.tmpVchAltQty = tmpItmAltQty
                    frmVchItemSalesMan.tmpVchSubQty = tmpItmSubQty
                    frmVchItemSalesMan.tmpVchNetAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    frmVchItemSalesMan.tmpVchTaxableAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3
                    End If
                    udtVchItemSalemanDetail.SalesmanName1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                    udtVchItemSalemanDetail.Mode1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                    udtVchItemSalemanDetail.Commission1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                    udtVchItemSalemanDetail.CommissionAmt1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                    udtVchItemSalemanDetail.SpecifySalesman1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                    udtVchItemSalemanDetail.Mode2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                    udtVchItemSalemanDetail.Commission2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                    udtVchItemSalemanDetail.CommissionAmt2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                    udtVchItemSalemanDetail.SpecifySalesman2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                    udtVchItemSalemanDetail.Mode3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                    udtVchItemSalemanDetail.Commission3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                    udtVchItemSalemanDetail.CommissionAmt3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                    udtVchItemSalemanDetail.SpecifySalesman3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0

                    frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                    frmVchItemSalesMan.ShowDialog(Me)
                    frmVchItemSalesMan.Dispose()
                End If


                ' Three salesmen: the dialog opens if any of the three is not at voucher level.
                ' Unlike the first two blocks, the quantities come from the row's MainQty, AltQty
                ' and SubQty cells.
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3 <> "Voucher Level") Then
                    CompInfo.YesNoClick = 0
                    frmVchItemSalesMan.tmpPartyCode = PartyCode
                    frmVchItemSalesMan.tmpVchMainQty = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmVchItemSalesMan.tmpVchAltQty = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmVchItemSalesMan.tmpVchSubQty = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmVchItemSalesMan.tmpVchNetAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    frmVchItemSalesMan.tmpVchTaxableAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3
                    End If
                    udtVchItemSalemanDetail.SalesmanName1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                    udtVchItemSalemanDetail.Mode1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                    udtVchItemSalemanDetail.Commission1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                    udtVchItemSalemanDetail.CommissionAmt1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                    udtVchItemSalemanDetail.SpecifySalesman1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                    udtVchItemSalemanDetail.Mode2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                    udtVchItemSalemanDetail.Commission2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                    udtVchItemSalemanDetail.CommissionAmt2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                    udtVchItemSalemanDetail.SpecifySalesman2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                    udtVchItemSalemanDetail.Mode3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                    udtVchItemSalemanDetail.Commission3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                    udtVchItemSalemanDetail.CommissionAmt3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                    udtVchItemSalemanDetail.SpecifySalesman3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0
                    ' Only this block passes the dialog the per-row SaleManCommision1 to 3 values
                    ' from vchData.GridInfoConsumed. That list needs an entry at the current row
                    ' index.
                    frmVchItemSalesMan.tmpDateWiseComm1 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision1
                    frmVchItemSalesMan.tmpDateWiseComm2 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision2
                    frmVchItemSalesMan.tmpDateWiseComm3 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision3
                    frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                    frmVchItemSalesMan.ShowDialog(Me)
                    frmVchItemSalesMan.Dispose()
                End If
                ' The write-back runs whether or not a dialog opened. When none did, for instance
                ' with a single salesman at voucher level, the row receives
                ' udtVchItemSalemanDetail as it was last filled.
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
                ' Continuation path (SMItemContinue on, not the first row): each empty salesman
                ' cell takes the value in the row directly above, so settings carry down the grid.
                ' Cells already holding a value are kept.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman1).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode1).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer1).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied1).Value
                End If
                ' The commission amount uses the mode and rate in udtVchItemSalemanDetail, not the
                ' cells just copied. Mode 0 is a percentage of NetAmt: rate 2.5 on NetAmt 1000
                ' gives 25.00. Mode 1 stores the rate itself as a fixed amount. A mode outside 0
                ' to 4 leaves the amount cell unchanged.
                If udtVchItemSalemanDetail.Mode1 = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat(((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100), 2)
                ElseIf udtVchItemSalemanDetail.Mode1 = 1 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = udtVchItemSalemanDetail.Commission1
                ElseIf udtVchItemSalemanDetail.Mode1 = 2 Then
                    ' Modes 2, 3 and 4 multiply the rate by a quantity: GrdTag_Qty, AltQty or
                    ' SubQty respectively. For example, rate 1.5 on 40 units gives 60.00,
                    ' formatted to 2 decimals.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                ElseIf udtVchItemSalemanDetail.Mode1 = 3 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                ElseIf udtVchItemSalemanDetail.Mode1 = 4 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                End If

                ' Slot two repeats the copy-down and amount rules, using Mode2 and Commission2
                ' from the shared structure.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman2).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode2).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer2).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied2).Value
                End If
                If udtVchItemSalemanDetail.Mode2 = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat(((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100), 2)
                ElseIf udtVchItemSalemanDetail.Mode2 = 1 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = udtVchItemSalemanDetail.Commission2
                ElseIf udtVchItemSalemanDetail.Mode2 = 2 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                ElseIf udtVchItemSalemanDetail.Mode2 = 3 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                ElseIf udtVchItemSalemanDetail.Mode2 = 4 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                End If

                ' Slot three repeats them with Mode3 and Commission3.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman3).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode3).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer3).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied3).Value
                End If
                If udtVchItemSalemanDetail.Mode3 = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat(((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100), 2)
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

        ElseIf GlobalConstant.ConfAcctVij.SalesManBroker = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPurchase = True And (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10) And txtMode.TextBox1.Text <> "Against RGP Out" And txtMode.TextBox1.Text <> "RGP - Returnable Goods" And txtMode.TextBox1.Text <> "NRGP - Non Returnable Goods" Then
            ' Purchase-side salesman step. It mirrors the sale side, but uses the purchase switch
            ' and its own InventryVchtype list, and it excludes three modes read from txtMode's
            ' text box rather than its list box.
            Dim PartyCode As Long
            PartyCode = MasterName2Code(txtParty.TextBox1.Text, 2)
            ' The same split as the sale side: the dialog for row 0 or when SMItemContinue is off,
            ' and copy-down from the previous row otherwise.
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMItemContinue = False Or KpGridConsumed.Grid.CurrentCell.RowIndex = 0 Then
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Then
                    CompInfo.YesNoClick = 0
                    frmVchItemSalesMan.tmpPartyCode = PartyCode
                    ' All three purchase blocks take the quantities from the row's cells rather
                    ' than from the shared tmpItm fields.
                    frmVchItemSalesMan.tmpVchMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmVchItemSalesMan.tmpVchAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmVchItemSalesMan.tmpVchSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmVchItemSalesMan.tmpVchNetAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    ' In this block the taxable amount passed is the NetAmt cell.
                    frmVchItemSalesMan.tmpVchTaxableAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3
                    End If
                    ' Cells are read into udtVchItemSalemanDetail with Val before the dialog
                    ' opens, as on the sale side.
                    udtVchItemSalemanDetail.SalesmanName1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                    udtVchItemSalemanDetail.Mode1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                    udtVchItemSalemanDetail.Commission1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                    udtVchItemSalemanDetail.CommissionAmt1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                    udtVchItemSalemanDetail.SpecifySalesman1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                    udtVchItemSalemanDetail.Mode2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                    udtVchItemSalemanDetail.Commission2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                    udtVchItemSalemanDetail.CommissionAmt2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                    udtVchItemSalemanDetail.SpecifySalesman2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                    udtVchItemSalemanDetail.Mode3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                    udtVchItemSalemanDetail.Commission3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                    udtVchItemSalemanDetail.CommissionAmt3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                    udtVchItemSalemanDetail.SpecifySalesman3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0

                    frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                    frmVchItemSalesMan.ShowDialog(Me)
                    frmVchItemSalesMan.Dispose()
                End If


                ' Two salesmen on the purchase side. This block passes the TaxAmt cell as the
                ' taxable amount.
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 <> "Voucher Level") Then
                    CompInfo.YesNoClick = 0
                    frmVchItemSalesMan.tmpPartyCode = PartyCode
                    frmVchItemSalesMan.tmpVchMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmVchItemSalesMan.tmpVchAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmVchItemSalesMan.tmpVchSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmVchItemSalesMan.tmpVchNetAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    frmVchItemSalesMan.tmpVchTaxableAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3
                    End If
                    udtVchItemSalemanDetail.SalesmanName1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                    udtVchItemSalemanDetail.Mode1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                    udtVchItemSalemanDetail.Commission1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                    udtVchItemSalemanDetail.CommissionAmt1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                    udtVchItemSalemanDetail.SpecifySalesman1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                    udtVchItemSalemanDetail.Mode2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                    udtVchItemSalemanDetail.Commission2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                    udtVchItemSalemanDetail.CommissionAmt2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                    udtVchItemSalemanDetail.SpecifySalesman2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                    udtVchItemSalemanDetail.Mode3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                    udtVchItemSalemanDetail.Commission3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                    udtVchItemSalemanDetail.CommissionAmt3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                    udtVchItemSalemanDetail.SpecifySalesman3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0

                    frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                    frmVchItemSalesMan.ShowDialog(Me)
                    frmVchItemSalesMan.Dispose()
                End If


                ' Three salesmen on the purchase side. The taxable amount is the NetAmt cell
                ' again.
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 <> "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3 <> "Voucher Level") Then
                    CompInfo.YesNoClick = 0
                    frmVchItemSalesMan.tmpPartyCode = PartyCode
                    frmVchItemSalesMan.tmpVchMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmVchItemSalesMan.tmpVchAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmVchItemSalesMan.tmpVchSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmVchItemSalesMan.tmpVchNetAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    frmVchItemSalesMan.tmpVchTaxableAmt = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = udtVchSalemanDetail.SalesmanName1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = udtVchSalemanDetail.Mode1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = udtVchSalemanDetail.Commission1
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = udtVchSalemanDetail.SpecifySalesman1
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = udtVchSalemanDetail.SalesmanName2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = udtVchSalemanDetail.Mode2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = udtVchSalemanDetail.Commission2
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = udtVchSalemanDetail.SpecifySalesman2
                    End If

                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = udtVchSalemanDetail.SalesmanName3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = udtVchSalemanDetail.Mode3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = udtVchSalemanDetail.Commission3
                    End If
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = udtVchSalemanDetail.SpecifySalesman3
                    End If
                    udtVchItemSalemanDetail.SalesmanName1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value)
                    udtVchItemSalemanDetail.Mode1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value)
                    udtVchItemSalemanDetail.Commission1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value)
                    udtVchItemSalemanDetail.CommissionAmt1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value)
                    udtVchItemSalemanDetail.SpecifySalesman1 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value)
                    udtVchItemSalemanDetail.Mode2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value)
                    udtVchItemSalemanDetail.Commission2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value)
                    udtVchItemSalemanDetail.CommissionAmt2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value)
                    udtVchItemSalemanDetail.SpecifySalesman2 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value) <> 0

                    udtVchItemSalemanDetail.SalesmanName3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value)
                    udtVchItemSalemanDetail.Mode3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value)
                    udtVchItemSalemanDetail.Commission3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value)
                    udtVchItemSalemanDetail.CommissionAmt3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value)
                    udtVchItemSalemanDetail.SpecifySalesman3 = Val(Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value) <> 0
                    ' As on the sale side, only the three-salesman block passes SaleManCommision1
                    ' to 3 from vchData.GridInfoConsumed.
                    frmVchItemSalesMan.tmpDateWiseComm1 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision1
                    frmVchItemSalesMan.tmpDateWiseComm2 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision2
                    frmVchItemSalesMan.tmpDateWiseComm3 = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).SaleManCommision3
                    frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ")"
                    frmVchItemSalesMan.ShowDialog(Me)
                    frmVchItemSalesMan.Dispose()
                End If
                ' The shared salesman structure is written back to the row, again whether or not a
                ' dialog opened.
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
                ' The copy-down from the row above works the same way as on the sale side.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman1).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode1).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer1).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied1).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied1).Value
                End If
                ' The same mode table applies: 0 is a percentage of NetAmt, 1 is fixed, and 2 to 4
                ' are per Qty, AltQty or SubQty. For example, mode 0 with rate 5 on NetAmt 400
                ' gives 20.00.
                If udtVchItemSalemanDetail.Mode1 = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat(((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100), 2)
                ElseIf udtVchItemSalemanDetail.Mode1 = 1 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = udtVchItemSalemanDetail.Commission1
                ElseIf udtVchItemSalemanDetail.Mode1 = 2 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                ElseIf udtVchItemSalemanDetail.Mode1 = 3 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                ElseIf udtVchItemSalemanDetail.Mode1 = 4 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt1).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission1 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                End If

                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman2).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode2).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer2).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied2).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied2).Value
                End If
                If udtVchItemSalemanDetail.Mode2 = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat(((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100), 2)
                ElseIf udtVchItemSalemanDetail.Mode2 = 1 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = udtVchItemSalemanDetail.Commission2
                ElseIf udtVchItemSalemanDetail.Mode2 = 2 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                ElseIf udtVchItemSalemanDetail.Mode2 = 3 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
                ElseIf udtVchItemSalemanDetail.Mode2 = 4 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt2).Value = KPCurrencyFormat((udtVchItemSalemanDetail.Commission2 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                End If

                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Saleman3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_Saleman3).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanMode3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanMode3).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanPer3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanPer3).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = Nothing Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanApplied3).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalemanApplied3).Value
                End If
                If udtVchItemSalemanDetail.Mode3 = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SalemanAmt3).Value = KPCurrencyFormat(((udtVchItemSalemanDetail.Commission3 * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / 100), 2)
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
        ' This final step is reached only when nothing above raised an error. The row's settings
        ' are refreshed for the current row and column after every cell holds its final value.
        UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
        ' The method leaves here so that a normal run does not fall into the error handler.
        Exit Sub
ErrLine:
        ' The handler shows the error's description and ends the method. Cells already changed
        ' stay changed, and the row settings are not refreshed.
        MsgBox(Err.Description)
    End Sub

#End Region


End Class
