' Recomputes one consumed-item row of the voucher after its net price has been set in code. The
' price is formatted into the grid cell and into vchData, tax rates are chosen by comparing that
' price with the item's tax category, and a series of UPDATE statements rewrites the matching
' tran2 row's prices, quantities, tax amounts, net amount and multi-currency copies. The row is
' found in tran2 by SrNo = grid row index + 1000 and by the form's FormID, so the grid row,
' vchData.GridInfoConsumed and the stored row must share the same index. The UPDATEs build on each
' other in a fixed order: list and net prices first, then the pre-tax amount and unit conversions,
' then tax amounts, then NetAmt, and currency conversion last. After that, helper routines reload
' the consumed grid and refresh GST and form totals.
Imports System.Data.OleDb
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.NewMasterService
Imports CybeVia.GlobalConstant
Imports CybeVia.MasterStuctures

Partial Public Class frmInventryVch
    Inherits Form

#Region "Update_NetPriceAllUnit_Consumed"

    ''' <summary>
    ''' All three parameters are passed ByRef but none is assigned here. The whole body runs only
    ''' when UpdateEditable is False; when it is True the method returns without touching the grid
    ''' or tran2. GridRowIndex and GridColIndex pick the grid cell that receives tmpNumberValue.
    ''' GridRowIndex also indexes vchData.GridInfoConsumed and builds the SrNo key, so it must be a
    ''' valid row in both.
    ''' </summary>
    Private Sub Update_NetPriceAllUnit_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer,
                                                ByRef UpdateEditable As Boolean,
                                                ByRef tmpNumberValue As Double)

        'We Are also Update Without Current Cell Also

        If (UpdateEditable = False) Then
            ' The target cell is made the grid's current cell, so the later
            ' CDbl(CurrentCell.Value) tests in the tax branches read this newly written price.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GridColIndex)
            ' The price is rounded and formatted to ConfInventoryVij.QtyDecimal places before it
            ' is stored. Everything downstream therefore sees the formatted value, not the raw
            ' tmpNumberValue.
            KpGridConsumed.Grid.CurrentCell.Value = KPQuantityFormat(tmpNumberValue, ConfInventoryVij.QtyDecimal)
            ' The formatted cell value, not tmpNumberValue, becomes NetPriceAllUnit. Every UPDATE
            ' below concatenates this value into its SQL text.
            vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit = KpGridConsumed.Grid.CurrentCell.Value


            Dim tmpItemCode As Long

            ' The item code comes from vchData.GridInfoConsumed at index tmpR1, and the item name
            ' passed below comes from grid row tmpR1. Both are form-level indexes, separate from
            ' GridRowIndex.
            tmpItemCode = vchData.GridInfoConsumed(tmpR1).ItemCode

            ' Only the TaxCategory member of the returned item record is used here. The remaining
            ' literal arguments are passed through to LoadItemInfo_Vch unchanged.
            Dim RTaxCategory As GALRAZO.NewMasterService.udtMasterItem =
                    LoadItemInfo_Vch(tmpItemCode, KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value,
                                     True, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)

            ' The tax category is loaded together with the voucher date, vchData.VchDate.
            ' BasisAmt, BasisCondition, TaxChange and the Basis, Tax and _ForVch rate sets below
            ' all come from this record.
            Dim tmpMasterTaxCategory As MasterStuctures.udtMasterTaxCategory = LoadTaxCategory(
                                                                                RTaxCategory.TaxCategory, vchData.VchDate)

            '======Bug-1142(If Sales Purchase and Rate is increase, wrong tax applicable)start

            'Yaha Par Hum yeh Code Add kr Rahe Hain Taki Meko Jo Taxes Present Mein Hain Original Item Section se Wo Add ho Sake

            If (STypes.TaxType <> FormTaxType.No_Tax And
                    tmpMasterTaxCategory.BasisCondition = RateCondition.Min And tmpMasterTaxCategory.BasisAmt <=
                    CDbl(KpGridConsumed.Grid.CurrentCell.Value) And tmpMasterTaxCategory.TaxChange) Then

                ' Branch chosen when BasisCondition is Min and the price is at least BasisAmt. For
                ' example, with BasisAmt 1000 and a price of 1200, the Basis rates become both the
                ' original and the applied rates. A price exactly equal to BasisAmt is caught here
                ' or in the next branch, because the >= branches are tested later. VB's And does
                ' not short-circuit, so CDbl on the cell runs even when TaxType is No_Tax.
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpMasterTaxCategory.BasisIGST
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpMasterTaxCategory.BasisCGST
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpMasterTaxCategory.BasisSGST

                ' The applied percentages (IGSTPer, CGSTPer, SGSTPer) are the ones the tran2
                ' formulas below divide and multiply by. The ItemOrginalTaxCategory_* fields are
                ' stored alongside them.
                vchData.GridInfoConsumed(GridRowIndex).IGSTPer = tmpMasterTaxCategory.BasisIGST
                vchData.GridInfoConsumed(GridRowIndex).CGSTPer = tmpMasterTaxCategory.BasisCGST
                vchData.GridInfoConsumed(GridRowIndex).SGSTPer = tmpMasterTaxCategory.BasisSGST

            ElseIf (STypes.TaxType <> FormTaxType.No_Tax And
                    tmpMasterTaxCategory.BasisCondition = RateCondition.Max And tmpMasterTaxCategory.BasisAmt <=
                    CDbl(KpGridConsumed.Grid.CurrentCell.Value) And tmpMasterTaxCategory.TaxChange) Then

                ' Branch for BasisCondition Max with the price at or above BasisAmt. For example,
                ' with BasisAmt 1000 and a price of 1200, the Tax rates are used for both the
                ' original and the applied sets.
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpMasterTaxCategory.TaxIGST
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpMasterTaxCategory.TaxCGST
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpMasterTaxCategory.TaxSGST

                vchData.GridInfoConsumed(GridRowIndex).IGSTPer = tmpMasterTaxCategory.TaxIGST
                vchData.GridInfoConsumed(GridRowIndex).CGSTPer = tmpMasterTaxCategory.TaxCGST
                vchData.GridInfoConsumed(GridRowIndex).SGSTPer = tmpMasterTaxCategory.TaxSGST


            ElseIf (STypes.TaxType <> FormTaxType.No_Tax And
                    tmpMasterTaxCategory.BasisCondition = RateCondition.Min And tmpMasterTaxCategory.BasisAmt >=
                    CDbl(KpGridConsumed.Grid.CurrentCell.Value) And tmpMasterTaxCategory.TaxChange) Then

                ' Branch for BasisCondition Min with the price at or below BasisAmt, equality
                ' excepted because the first branch already took it. For example, with BasisAmt
                ' 1000 and a price of 800, the Tax rates are used for both sets.
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpMasterTaxCategory.TaxIGST
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpMasterTaxCategory.TaxCGST
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpMasterTaxCategory.TaxSGST

                vchData.GridInfoConsumed(GridRowIndex).IGSTPer = tmpMasterTaxCategory.TaxIGST
                vchData.GridInfoConsumed(GridRowIndex).CGSTPer = tmpMasterTaxCategory.TaxCGST
                vchData.GridInfoConsumed(GridRowIndex).SGSTPer = tmpMasterTaxCategory.TaxSGST


            ElseIf (STypes.TaxType <> FormTaxType.No_Tax And
                    tmpMasterTaxCategory.BasisCondition = RateCondition.Max And tmpMasterTaxCategory.BasisAmt >=
                    CDbl(KpGridConsumed.Grid.CurrentCell.Value) And tmpMasterTaxCategory.TaxChange) Then

                ' Branch for BasisCondition Max with the price below BasisAmt. This is the only
                ' branch whose original and applied rates differ: the original fields take the Tax
                ' rates.
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpMasterTaxCategory.TaxIGST
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpMasterTaxCategory.TaxCGST
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpMasterTaxCategory.TaxSGST


                ' The applied rates here are the Basis rates. With BasisAmt 1000 and a price of
                ' 800, the row is taxed at BasisIGST/CGST/SGST while the Tax rates are kept as the
                ' original.
                vchData.GridInfoConsumed(GridRowIndex).IGSTPer = tmpMasterTaxCategory.BasisIGST
                vchData.GridInfoConsumed(GridRowIndex).CGSTPer = tmpMasterTaxCategory.BasisCGST
                vchData.GridInfoConsumed(GridRowIndex).SGSTPer = tmpMasterTaxCategory.BasisSGST

            ElseIf (STypes.TaxType <> FormTaxType.No_Tax And tmpMasterTaxCategory.TaxChange) Then

                ' This branch is reached when TaxChange is set and tax applies but BasisCondition
                ' matched neither Min nor Max in the tests above. Both the original and applied
                ' rates take the _ForVch values.
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST =
                    tmpMasterTaxCategory.BasisIGST_ForVch

                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST =
                    tmpMasterTaxCategory.BasisCGST_ForVch

                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST =
                    tmpMasterTaxCategory.BasisSGST_ForVch

                ' These applied rates come from the same _ForVch values as the original fields
                ' just set.
                vchData.GridInfoConsumed(GridRowIndex).IGSTPer = tmpMasterTaxCategory.BasisIGST_ForVch
                vchData.GridInfoConsumed(GridRowIndex).CGSTPer = tmpMasterTaxCategory.BasisCGST_ForVch
                vchData.GridInfoConsumed(GridRowIndex).SGSTPer = tmpMasterTaxCategory.BasisSGST_ForVch

            Else
                ' This covers No_Tax forms and categories with TaxChange False. Both rate sets
                ' again take the _ForVch values, so the fields are never left at their previous
                ' contents.
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpMasterTaxCategory.BasisIGST_ForVch
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpMasterTaxCategory.BasisCGST_ForVch
                vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpMasterTaxCategory.BasisSGST_ForVch


                ' Even on a No_Tax form, these percentages are written to tran2 by the UPDATE
                ' below.
                vchData.GridInfoConsumed(GridRowIndex).IGSTPer = tmpMasterTaxCategory.BasisIGST_ForVch
                vchData.GridInfoConsumed(GridRowIndex).CGSTPer = tmpMasterTaxCategory.BasisCGST_ForVch
                vchData.GridInfoConsumed(GridRowIndex).SGSTPer = tmpMasterTaxCategory.BasisSGST_ForVch
            End If
            '======Bug-1142(If Sales Purchase and Rate is increase, wrong tax applicable)

            GrdAutuCalculateQty_Consumed(GridRowIndex)

            ' The grid's quantity and free-quantity cells are copied back into vchData after
            ' GrdAutuCalculateQty_Consumed has run for the row. This way the UPDATE stores the
            ' quantities the grid now shows.
            vchData.GridInfoConsumed(GridRowIndex).MainQty = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(
                    GrdTag_MainQty).Value
            vchData.GridInfoConsumed(GridRowIndex).FreeMU = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).
                                                                Value
            vchData.GridInfoConsumed(GridRowIndex).AltQty = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).
                                                                Value
            vchData.GridInfoConsumed(GridRowIndex).FreeAU = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).
                                                                Value
            vchData.GridInfoConsumed(GridRowIndex).SubQty = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).
                                                                Value
            vchData.GridInfoConsumed(GridRowIndex).FreeSU = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).
                                                                Value

            ' The per-unit selection decides which list price column is seeded with the net price,
            ' and only when that column is still zero. Val returns 0 for blank or non-numeric
            ' text, so an empty ListPriceMU cell also counts as unset. The tests run main unit
            ' first, then alt, then sub.
            If (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value And Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value) = 0) Then
                ' The SQL is built by string concatenation. Numbers go in through their default
                ' string conversion and FormID sits inside single quotes. ListPriceAllUnit is
                ' always overwritten with the net price, whatever the state of the per-unit list
                ' price. Example: grid row 2 targets SrNo 1002.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfoConsumed(
                                                                             GridRowIndex).NetPriceAllUnit & _
                                 ",ListPriceMU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 " , ItemOrginalTaxCategory_IGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST & _
                                 " , ItemOrginalTaxCategory_CGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST & _
                                 " , ItemOrginalTaxCategory_SGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST & _
                                 " , IGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).IGSTPer & _
                                 " , CGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).CGSTPer & _
                                 " , SGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).SGSTPer & _
                                 ", MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & _
                                 " , FreeMU = " & vchData.GridInfoConsumed(GridRowIndex).FreeMU & _
                                 ", altQty = " & vchData.GridInfoConsumed(GridRowIndex).AltQty & _
                                 " , FreeAU = " & vchData.GridInfoConsumed(GridRowIndex).FreeAU & _
                                 ", subQty = " & vchData.GridInfoConsumed(GridRowIndex).SubQty & _
                                 " , FreesU = " & vchData.GridInfoConsumed(GridRowIndex).FreeSU & _
                                 " ,ListPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 " , CurrencyCode = " & tmpCurrencyCode & _
                                 " , CurrencyRate = " & tmpCurrencyConRate & _
                                 "  where SrNo = " & GridRowIndex + 1000 & _
                                 "  and FormID = '" & FormID & "'"

            ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAU).Value) = 0) Then
                ' Same statement as the main-unit case, but it seeds ListPriceAU. It applies when
                ' the selected per-unit is the alternate unit and the alternate list price is
                ' zero.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfoConsumed(
                                                                             GridRowIndex).NetPriceAllUnit & _
                                 ",ListPriceAU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 " , ItemOrginalTaxCategory_IGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST & _
                                 " , ItemOrginalTaxCategory_CGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST & _
                                 " , ItemOrginalTaxCategory_SGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST & _
                                 " , IGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).IGSTPer & _
                                 " , CGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).CGSTPer & _
                                 " , SGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).SGSTPer & _
                                 ", MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & _
                                 " , FreeMU = " & vchData.GridInfoConsumed(GridRowIndex).FreeMU & _
                                 ", altQty = " & vchData.GridInfoConsumed(GridRowIndex).AltQty & _
                                 " , FreeAU = " & vchData.GridInfoConsumed(GridRowIndex).FreeAU & _
                                 ", subQty = " & vchData.GridInfoConsumed(GridRowIndex).SubQty & _
                                 " , FreesU = " & vchData.GridInfoConsumed(GridRowIndex).FreeSU & _
                                 "  ,ListPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 " , CurrencyCode = " & tmpCurrencyCode & _
                                 " , CurrencyRate = " & tmpCurrencyConRate & _
                                 "      where SrNo = " & GridRowIndex + 1000 & _
                                 "  and FormID = '" & FormID & "'"
            ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value And Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceSU).Value) = 0) Then
                ' Same statement, seeding ListPriceSU. It applies when the selected per-unit is
                ' the sub unit and the sub list price is zero.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfoConsumed(
                                                                             GridRowIndex).NetPriceAllUnit & _
                                 ",ListPriceSU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 " , ItemOrginalTaxCategory_IGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST & _
                                 " , ItemOrginalTaxCategory_CGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST & _
                                 " , ItemOrginalTaxCategory_SGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST & _
                                 " , IGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).IGSTPer & _
                                 " , CGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).CGSTPer & _
                                 " , SGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).SGSTPer & _
                                 ", MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & _
                                 " , FreeMU = " & vchData.GridInfoConsumed(GridRowIndex).FreeMU & _
                                 ", altQty = " & vchData.GridInfoConsumed(GridRowIndex).AltQty & _
                                 " , FreeAU = " & vchData.GridInfoConsumed(GridRowIndex).FreeAU & _
                                 ", subQty = " & vchData.GridInfoConsumed(GridRowIndex).SubQty & _
                                 " , FreesU = " & vchData.GridInfoConsumed(GridRowIndex).FreeSU & _
                                 "  ,ListPriceAllUnit  = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 " , CurrencyCode = " & tmpCurrencyCode & _
                                 " , CurrencyRate = " & tmpCurrencyConRate & _
                                 "     where SrNo = " & GridRowIndex + 1000 & _
                                 "  and FormID = '" & FormID & "'"
            Else
                ' Fallback when the matching list price is already non-zero or the selection
                ' matches no unit. All three list price columns, MU, AU and SU, are overwritten
                ' with the net price.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfoConsumed(
                                                                             GridRowIndex).NetPriceAllUnit & _
                                 ",ListPriceMU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 ",ListPriceAU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 ",ListPriceSU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 " , ItemOrginalTaxCategory_IGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST & _
                                 " , ItemOrginalTaxCategory_CGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST & _
                                 " , ItemOrginalTaxCategory_SGST = " &
                                 vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST & _
                                 " , IGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).IGSTPer & _
                                 " , CGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).CGSTPer & _
                                 " , SGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).SGSTPer & _
                                 ", MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & _
                                 " , FreeMU = " & vchData.GridInfoConsumed(GridRowIndex).FreeMU & _
                                 ", altQty = " & vchData.GridInfoConsumed(GridRowIndex).AltQty & _
                                 " , FreeAU = " & vchData.GridInfoConsumed(GridRowIndex).FreeAU & _
                                 ", subQty = " & vchData.GridInfoConsumed(GridRowIndex).SubQty & _
                                 " , FreesU = " & vchData.GridInfoConsumed(GridRowIndex).FreeSU & _
                                 "  ,ListPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & _
                                 " , CurrencyCode = " & tmpCurrencyCode & _
                                 " , CurrencyRate = " & tmpCurrencyConRate & _
                                 "     where SrNo = " & GridRowIndex + 1000 & _
                                 "  and FormID = '" & FormID & "'"

            End If
            ' Exactly one of the four statements above is always executed, so this call always
            ' writes the rates, quantities and currency fields for the row.
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            'AmtBeforeTax
            If (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value) Then
                ' Selected unit is the main unit, so the price applies per MainQty. NetAmt is
                ' MainQty times the price. AmtBeforeTax backs the IGST out of that amount, and the
                ' per-unit prices for the other units are derived from it. Example: MainQty 2,
                ' AltQty 24, price 120 gives NetAmt 240 and NetPriceAU 10. With IGSTPer 20,
                ' AmtBeforeTax = 240/120*100 = 200. The IGSTPer divisor is the column value just
                ' stored.
                tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * " &
                                 vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit &
                                 ")/ (IGSTPer + 100) * 100, NetPriceMU = " & vchData.GridInfoConsumed(
                                                                                 GridRowIndex).NetPriceAllUnit & _
                                 " ,NetAmt = (MainQty * " & vchData.GridInfoConsumed(
                                 GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty * " &
                                 vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/AltQty , " &
                                 " NetPriceSU = " & " (MainQty * " & vchData.GridInfoConsumed(
                                                                                GridRowIndex).NetPriceAllUnit & ")/SubQty " & _
                                 "  where SrNo = " & GridRowIndex + 1000 & _
                                 "  and FormID = '" & FormID & "'"
            ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value) Then
                ' Same derivation, with AltQty as the priced quantity. NetPriceMU and NetPriceSU
                ' are the alternate-unit total divided by MainQty and SubQty.
                tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * " &
                                 vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit &
                                 ")/ (IGSTPer + 100) * 100, NetPriceAU = " & vchData.GridInfoConsumed(
                                                                                 GridRowIndex).NetPriceAllUnit & _
                                 " ,NetAmt = (AltQty * " & vchData.GridInfoConsumed(
                                 GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty * " &
                                 vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/MainQty , " &
                                 " NetPriceSU = " & " (AltQty * " & vchData.GridInfoConsumed(
                                                                             GridRowIndex).NetPriceAllUnit & ")/SubQty " & _
                                 "  where SrNo = " & GridRowIndex + 1000 & _
                                 "  and FormID = '" & FormID & "'"
            ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value) Then
                ' Same derivation, with SubQty as the priced quantity. NetPriceMU and NetPriceAU
                ' are the sub-unit total divided by MainQty and AltQty.
                tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * " &
                                 vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit &
                                 ")/ (IGSTPer + 100) * 100, NetPriceSU = " & vchData.GridInfoConsumed(
                                                                                 GridRowIndex).NetPriceAllUnit & _
                                 " ,NetAmt = (SubQty * " & vchData.GridInfoConsumed(
                                 GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty * " &
                                 vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/MainQty , " &
                                 " NetPriceAU = " & " (SubQty * " & vchData.GridInfoConsumed(
                                                                                GridRowIndex).NetPriceAllUnit & ")/AltQty " & _
                                 "  where SrNo = " & GridRowIndex + 1000 & _
                                 "  and FormID = '" & FormID & "'"
            End If
            ' When the selected unit matches none of the three, tmpQry_vchdata still holds the
            ' previous statement and that UPDATE is executed again.
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


            ' On a No_Tax form, the grid's TaxAmt cell takes the NetAmt cell as it stands now,
            ' before the amounts below are recomputed.
            If (STypes.TaxType = FormTaxType.No_Tax) Then
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value =
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            End If

            ' This branch covers an exclusive-tax form that treats the entered price as
            ' tax-inclusive (TaxInclu True, CalMRP False, TypeTrans 1). Here the tax is backed out
            ' of quantity times price rather than added on. A Region that is neither Interstate
            ' nor IntraState issues no statement.
            If (STypes.TaxType = FormTaxType.Exclusive_Tax And STypes.TaxInclu = True _
                And STypes.CalMRP = False And STypes.TypeTrans = 1) Then
                ' Interstate rows carry only IGST: CGST, SGST and cess amounts are set to zero.
                If (STypes.Region = Regions.Interstate) Then
                    ' As above, the quantity column multiplied by NetPriceAllUnit follows the
                    ' selected per-unit.
                    If (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value) Then
                        ' These formulas read NetPriceAllUnit and IGSTPer from the columns stored
                        ' by the earlier UPDATEs, so those must run first. Example: MainQty 2,
                        ' price 118, IGSTPer 18 gives NetAmt 236, AmtBeforeTax 236/118*100 = 200
                        ' and IGSTAmt 200*18/100 = 36.
                        tmpQry_vchdata =
                            "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, " &
                            "IGSTAmt = (( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , " &
                            "SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)" &
                            "-(( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     " &
                            ", NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 &
                            "  and FormID = '" & FormID & "'"

                    ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value) Then
                        ' Same interstate back-out, with AltQty as the priced quantity.
                        tmpQry_vchdata =
                            "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, " &
                            "IGSTAmt = (( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , " &
                            "SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)" &
                            "-(( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     " &
                            ", NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 &
                            "  and FormID = '" & FormID & "'"

                    ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value) Then
                        ' Same interstate back-out, with SubQty as the priced quantity.
                        tmpQry_vchdata =
                            "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, " &
                            "IGSTAmt = (( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) " &
                            ",CGSTAmt = 0 , " &
                            "SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)" &
                            "-(( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) " &
                            "    , NetAmt = (SubQty * NetPriceAllUnit) " &
                            " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"

                    End If
                    ' If the per-unit selection matches no unit, the last statement built (the
                    ' AmtBeforeTax update) is executed again.
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf (STypes.Region = Regions.IntraState) Then
                    ' Intrastate rows split the tax into CGST and SGST, and IGST and cess amounts
                    ' are zeroed. The divisor is CGSTPer + SGSTPer + 100.
                    If (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value) Then

                        ' Example: MainQty 2, price 118, CGSTPer 9, SGSTPer 9 gives NetAmt 236,
                        ' AmtBeforeTax 236/118*100 = 200, CGSTAmt 18 and SGSTAmt 18.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ " & _
                                         "(CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = " & _
                                         "((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 " & _
                                         ", SGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * " & _
                                         "SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((MainQty * NetPriceAllUnit)/ " & _
                                         "(CGSTPer + SGSTPer + 100) * 100) - ((((MainQty * NetPriceAllUnit)/ (CGSTPer + " & _
                                         "SGSTPer + 100) * 100) * SGSTPer/100 ) + (((MainQty * NetPriceAllUnit)/ (CGSTPer" & _
                                         " + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (MainQty * NetPriceAllUnit) " &
                                         " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"


                    ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value) Then

                        ' Same intrastate back-out, with AltQty as the priced quantity.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ " & _
                                         "(CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = " & _
                                         "((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 " & _
                                         ", SGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * " & _
                                         "SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((AltQty * NetPriceAllUnit)/ " & _
                                         "(CGSTPer + SGSTPer + 100) * 100) - ((((AltQty * NetPriceAllUnit)/ (CGSTPer + " & _
                                         "SGSTPer + 100) * 100) * SGSTPer/100 ) + (((AltQty * NetPriceAllUnit)/ (CGSTPer" & _
                                         " + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (AltQty * NetPriceAllUnit) " &
                                         " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"


                    ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value) Then

                        ' Same intrastate back-out, with SubQty as the priced quantity.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ " & _
                                         "(CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = " & _
                                         "((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 " & _
                                         ", SGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * " & _
                                         "SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((SubQty * NetPriceAllUnit)/ " & _
                                         "(CGSTPer + SGSTPer + 100) * 100) - ((((SubQty * NetPriceAllUnit)/ (CGSTPer + " & _
                                         "SGSTPer + 100) * 100) * SGSTPer/100 ) + (((SubQty * NetPriceAllUnit)/ (CGSTPer" & _
                                         " + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (SubQty * NetPriceAllUnit) " &
                                         " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"

                    End If
                    ' As in the interstate case, an unmatched unit executes the previously built
                    ' statement again.
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

            ElseIf (STypes.TaxType = FormTaxType.Exclusive_Tax And STypes.TaxInclu = False _
                    And STypes.TypeTrans = 0) Then
                ' Exclusive tax with TypeTrans 0 uses IGST only, whatever the Region, and adds the
                ' tax on top of the stored AmtBeforeTax. Cess is a percentage of the IGST amount,
                ' not of the base. Example: AmtBeforeTax 200, IGSTPer 18, CessIGSTPer 1 gives
                ' IGSTAmt 36, CessIGSTAmt 0.36 and TaxAmt 36.36.
                tmpQry_vchdata =
                    "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , " & _
                    "SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 " &
                    ", TaxAmt = (AmtBeforeTax * " & "" &
                    "IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)  where SrNo = " & GridRowIndex + 1000 &
                    "  and FormID = '" & FormID & "'"

                ' AmtBeforeTax here is the value written by the earlier per-unit UPDATE, so this
                ' calculation depends on that statement having run.
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ElseIf (STypes.TaxType = FormTaxType.Exclusive_Tax And STypes.TaxInclu = False _
                    And STypes.TypeTrans = 1) Then
                ' For exclusive tax with TypeTrans 1 and a tax-exclusive price, the split depends
                ' on Region. Any other Region value writes nothing.
                If (STypes.Region = Regions.Interstate) Then
                    ' The interstate formula is the same as in the TypeTrans 0 case: IGST on
                    ' AmtBeforeTax plus cess on the IGST amount.
                    tmpQry_vchdata =
                        "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 , " & _
                        " CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 " &
                        ", TaxAmt = (AmtBeforeTax * " & "IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  " &
                        "* CessIGSTPer/100)    where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"

                    ' This executes only the interstate statement just built.
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf (STypes.Region = Regions.IntraState) Then

                    ' Intrastate has no cess here: CessIGSTAmt is zeroed. Example: AmtBeforeTax
                    ' 200, CGSTPer 9, SGSTPer 9 gives CGSTAmt 18, SGSTAmt 18 and TaxAmt 36.
                    tmpQry_vchdata =
                        "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = AmtBeforeTax * CGSTPer/100 , SGSTAmt = AmtBeforeTax * SGSTPer/100 , " &
                        " CessIGSTAmt = 0 , " &
                        "TaxAmt = (AmtBeforeTax * " & "CGSTPer/100) + (AmtBeforeTax * SGSTPer/100) " &
                        "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"

                    ' This executes only the intrastate statement just built.
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
            Else
                ' Reached by every form that is not exclusive tax, and by exclusive-tax
                ' combinations not matched above (for example CalMRP True). Only TaxAmt and
                ' CessIGSTAmt are cleared; the IGST, CGST and SGST amount columns keep their
                ' earlier values.
                tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = 0 , CessIGSTAmt = 0  " &
                                 "where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                ' The statement runs unconditionally in this fallback, so TaxAmt is zero before
                ' the NetAmt and No_Tax steps below.
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            '' ReCalculating Taxations Again

            If (Not (STypes.TaxType = FormTaxType.Exclusive_Tax) _
               And Not (CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) = 0)) Then
                If (GrdTag_Qty = GrdTag_Qty) Then

                    ' The grid's NetAmt cell is set from its own TaxAmt and AmtBeforTax cells.
                    ' These are grid values, not the tran2 columns just written, and the sum is
                    ' formatted to ConfDefaultInfoVij.CurrencyDecimalPlace.
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = _
                        KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value) + _
                                         CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value), _
                                         ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' The stored NetAmt is reset to quantity times price for the selected unit.
                    ' For example, AltQty 24 at 10 gives NetAmt 240.
                    If (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value) Then
                        ' The main-unit case uses MainQty.
                        tmpQry_vchdata = "UPDATE tran2 SET NetAmt = MainQty * NetPriceAllUnit " &
                                         " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AltQty * NetPriceAllUnit " &
                                         " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ElseIf (KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value =
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetAmt = SubQty * NetPriceAllUnit " &
                                         " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    End If
                End If
            End If

            ' On No_Tax forms the stored TaxAmt is made equal to NetAmt. This mirrors the grid
            ' copy made earlier, but it uses the NetAmt now in tran2.
            If (STypes.TaxType = FormTaxType.No_Tax) Then
                ' This runs after NetAmt has been recomputed, so TaxAmt takes the final stored
                ' value.
                tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = NetAmt " &
                                 " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' Every amount column is scaled by tmpCurrencyConRate into its _MultiCurr copy. This
            ' must stay last among the tran2 writes so it scales the final amounts. Example:
            ' NetAmt 236 at rate 2 gives NetAmt_MultiCurr 472. ACessIGSTAmt is not set in this
            ' method, so its stored value is scaled as is.
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & _
                             ",IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & _
                             ",CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & _
                             " ,ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & _
                             ",CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & _
                             ",SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & _
                             ",TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & _
                             ",NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & _
                             "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"

            ' This runs for every tax mode, once per call.
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The value 1000 passed here matches the SrNo offset used for consumed rows in every
            ' UPDATE above.
            CvsetLoadDataFromInsertGrid_Consumed(1000)
            cvset_Consumed()
            ' Row-level GST refresh for GridRowIndex. It runs after all tran2 updates for the row
            ' have been issued.
            UpdateGSTSetting(GridRowIndex, 0, True)
            UpdateGSTTax(True)
            ' Totals are refreshed after the GST updates, so the labels reflect the recomputed
            ' row.
            UpdateFormTotalLabel_Consumed()
            ' The final refresh call in this sequence, made with zero arguments once the totals
            ' have been updated.
            recbillsun(0, 0)
        End If
    End Sub

#End Region

End Class
