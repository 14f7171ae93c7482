' Recalculates one row of the consumed-items grid after a cell in it has been edited, keeping the
' base amount, the GST and cess parts, the prices, the main, alternate and sub-unit quantities,
' the free quantities and the multi-currency copies consistent with one another. The edited column
' chooses which blocks run, in a fixed order: base amount and tax, price, quantity conversion,
' alternate-quantity and sub-unit pricing, and then free-quantity conversion. After those blocks,
' a closing pass always runs. It sets the tax by the voucher's STypes flags and stamps the
' currency figures from GlobalConstant temporaries onto the row. For a net-amount edit, the row's
' figures are placed in the shared MasterStuctures.ItmV record, an item-wise tax dialog may be
' shown, and whatever ItmV then holds is copied back into the row. The additional-field setup in
' VchSer decides which quantities the conversions may overwrite, and any run-time error ends the
' pass with a message box.
Imports GALRAZO

Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' ColNumber is the grid column tag of the edited cell and chooses which blocks run. RowNumber
    ''' is ByRef, so when fromCurrentRow is False the caller's variable is overwritten with the
    ''' current row's index. Several blocks test KpGridConsumed.Grid.CurrentCell.ColumnIndex rather
    ''' than ColNumber, so even for a row passed in explicitly, they depend on which cell holds
    ''' focus. Cell values are mixed freely with numbers through late-bound Object arithmetic, so a
    ''' blank or non-numeric cell used in a product or quotient raises an error that goes to the
    ''' handler at the end.
    ''' </summary>
    Private Sub GridCellEditCalculate_Consumed(ByRef ColNumber As Integer, Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        ' Unstructured handling is used so that Err.Erl can report the numeric label of the last
        ' labelled step reached. Labels such as 3:, 6: and 33: therefore identify which
        ' calculation failed in the message box. Cells written before the failure keep their new
        ' values, because nothing is rolled back.
        On Error GoTo err_Renamed
        ' In VB.NET, Case1, Case2, Case3 and CaseQty all take the String type from the single As
        ' clause that follows them, and only amt is a Double. amt later holds the sum of all tax
        ' percentages used for the inclusive back-calculation.
        Dim amt As Double, Case1, Case2, Case3, CaseQty As String
        ' ItemInfo is filled only in the two net-amount branches, which look the item up by name
        ' and voucher date so that its HSN code and tax category can be given to the item-wise
        ' dialogs.
        Dim ItemInfo As NewMasterService.udtMasterItem

1:      If fromCurrentRow = False Then RowNumber = KpGridConsumed.Grid.CurrentRow.Index
        ' "No Where" matches none of the strings "Alt Qty", "Sub Qty" or "Main Qty" that the
        ' conversion blocks test. So when no additional field is set up, every check of the form
        ' Not CaseN = "..." passes, and derived quantities are always recomputed.
        Case1 = "No Where" : Case2 = "No Where" : Case3 = "No Where" : CaseQty = "No Where"

        'By Temporary
        If VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
            ' With one additional field configured, only Case1 gets a source, and Case2 and Case3
            ' stay "No Where". A NoofAddFld of 0 or above 3 matches none of these branches, so all
            ' three keep the default.
            Case1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
            ' Two fields take the first two entries of AFields in order. Case1 always maps to
            ' index 0 and Case2 to index 1, so the order of the fields in the setup decides which
            ' case each one fills.
            Case1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            ' Case2 is compared with the quantity names exactly as Case1 is, so a field whose
            ' ValueThrough is for example "Alt Qty" protects AltQty from being overwritten, as
            ' long as AltQty is non-zero.
            Case2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then '20 jan
            ' Three is the largest count handled here. Any fields beyond the third are not read,
            ' so they never protect a quantity from recalculation.
            Case1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            ' Same mapping as in the two-field branch, repeated here because each ElseIf assigns
            ' from scratch.
            Case2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
            ' Case3 is only ever filled in this branch, so the checks on Case3 further down matter
            ' only when exactly three additional fields exist.
            Case3 = VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough
        End If
        ' This assignment runs whatever NoofAddFld is, so the "No Where" default given to CaseQty
        ' above never survives to this point.
        CaseQty = VchSer.udtMasterConfigAddFld.FormulaStringThrough
        ' A row with no item name is left untouched: Len of an empty or Nothing cell is 0, so the
        ' Sub ends before any cell is written. RowNumber has already been resolved by then, and
        ' the ByRef caller variable keeps that value.
        If Len(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub

3:      KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, 2)

6:      If Not ColNumber = GrdTag_NetAmt And (KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value <> 0 Or STypes.HideTaxRate) Then '180912
7:          If STypes.Region = 1 Then
                ' Region 1 takes the IGST path with its two cess parts, and any other region takes
                ' CGST plus SGST. Each part is the base times its rate over 100, rounded to 2
                ' places; for example, a base of 1000 at IGSTPer 18 gives 180.00. This branch runs
                ' only when the edited column is not NetAmt and the row already carries a non-zero
                ' TaxAmt, or when HideTaxRate is set.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value / 100, 2)
8:              KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
9:              KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value / 100, 2)
            Else
10:             KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value / 100, 2)
11:             KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value / 100, 2)
            End If

15:         If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
16:             KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value - (MasterStuctures.ItmV.IGSTAmt + MasterStuctures.ItmV.CGSTAmt + MasterStuctures.ItmV.SGSTAmt), 2)
            End If

        ElseIf ColNumber = GrdTag_NetAmt Then 'Handled Only Inclusive Tax Only
21:         KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
23:         If VchSer.AutoCalculateQty = True Then
24:             KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
25:             KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            Else
27:             KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
28:             KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
31:         If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = 0
            ' An empty percentage cell is set to 0 before the five rates are added into amt,
            ' because adding Nothing into the late-bound sum would fail or distort the divisor 100
            ' + amt.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = 0
            ' Additional cess is defaulted here for the same reason. Together with the rows around
            ' it, this keeps every term of amt numeric, even for an item whose tax category has no
            ' cess.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = 0
            ' CGST and SGST are zeroed when empty, just as the IGST parts are, so a Region 1 row
            ' that never had CGST or SGST filled still gives a valid sum.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = 0
            ' Once all five rates are numeric, the inclusive split below shares NetAmt by rate.
            ' For example, with NetAmt 1180, CGST 9 and SGST 9 and other rates 0, amt is 18 and
            ' 1180 / 118 = 10, so CGST and SGST are 90.00 each and TaxAmt becomes 180.00.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = 0
33:         amt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value +
                  KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value +
                  KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value +
                  KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value +
                  KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
35:         KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + amt)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value, 2)
36:         KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + amt)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value, 2)
37:         KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + amt)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value, 2)
38:         KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + amt)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value, 2)
39:         KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + amt)) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value, 2)
40:         KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)

45:         If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then '18 Feb 2011
46:             ItemInfo = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, NewMasterService.MasterType.Item, ), KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, , , , vchData.VchDate)

49:             frmItemWise.ItmHSNCode = ItemInfo.HSNCodeGST
54:             TaxCat = GlobalConstant.C_MConfig.LoadTaxCategory(ItemInfo.TaxCategory, vchData.VchDate)
61:             If STypes.Region = 1 Then
62:                 frmItemWise.Local_Central = False
                Else
64:                 frmItemWise.Local_Central = True
                End If
67:             CompInfo.ItemWiseFinalAmt = False
71:             MasterStuctures.ItmV.TaxCalOn = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
72:             MasterStuctures.ItmV.TaxType = TaxCat.Type
73:             MasterStuctures.ItmV.IGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
74:             MasterStuctures.ItmV.CGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
75:             MasterStuctures.ItmV.SGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
77:             MasterStuctures.ItmV.IGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value
78:             MasterStuctures.ItmV.CGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value
79:             MasterStuctures.ItmV.SGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value
81:             MasterStuctures.ItmV.TaxAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
82:             MasterStuctures.ItmV.NetAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
83:             MasterStuctures.ItmV.HSNCode = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
86:             MasterStuctures.ItmV.CessPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value
                ' Cess and additional cess are seeded into ItmV from the row so that the item-wise
                ' dialog starts from the row's current figures. The TaxAmt written back after the
                ' dialog adds ItmV.CessAmt and ACessAmt, so these seeded values count in the total
                ' unless ItmV is changed in between.
                MasterStuctures.ItmV.ACessPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value
                ' The cess amount is copied as the cell's raw value, without formatting. It
                ' re-enters the grid only through the TaxAmt sum written after the dialog, because
                ' this branch does not copy CessAmt back into its own cell.
                MasterStuctures.ItmV.CessAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value
                ' Additional cess is handled like cess: it is seeded from the row and later added
                ' into TaxAmt from ItmV, not written back into the ACessIGSTAmt cell.
                MasterStuctures.ItmV.ACessAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value
88:             If STypes.HideTaxRate = False Then
90:                 frmItemWise.ItmIGSTRate = TaxCat.TaxIGST
91:                 frmItemWise.ItmCGSTRate = TaxCat.TaxCGST
92:                 frmItemWise.ItmSGSTRate = TaxCat.TaxSGST
96:                 frmItemWise.ItmTaxableAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
97:                 frmItemWise.ItmTaxableAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
99:                 frmItemWise.HeadingGSTRate = "GST Rate : " & GlobalConstant.KPCurrencyFormat(TaxCat.TaxIGST, 2) & " %"
100:                frmItemWise.ItmHSNCode = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                    ' The dialog's cess input follows the EnableCess flag of the item's tax
                    ' category, which is loaded for the voucher date, so the same item can behave
                    ' differently on different voucher dates if its category changes.
                    frmItemWise.Cess_Enable = TaxCat.EnableCess
                    ' Additional cess is switched on or off separately, from EnableACess of the
                    ' same category.
                    frmItemWise.ACess_Enable = TaxCat.EnableACess

                    ' The dialog is modal and owned by this form, and it is shown only when
                    ' HideTaxRate is False. With HideTaxRate True it is skipped, but the read-back
                    ' below still runs. The row then gets back the values just seeded into ItmV,
                    ' with TaxAmt re-summed including cess and NetAmt reformatted to the
                    ' currency's decimal places.
                    frmItemWise.ShowDialog(Me)
101:                frmItemWise.Dispose()
                End If
106:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = MasterStuctures.ItmV.IGSTPer
107:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = MasterStuctures.ItmV.CGSTPer
108:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = MasterStuctures.ItmV.SGSTPer
110:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = MasterStuctures.ItmV.IGSTAmt
111:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = MasterStuctures.ItmV.CGSTAmt
112:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = MasterStuctures.ItmV.SGSTAmt
114:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(MasterStuctures.ItmV.IGSTAmt + MasterStuctures.ItmV.CGSTAmt + MasterStuctures.ItmV.SGSTAmt + MasterStuctures.ItmV.CessAmt + MasterStuctures.ItmV.ACessAmt, 2)
115:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(MasterStuctures.ItmV.NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
116:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value = MasterStuctures.ItmV.HSNCode
119:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxType).Value = MasterStuctures.ItmV.TaxTypeName
            End If

128:        If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then '18 Feb 2011
                ' In the inclusive-tax branch (NetAmt edited, tax inclusive, CalMRP off, TypeTrans
                ' 1), the item is found by converting its grid name to a master code and loading
                ' its details as of the voucher date. The tax category loaded right after also
                ' uses the voucher date, so the rates offered are the ones in force on that date.
                ItemInfo = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, NewMasterService.MasterType.Item, ), KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, , , , vchData.VchDate)

132:            frmItemInc.ItmHSNCode = ItemInfo.HSNCodeGST
137:            TaxCat = GlobalConstant.C_MConfig.LoadTaxCategory(ItemInfo.TaxCategory, vchData.VchDate)
144:            If STypes.Region = 1 Then
145:                frmItemInc.Local_Central = False
                Else
147:                frmItemInc.Local_Central = True
                End If
150:            CompInfo.ItemWiseFinalAmt = False
153:            MasterStuctures.ItmV.TaxCalOn = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
154:            MasterStuctures.ItmV.TaxType = TaxCat.Type
155:            MasterStuctures.ItmV.IGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
156:            MasterStuctures.ItmV.CGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
157:            MasterStuctures.ItmV.SGSTPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value

159:            MasterStuctures.ItmV.IGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value
160:            MasterStuctures.ItmV.CGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value
161:            MasterStuctures.ItmV.SGSTAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value

163:            MasterStuctures.ItmV.TaxAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
164:            MasterStuctures.ItmV.NetAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
165:            MasterStuctures.ItmV.HSNCode = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value

168:            MasterStuctures.ItmV.CessPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value
                ' The additional cess rate is seeded the same way as in the exclusive branch.
                ' Unlike that branch, this one later copies the cess figures back into their own
                ' cells after the dialog closes.
                MasterStuctures.ItmV.ACessPer = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value
                ' The cess amount is seeded from the row here, and after the dialog it is read
                ' back into CessIGSTAmt, so any value ItmV holds by then replaces the row's
                ' figure.
                MasterStuctures.ItmV.CessAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value
                ' The additional cess amount follows the same round trip through ItmV as the cess
                ' amount.
                MasterStuctures.ItmV.ACessAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value
172:            frmItemInc.ItmIGSTRate = TaxCat.TaxIGST
173:            frmItemInc.ItmCGSTRate = TaxCat.TaxCGST
174:            frmItemInc.ItmSGSTRate = TaxCat.TaxSGST

178:            tmpIGST = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
179:            tmpCGST = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
180:            tmpSGST = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value

182:            tmpICSAmt = tmpIGST + tmpCGST + tmpSGST + 100

184:            frmItemInc.ItmTaxableAmt = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
                ' The HSN code from the row replaces the one just given to frmItemInc from the
                ' item master, so a code edited in the grid wins over the master value.
                frmItemInc.ItmHSNCode = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                ' The cess flags come from the tax category loaded above. In this inclusive branch
                ' the dialog is shown whatever HideTaxRate is, unlike the exclusive branch.
                frmItemInc.Cess_Enable = TaxCat.EnableCess
                ' The additional cess input on the inclusive dialog is switched by EnableACess,
                ' just as cess is switched by EnableCess.
                frmItemInc.ACess_Enable = TaxCat.EnableACess

185:            frmItemInc.ShowDialog(Me)
186:            frmItemInc.Dispose()
189:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = MasterStuctures.ItmV.IGSTPer
190:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = MasterStuctures.ItmV.CGSTPer
191:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = MasterStuctures.ItmV.SGSTPer

193:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = MasterStuctures.ItmV.IGSTAmt
194:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = MasterStuctures.ItmV.CGSTAmt
195:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = MasterStuctures.ItmV.SGSTAmt

196:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = MasterStuctures.ItmV.CessPer
                ' After the inclusive dialog closes, the cess rate and amounts are copied back
                ' from ItmV, so the row reflects whatever split ItmV holds, not the earlier
                ' rate-based split by 100 + amt.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = MasterStuctures.ItmV.ACessPer
                ' The additional cess rate is written back beside the cess rate, keeping the
                ' percentage and amount cells of the row in step with ItmV.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = MasterStuctures.ItmV.CessAmt
                ' The additional cess amount is the last figure copied back. The TaxAmt written
                ' next subtracts only IGST, CGST and SGST from NetAmt, so these cess amounts are
                ' not part of that subtraction.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = MasterStuctures.ItmV.ACessAmt

197:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value - (MasterStuctures.ItmV.IGSTAmt + MasterStuctures.ItmV.CGSTAmt + MasterStuctures.ItmV.SGSTAmt), 2)

200:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value = MasterStuctures.ItmV.HSNCode
            End If
        End If

213:    If ColNumber = GrdTag_NetPriceAllUnit Then '181222 -- MUST BE FOR PER UNIT CHECK 
214:        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, 2)

            'NEWLY ADDED
217:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
218:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
219:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
220:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
222:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value), 2)
223:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value), 2)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
227:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
228:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

230:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
231:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
233:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
234:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
236:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
237:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
238:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            End If

            'End New DT 27 Mar 2015
        End If


250:    If ColNumber = GrdTag_NetPriceAllUnit Then
251:        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
        End If

265:    If ColNumber = GrdTag_Qty Or ColNumber = GrdTag_FreeQty Or ColNumber = GrdTag_MainQty Or ColNumber = GrdTag_ConFAU Then
            'Quantity & Free Quantity
406:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
408:            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (Not Case1 = "Alt Qty" And Not Case2 = "Alt Qty" And Not Case3 = "Alt Qty" And Not VchSer.udtMasterConfigDesFld.FormulaStringThrough = "Alt Qty") Then
409:                If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then 'New DT 11 Mar 2015
410:                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
411:                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
413:                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
414:                    KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
                End If
            End If 'New DT 11 Mar 2015

419:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or (Not Case1 = "Sub Qty" And Not Case2 = "Sub Qty" And Not Case3 = "Sub Qty") Then
422:            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
423:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
424:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then 'New DT 11 Mar 2015
427:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
428:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then 'New DT 11 Mar 2015
431:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
432:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then 'New DT 11 Mar 2015
435:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
436:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            End If
        End If 'New DT 11 Mar 2015
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then  'TEMPORARY #1
443:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (Not Case1 = "Main Qty" And Not Case2 = "Main Qty" And Not Case3 = "Main Qty") Then
444:            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then 'New DT 11 Mar 2015
445:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
446:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
449:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
450:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
            End If
        End If

457:    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or (Not Case1 = "Sub Qty" And Not Case2 = "Sub Qty" And Not Case3 = "Sub Qty") Then
458:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
459:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
460:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then 'New DT 11 Mar 2015
463:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
464:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then 'New DT 11 Mar 2015
467:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
468:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then 'New DT 11 Mar 2015
471:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
472:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
        End If
    End If
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then '20 JAN 2014
            'SUB QTY
            'ALT QTY
            'MAIN QTY
481:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
482:            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (Not Case1 = "Alt Qty" And Not Case2 = "Alt Qty" And Not Case3 = "Alt Qty") Then
483:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
484:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            End If
487:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (Not Case1 = "Main Qty" And Not Case2 = "Main Qty" And Not Case3 = "Main Qty") Then
488:            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then 'New DT 11 Mar 2015
489:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
490:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
493:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
494:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
            End If
        End If

            'NEWLY CHANGED 11 JAN 2014
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then 'New DT 11 Mar 2015
501:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (Not Case1 = "Alt Qty" And Not Case2 = "Alt Qty" And Not Case3 = "Alt Qty") Then
502:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
503:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
        End If

506:    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (Not Case1 = "Main Qty" And Not Case2 = "Main Qty" And Not Case3 = "Main Qty") Then
507:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then 'New DT 11 Mar 2015
508:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
509:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
511:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
512:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
        End If
    End If

        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then 'New DT 11 Mar 2015
518:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (Not Case1 = "Main Qty" And Not Case2 = "Main Qty" And Not Case3 = "Main Qty") Then
519:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
520:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
        End If
523:    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (Not Case1 = "Alt Qty" And Not Case2 = "Alt Qty" And Not Case3 = "Alt Qty") Then
524:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then 'New DT 11 Mar 2015
525:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
526:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
529:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
530:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
        End If
    End If

        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then 'New DT 11 Mar 2015
536:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (Not Case1 = "Main Qty" And Not Case2 = "Main Qty" And Not Case3 = "Main Qty") Then
537:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
538:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
        End If
541:    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (Not Case1 = "Alt Qty" And Not Case2 = "Alt Qty" And Not Case3 = "Alt Qty") Then
542:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then 'New DT 11 Mar 2015
543:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
544:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
547:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
548:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
        End If
    End If
        End If
        End If
        End If

642:    If ColNumber = GrdTag_AltQty Or ColNumber = GrdTag_ConFSU Then 'Handling AltQty in Altunit and SubQty in MainUnit, New DT 30 JAN 2014
644:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or (Not Case1 = "Sub Qty" And Not Case2 = "Sub Qty" And Not Case3 = "Sub Qty") Then
645:            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
646:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
647:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
648:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
649:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
652:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
653:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
656:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
657:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
658:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            Else
661:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
662:                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
            End If

            ' This pricing step is reached only when SubQty is 0 or is not driven by an additional
            ' field. When AltQty itself was edited and the alternate unit has a list price, the
            ' per-unit net price is rebuilt from that alternate price. Val turns a blank or
            ' non-numeric list price into 0, which skips the step.
            If ColNumber = GrdTag_AltQty And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) > 0 Then '181223 ------- AltQty 
                ' The price per row unit is the alternate-unit total over Qty. For example,
                ' ListPriceAU 5, AltQty 36 and Qty 3 give 180 / 3 = 60.00, rounded to
                ' ItemPriceDecimal.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf ColNumber = GrdTag_AltQty And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) > 0 Then   '181223 -------- AltQty
                ' When the conversion is stated the other way round (main/alt), the same formula
                ' is used, because AltQty already holds the converted quantity, so only the
                ' direction label differs.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If

            ' A positive sub-unit list price means the row is priced by sub-unit, so the net
            ' amount and unit prices are derived from it. NetAmt here uses
            ' GlobalConstant.tmpSubQty, a value shared through GlobalConstant, not this row's
            ' SubQty cell.
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) > 0 Then '07 JAN 2023 For Inch to Foot (Both Inch and Foot is SU)
                ' The product is rounded to the currency's decimal places. The NetAmt set further
                ' down from the unit price and Qty then replaces this value, so the
                ' unit-price-based figure is the one this block leaves in the cell.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpSubQty * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' The sub-unit total is spread over the row quantity to get a per-unit price. The
                ' next line rewrites the same cell, dividing by MainQty instead.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' This write replaces the previous one, so the price ends up per MainQty. For
                ' example, SubQty 24 at ListPriceSU 2.5 with MainQty 2 gives 60 / 2 = 30.00.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' NetAmt is always recomputed here as unit price times Qty, after any sub-unit pricing
            ' above. Continuing the example, 30.00 × Qty 2 gives 60.00, rounded to the currency's
            ' decimal places.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' The main-unit list price is rebuilt from the sub-unit price only when one is set,
            ' using the same Val check as above, so a blank list price keeps the existing
            ' ListPriceMU.
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) > 0 Then '181223
                ' The first division uses Qty, but the following line overwrites the cell, so only
                ' the MainQty-based value remains.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' This matches the net price computed above, so ListPriceMU and NetPriceAllUnit
                ' agree when a sub-unit price drives the row.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' The list price for the selected unit is kept equal to the net price, as in the block
            ' that handles a direct price edit.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
            ' AfterDiscount takes the main-unit list price unchanged, so at this point no discount
            ' is applied.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
        End If
    End If

        '<< New DT 03 AUG 2013
701:    If ColNumber = GrdTag_FreeMU Then
702:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then 'New DT 11 Mar 2015
703:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
705:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
        Else
707:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
        End If
710:    If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
711:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value, 2)
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then 'New DT 11 Mar 2015
713:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
        Else
715:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
        End If
    End If

719:    If ColNumber = GrdTag_FreeAU Then
720:        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then 'New DT 11 Mar 2015
721:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value, 2)
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then 'New DT 11 Mar 2015
723:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
        Else
725:            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
        End If
    End If
        'End New DT 03 Aug 2013
731:    If ColNumber = GrdTag_NetAmt Then
737:        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then '18 Feb 2011
                '<<CONVERT INCLU GST TO EXCLU GST
            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then '18 Feb 2011
                'NET AMOUNT Not changed
            End If
        End If

        ' The currency code is stamped from a GlobalConstant temporary on every recalculation, so
        ' the row always shows whatever currency that shared value held at the time of the edit.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyCode).Value = GlobalConstant.tmpCurrencyCode
        ' The conversion rate is stored with the row and then multiplies every _MultiCurr cell at
        ' the end.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyRate).Value = GlobalConstant.tmpCurrencyConRate

        ' Empty tax-amount cells get "0.00" before the branches below run CDbl on them. CDbl of
        ' Nothing in a sum would otherwise fail, or leave a blank where a figure is expected.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = "0.00"
        ' The additional cess amount is defaulted the same way; it feeds the TaxAmt sums in both
        ' exclusive branches below.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = "0.00"
        ' IGST is defaulted even for CGST/SGST rows, because the cess formulas below multiply
        ' IGSTAmt whatever the region.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = "0.00"
        ' CGST is defaulted so that the TypeTrans 0 branch, which does not recompute it, can still
        ' add it into TaxAmt.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = "0.00"
        ' SGST is defaulted for the same reason as CGST.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = "0.00"

        ' Only the cess rate is defaulted here. It is multiplied into CessIGSTAmt below, and an
        ' empty value would break that multiplication.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = "0.00"

        ' For inclusive tax with TypeTrans 1, this closing pass sets TaxAmt to 0, replacing any
        ' TaxAmt computed by the blocks above.
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then '18 Feb 2011
            ' The assignment runs after the dialog and split steps, so for inclusive rows the
            ' closing value of TaxAmt is always 0.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = 0

        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then '18 Feb 2011
            ' For exclusive tax with TypeTrans 0, IGST is computed from the base. For example,
            ' AmtBeforTax 1000 at 18 % gives 180.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value / 100, 2)
            ' Cess here is a percentage of the IGST amount, not of the base: with IGSTAmt 180 and
            ' CessIGSTPer 10, cess is 18.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
            ' TaxAmt adds all five parts, including CGST, SGST and additional cess as they stand.
            ' Those three are not recomputed in this branch, so their existing or defaulted values
            ' count. In the example, 180 + 18 gives 198.00 when the others are 0.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            ' NetAmt is rebuilt as tax plus base, 198 + 1000 = 1198, rounded to the currency's
            ' decimal places. This replaces any NetAmt set earlier in the pass.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then
            '** ADDED
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value / 100, 2)
            ' For exclusive tax with TypeTrans 1, CGST and SGST are taken from the base: 1000 at 9
            ' % each gives 90.00 and 90.00. IGST is not recomputed in this branch and keeps its
            ' current or defaulted value.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value / 100, 2)

            ' As in the TypeTrans 0 branch, cess is a percentage of IGSTAmt. For a CGST/SGST row
            ' whose IGSTAmt is 0.00, it comes out as 0.00.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
            ' All five parts are added, so the example gives 90 + 90 = 180.00 when IGST and both
            ' cess parts are 0.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)

            ' NetAmt becomes 180 + 1000 = 1180.00, so with exclusive tax the net amount always
            ' follows from the base and the tax, never the other way round.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

        Else
            ' Any other combination of tax flags clears IGST to 0.00; CGST and SGST are not
            ' cleared here.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            ' Cess is cleared together with IGST.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            ' TaxAmt is cleared last, so for these combinations the row reports no tax, even
            ' though CGST and SGST amounts may remain in their cells.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If
        ' This check runs after the branches above, so for TaxType 0 it overrides whatever TaxAmt
        ' they set.
        If STypes.TaxType = 0 Then   'N/A
            ' With TaxType 0, the net amount is copied into the tax column as it stands.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
        End If

        ' Each _MultiCurr cell is the base-currency figure times the stored rate. With rate 0.5,
        ' an AmtBeforTax of 1000 becomes 500. This one is not rounded.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * GlobalConstant.tmpCurrencyConRate
        ' Only the IGST copy goes through KPCurrencyFormat to 2 places; the other converted
        ' amounts keep full precision.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt_MultiCurr).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * GlobalConstant.tmpCurrencyConRate, 2)

        ' Cess is converted without rounding, so a rate with many decimals can leave long
        ' fractions in this cell.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        ' Additional cess is converted the same way as cess, without rounding.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        ' CGST is converted from the value left by the closing pass above, so it reflects the last
        ' tax branch that ran.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        ' SGST is converted the same way as CGST.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value * GlobalConstant.tmpCurrencyConRate

        ' TaxAmt is converted after every override above, so for inclusive rows it is 0 and for
        ' TaxType 0 it equals the converted net amount.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value * GlobalConstant.tmpCurrencyConRate

        ' The net amount is converted last. For example, 1180 at rate 0.5 gives 590.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value * GlobalConstant.tmpCurrencyConRate
        ' Exit Sub keeps a normal run from falling through into the error handler below.
        Exit Sub
' Only the On Error statement at the top sends control here.
err_Renamed:
        ' Err.Description is shown as the message. The title argument receives Err.Erl, the
        ' numeric label of the last labelled step reached before the error, and the Sub then ends
        ' with the row partly updated.
        MsgBox(Err.Description, , Err.Erl)
    End Sub

End Class
