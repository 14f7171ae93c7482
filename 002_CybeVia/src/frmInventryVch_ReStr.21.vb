' Recalculates one row of an inventory voucher grid after a cell edit, rewriting its derived
' price, quantity, tax and amount cells. The edited column selects which blocks run: GST is either
' backed out of a tax-inclusive amount using the divisor 100 plus the total rate, or added on top,
' as the STypes flags dictate. Some net-amount edits open an item-wise tax dialog that exchanges
' values through the shared MasterStuctures.ItmV record, which is filled before ShowDialog and
' read back after it. Quantities are then spread across main, alternate and sub units, followed by
' a final tax pass, the net amount, foreign-currency copies and UpdateRowSetting.
Imports GALRAZO

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the grid row index and the index of the edited column. ColNumber decides which blocks
    ''' run, but several tests below read the grid's CurrentCell column instead, so the two are
    ''' expected to name the same column. Neither argument is reassigned here, despite being ByRef.
    ''' The blocks run in a fixed order: amount before tax, tax split, per-unit prices, quantity
    ''' conversion across units, free quantities, final tax and net amount, then foreign-currency
    ''' copies. Later blocks read cells that earlier blocks wrote, so reordering them changes the
    ''' results.
    ''' </summary>
    Private Sub ReSetforSTPTChanges(ByRef rowindex As Int32, ByRef ColNumber As Integer)
        ' Any runtime error, such as a cell value that cannot be converted to a number, jumps
        ' straight to EventErr. The procedure then ends with no message. Cells already written
        ' stay changed, and UpdateRowSetting is not called.
        On Error GoTo EventErr
        ' Sum of the tax percentages on the row, used as the divisor 100 + GstRate when a
        ' tax-inclusive amount is split into its components. Example: IGST 18 with no cess gives
        ' 18, so the divisor is 118.
        Dim GstRate As Double
        ' AddFld, AddFld2 and AddFld3 hold the names of up to three configured additional fields.
        ' The unit-conversion blocks compare them with "Alt Qty", "Sub Qty" and "Main Qty". A
        ' quantity whose name appears in a slot is kept as entered unless its cell is 0.
        Dim AddFld As String
        Dim AddFld2 As String
        Dim AddFld3 As String
        Dim FormulaStringAddFld As String
        ' Item record loaded for the tax-exclusive item-wise dialog; only its HSN code and tax
        ' category are read.
        Dim ItmInfo As NewMasterService.udtMasterItem
        ' Item record for the tax-inclusive dialog, loaded with the same arguments as ItmInfo.
        Dim ItmIncInfo As NewMasterService.udtMasterItem

1:      AddFld = "No Where"
        ' "No Where" matches none of the three quantity names tested later. An unused slot
        ' therefore never stops a quantity from being recomputed.
        AddFld2 = "No Where"
        AddFld3 = "No Where"
        FormulaStringAddFld = "No Where"

        ' NoofAddFld sets how many slots are filled from AFields, in order. Any value other than
        ' 1, 2 or 3 leaves all three slots at "No Where". Example: 2 fills AddFld and AddFld2 from
        ' AFields(0) and AFields(1), and AddFld3 keeps the placeholder.
        If VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
            AddFld = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
            AddFld = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            AddFld2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
            AddFld = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            AddFld2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
            ' With three fields configured, every slot is filled, so each of the three quantity
            ' names can be protected from recomputation.
            AddFld3 = VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough
        End If

        ' Read from the same additional-field configuration as the field names; it replaces the
        ' placeholder set above.
        FormulaStringAddFld = VchSer.udtMasterConfigAddFld.FormulaStringThrough

3:      KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value), 2)

        'tax calculation
6:      If ColNumber <> GrdTag_NetAmt And (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value <> 0 Or STypes.HideTaxRate = True) Then
7:          If STypes.Region = 1 Then

                'Maharashtra Started

                If STypes.Region = 1 And STypes.TaxType = 2 Then
                    ' The CGST and SGST percentages are cleared before GstRate is summed. The
                    ' divisor then counts only IGST and the two cess rates, and the CGST and SGST
                    ' amounts below come out as 0.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value = 0
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value = 0

                    ' Val wraps IGST and cess separately, but the last Val wraps the sum of three
                    ' cells, which are added as cell values before conversion. Example: IGST 18,
                    ' cess 0, additional cess 0 and the two cleared cells give 18.
                    GstRate = Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) + Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) + Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value)

                    ' The amount before tax is treated as tax-inclusive. It is divided by 100 +
                    ' GstRate to get one percent of the base, then multiplied by this component's
                    ' rate and rounded to 2 places. Example: 1180 with GstRate 18 gives 1180 / 118
                    ' * 18 = 180.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value, 2) 'format change from 20 to 2 for 11-09-2021

                    ' Cess uses the same divisor as IGST, so all components share one base. Their
                    ' sum equals the tax contained in the amount, apart from rounding.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value, 2)

                    ' Additional cess follows the same back-out. Example: with a 1 percent
                    ' additional cess and GstRate 19, 1190 gives 1190 / 119 * 1 = 10.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value, 2)

                    ' These two formulas still run, but they multiply by the percentages cleared
                    ' above, so they store 0.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value, 2)

                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value, 2)

                    ' TaxAmt receives what remains of the amount before tax after the five rounded
                    ' components are subtracted. Example: 1180 minus 180 leaves 1000.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value) - (CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value)), 2)

                Else
                    ' In region 1 with any other tax type, the amount before tax is treated as
                    ' exclusive and IGST is added on top. Example: 1000 at 18 percent gives 180.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) / 100), 2)

                    ' Cess and additional cess are here percentages of the amount before tax, not
                    ' of the IGST amount. This differs from the final pass near the end of the
                    ' procedure.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) / 100), 2)

                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value) / 100), 2)

                    ' Region 1 carries IGST only, so the CGST and SGST amounts are cleared. TaxAmt
                    ' is not written in this branch and keeps its earlier value until the final
                    ' pass.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = 0

                End If
                'Central Started

            Else

                ' Any region other than 1 comes here. Only region 0 with tax type 2 backs the tax
                ' out of the amount; every other combination adds CGST and SGST on top.
                If STypes.Region = 0 And STypes.TaxType = 2 Then

                    ' Unlike the region 1 branch, the CGST and SGST percentages are not cleared,
                    ' so all five rates enter the divisor. Example: CGST 9 and SGST 9 with no cess
                    ' give 18.
                    GstRate = Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) + Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) + Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value)

                    ' IGST uses the same inclusive split: the amount divided by 100 + GstRate,
                    ' times the IGST rate. With an IGST rate of 0 the result is 0.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value, 2) 'format changes from 20 to 2 for 11-09-2021

                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value, 2)

                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value, 2)

                    ' Example: 1180 with CGST 9 and SGST 9 gives 1180 / 118 * 9 = 90 for CGST, and
                    ' the line below gives the same for SGST.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value, 2)


                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value, 2)
                    ' Example continued: 1180 minus 90 and 90, with the other components 0, leaves
                    ' 1000 in TaxAmt, the base contained in the inclusive amount.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value) - (CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value)), 2)

                Else
                    ' Outside region 1 with other tax types, IGST is cleared and CGST and SGST are
                    ' added on top of the amount before tax. The cess cells are not touched in
                    ' this branch.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = 0
                    ' Example: 1000 at 9 percent gives 90 for CGST, and SGST gets 90 when its rate
                    ' is also 9.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value) / 100), 2)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value) / 100), 2)

                End If
            End If

            'Maharasthra Amt Calculation for Item Wise ( If Anyone Item Wise Enable )

15:         If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then

16:             KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (MasterStuctures.ItmV.IGSTPer + MasterStuctures.ItmV.CGSTPer + MasterStuctures.ItmV.SGSTPer + 100)) * 100, 2)

            End If

        ElseIf ColNumber = GrdTag_NetAmt Then

21:         KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value, 2)

            'Changes in GST Try to Create Common Function  28-08-2021
23:         If VchSer.AutoCalculateQty = True Then
24:             KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value), 2)

25:             KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)

            Else
27:             KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

28:             KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            End If

33:         GstRate = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value

35:         KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value, 2)

36:         KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value, 2)

37:         KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value, 2)

38:         KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value, 2)

39:         KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + GstRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value, 2)

40:         KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value), 2)

45:         If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then

48:             ItmInfo = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ItmName).Value, 6, 0), KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
49:             My.Forms.frmItemWise.ItmHSNCode = ItmInfo.HSNCodeGST
50:             TaxCat = GlobalConstant.C_MConfig.LoadTaxCategory(ItmInfo.TaxCategory, vchData.VchDate)

61:             If STypes.Region = 1 Then
62:                 My.Forms.frmItemWise.Local_Central = False
                Else
64:                 My.Forms.frmItemWise.Local_Central = True
                End If

67:             CompInfo.ItemWiseFinalAmt = 0

71:             MasterStuctures.ItmV.TaxCalOn = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceMU).Value
72:             MasterStuctures.ItmV.TaxType = TaxCat.Type
73:             MasterStuctures.ItmV.IGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value
74:             MasterStuctures.ItmV.CGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value
75:             MasterStuctures.ItmV.SGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value

77:             MasterStuctures.ItmV.IGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value
78:             MasterStuctures.ItmV.CGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value
79:             MasterStuctures.ItmV.SGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value

81:             MasterStuctures.ItmV.TaxAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value
82:             MasterStuctures.ItmV.NetAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
83:             MasterStuctures.ItmV.HSNCode = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_HSNCode).Value

85:             MasterStuctures.ItmV.CessPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value
                ' Cess and additional cess go into the shared ItmV record alongside the GST
                ' values, so the dialog can show and change them. Afterwards the GST cells are
                ' refilled from ItmV, and the rebuilt TaxAmt adds ItmV.CessAmt and ItmV.ACessAmt.
                ' The cess cells themselves are not copied back on this path.
                MasterStuctures.ItmV.ACessPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value
                MasterStuctures.ItmV.CessAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value
                MasterStuctures.ItmV.ACessAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value

88:             If STypes.HideTaxRate = False Then
90:                 My.Forms.frmItemWise.ItmIGSTRate = TaxCat.TaxIGST
91:                 My.Forms.frmItemWise.ItmCGSTRate = TaxCat.TaxCGST
92:                 My.Forms.frmItemWise.ItmSGSTRate = TaxCat.TaxSGST

96:                 My.Forms.frmItemWise.ItmTaxableAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value
97:                 My.Forms.frmItemWise.ItmTaxableAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value

99:                 My.Forms.frmItemWise.HeadingGSTRate = "GST Rate : " & GlobalConstant.KPCurrencyFormat(TaxCat.TaxIGST, 2) & " %"
                    ' The HSN code is taken from the grid's current row rather than rowindex,
                    ' replacing the code from the item record. The two agree when the procedure is
                    ' called for the current cell.
                    My.Forms.frmItemWise.ItmHSNCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                    ' Cess inputs are enabled in the dialog according to the tax category loaded
                    ' for the voucher date.
                    My.Forms.frmItemWise.Cess_Enable = TaxCat.EnableCess
                    My.Forms.frmItemWise.ACess_Enable = TaxCat.EnableACess
                    ' This dialog section runs only when HideTaxRate is False. The copy back from
                    ' ItmV runs either way, so with rates hidden the grid gets back the values
                    ' just placed in ItmV, with TaxAmt rebuilt from them.
                    My.Forms.frmItemWise.FormID = FormID
100:                My.Forms.frmItemWise.ShowDialog(Me)
101:                My.Forms.frmItemWise.Dispose()
                End If

106:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value = MasterStuctures.ItmV.IGSTPer
107:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value = MasterStuctures.ItmV.CGSTPer
108:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value = MasterStuctures.ItmV.SGSTPer

110:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = MasterStuctures.ItmV.IGSTAmt
111:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = MasterStuctures.ItmV.CGSTAmt
112:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = MasterStuctures.ItmV.SGSTAmt

114:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(MasterStuctures.ItmV.IGSTAmt + MasterStuctures.ItmV.CGSTAmt + MasterStuctures.ItmV.SGSTAmt + MasterStuctures.ItmV.CessAmt + MasterStuctures.ItmV.ACessAmt, 2)
115:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(MasterStuctures.ItmV.NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
116:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_HSNCode).Value = MasterStuctures.ItmV.HSNCode

119:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxType).Value = MasterStuctures.ItmV.TaxTypeName
            End If

128:        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
                ' This path runs when NetAmt was edited with tax included, CalMRP off and
                ' TypeTrans 1. It loads the item with the same arguments as the exclusive path,
                ' and only HSNCodeGST and TaxCategory are read from the result.
                ItmIncInfo = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ItmName).Value, 6, 0), KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
132:            My.Forms.frmItemInc.ItmHSNCode = ItmIncInfo.HSNCodeGST

137:            TaxCat = GlobalConstant.C_MConfig.LoadTaxCategory(ItmIncInfo.TaxCategory, vchData.VchDate)

144:            If STypes.Region = 1 Then
145:                My.Forms.frmItemInc.Local_Central = False
                Else
147:                My.Forms.frmItemInc.Local_Central = True
                End If

150:            CompInfo.ItemWiseFinalAmt = 0

153:            MasterStuctures.ItmV.TaxCalOn = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceMU).Value
154:            MasterStuctures.ItmV.TaxType = TaxCat.Type
155:            MasterStuctures.ItmV.IGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value
156:            MasterStuctures.ItmV.CGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value
157:            MasterStuctures.ItmV.SGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value

159:            MasterStuctures.ItmV.IGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value
160:            MasterStuctures.ItmV.CGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value
161:            MasterStuctures.ItmV.SGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value

163:            MasterStuctures.ItmV.TaxAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
164:            MasterStuctures.ItmV.NetAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
165:            MasterStuctures.ItmV.HSNCode = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_HSNCode).Value

168:            MasterStuctures.ItmV.CessPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value
                ' On this path the cess values sent through ItmV are copied back into the grid's
                ' cess cells after the dialog closes.
                MasterStuctures.ItmV.ACessPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value
                MasterStuctures.ItmV.CessAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value
                MasterStuctures.ItmV.ACessAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value

172:            My.Forms.frmItemInc.ItmIGSTRate = TaxCat.TaxIGST
173:            My.Forms.frmItemInc.ItmCGSTRate = TaxCat.TaxCGST
174:            My.Forms.frmItemInc.ItmSGSTRate = TaxCat.TaxSGST

178:            tmpIGST = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value
179:            tmpCGST = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value
180:            tmpSGST = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value

182:            tmpICSAmt = tmpIGST + tmpCGST + tmpSGST + 100

184:            My.Forms.frmItemInc.ItmTaxableAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
                ' As on the exclusive path, the HSN code comes from the current row and replaces
                ' the code from the item record.
                My.Forms.frmItemInc.ItmHSNCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                ' This dialog is shown without a HideTaxRate check, and its taxable amount is the
                ' full NetAmt with tax included, not quantity times price.
                My.Forms.frmItemInc.Cess_Enable = TaxCat.EnableCess
                My.Forms.frmItemInc.ACess_Enable = TaxCat.EnableACess
185:            My.Forms.frmItemInc.ShowDialog(Me)
186:            My.Forms.frmItemInc.Dispose()

189:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value = MasterStuctures.ItmV.IGSTPer
190:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value = MasterStuctures.ItmV.CGSTPer
191:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value = MasterStuctures.ItmV.SGSTPer

193:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = MasterStuctures.ItmV.IGSTAmt
194:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = MasterStuctures.ItmV.CGSTAmt
195:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = MasterStuctures.ItmV.SGSTAmt
196:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value = MasterStuctures.ItmV.CessPer
                ' After the dialog, the grid takes whatever the dialog left in ItmV. TaxAmt is
                ' then set to the base inside NetAmt: NetAmt / (IGST + CGST + SGST + 100) * 100,
                ' with cess left out of the divisor. Example: 1180 at 18 percent gives 1000.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value = MasterStuctures.ItmV.ACessPer
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = MasterStuctures.ItmV.CessAmt
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = MasterStuctures.ItmV.ACessAmt
197:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (MasterStuctures.ItmV.IGSTPer + MasterStuctures.ItmV.CGSTPer + MasterStuctures.ItmV.SGSTPer + 100)) * 100, 2)

200:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_HSNCode).Value = MasterStuctures.ItmV.HSNCode
            End If

        End If

        ' Method For G S T 28-11-2014
213:    If ColNumber = GrdTag_NetPriceAllUnit Then
215:        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, 2)

217:        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
218:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

219:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
220:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
222:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

223:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
227:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, 2)
228:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

230:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

231:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
233:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, 2)
234:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
236:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
237:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

238:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        End If

246:        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, 2)

    End If

        ' In GST ( Set Sale Rate different from A.rate)

250:    If ColNumber = GrdTag_NetPriceAllUnit Then
251:        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value
    End If

        ' setting of quantity into other units  28-11-2014
266:    If ColNumber = GrdTag_Qty Or ColNumber = GrdTag_FreeQty _
        Or ColNumber = GrdTag_MainQty Or ColNumber = GrdTag_ConFAU Or ColNumber = GrdTag_ListPriceMU Then

406:        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then

408:            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (AddFld <> "Alt Qty" And AddFld2 <> "Alt Qty" And AddFld3 <> "Alt Qty") Then
409:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
410:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

411:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
413:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

414:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                End If

            End If

419:            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = 0 Or (AddFld <> "Sub Qty" And AddFld2 <> "Sub Qty" And AddFld3 <> "Sub Qty") Then

422:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
423:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

424:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
427:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
428:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
431:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
432:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
435:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
436:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
                End If
            End If

        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then

443:            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (AddFld <> "Main Qty" And AddFld2 <> "Main Qty" And AddFld3 <> "Main Qty") Then
444:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
445:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

446:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
449:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
450:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                End If

            End If

457:            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = 0 Or (AddFld <> "Sub Qty" And AddFld2 <> "Sub Qty" And AddFld3 <> "Sub Qty") Then

458:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
459:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
460:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
463:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
464:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
467:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
468:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
471:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
472:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
                End If
            End If

        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then

481:            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then

482:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (AddFld <> "Alt Qty" And AddFld2 <> "Alt Qty" And AddFld3 <> "Alt Qty") Then
483:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

484:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
                End If

487:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (AddFld <> "Main Qty" And AddFld2 <> "Main Qty" And AddFld3 <> "Main Qty") Then

488:                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
489:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

490:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
493:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

494:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                    End If
                End If

            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then

501:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (AddFld <> "Alt Qty" And AddFld2 <> "Alt Qty" And AddFld3 <> "Alt Qty") Then
502:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

503:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
                End If

506:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (AddFld <> "Main Qty" And AddFld2 <> "Main Qty" And AddFld3 <> "Main Qty") Then

507:                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
508:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

509:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
511:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

512:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                    End If
                End If

            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then

518:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (AddFld <> "Main Qty" And AddFld2 <> "Main Qty" And AddFld3 <> "Main Qty") Then
519:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

520:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
                End If

523:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (AddFld <> "Alt Qty" And AddFld2 <> "Alt Qty" And AddFld3 <> "Alt Qty") Then

524:                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
525:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

526:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
529:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

530:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                    End If
                End If

            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then

536:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (AddFld <> "Main Qty" And AddFld2 <> "Main Qty" And AddFld3 <> "Main Qty") Then
537:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

538:                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
                End If

541:                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (AddFld <> "Alt Qty" And AddFld2 <> "Alt Qty" And AddFld3 <> "Alt Qty") Then

542:                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
543:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

544:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
547:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

548:                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)

                    End If
                End If

            End If

        End If

    End If

643:    If ColNumber = GrdTag_AltQty Or ColNumber = GrdTag_ConFSU Or ColNumber = GrdTag_ListPriceAU Then
644:        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = 0 Or (AddFld <> "Sub Qty" And AddFld2 <> "Sub Qty" And AddFld3 <> "Sub Qty") Then
645:            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
646:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
647:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
648:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
649:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
650:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
652:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
653:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
654:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
656:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
657:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
658:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
659:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
            Else
661:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
662:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
663:                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
            End If
        End If
    End If

701:    If ColNumber = GrdTag_FreeMU Then
702:        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
703:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value), 2)
        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
705:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)
        Else
707:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value), 2)
        End If

710:        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
711:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value), 2)
        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
713:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
        Else
715:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value), 2)
        End If
    End If

719:    If ColNumber = GrdTag_FreeAU Then
720:        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
721:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value), 2)
        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
723:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value), 2)
        Else
725:            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value), 2)
        End If
    End If

        'Multi Currency
769:    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CurrencyCode).Value = tmpCurrencyCode
        ' The row stores the conversion rate read from the shared global at this moment. The
        ' foreign-currency copies at the end use the same rate.
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CurrencyRate).Value = GlobalConstant.tmpCurrencyConRate

        ' Final tax pass keyed on the tax-mode flags. Tax-included entries with TypeTrans 1 and
        ' CalMRP off match the empty first branch, so the split made earlier is kept. Only
        ' tax-exclusive modes are recomputed here.
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then
            ' Tax-exclusive with TypeTrans 0 adds IGST on top of the amount before tax in every
            ' region. Example: 1000 at 18 percent gives 180.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) / 100), 2)
            ' Cess here is a percentage of the IGST amount just written, not of the base. Example:
            ' 180 at 10 percent gives 18.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) / 100), 2)
            ' TaxAmt adds all five component cells, so CGST, SGST and additional cess values left
            ' by earlier steps are included. Example: 180 + 18 with the others 0 gives 198.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value), 2)
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 And STypes.Region = 1 Then
            ' Tax-exclusive with TypeTrans 1 in region 1 uses the same IGST-plus-cess rule as the
            ' TypeTrans 0 case above.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) / 100), 2)
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) / 100), 2)
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value), 2)
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 And STypes.Region = 0 Then
            ' Region 0 adds CGST and SGST on top of the amount before tax. Example: 1000 at 9
            ' percent each gives 90 and 90.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value) / 100), 2)
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value) / 100), 2)
            ' Cess is a percentage of the CGST and SGST amounts, as it is of the IGST amount above.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((((CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) / 100), 2)
            ' IGSTAmt is added as well, so any IGST value written by an earlier step still counts.
            ' Example: 90 + 90, plus cess at 10 percent of 180 = 18, gives 198 when IGST and
            ' additional cess are 0.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value), 2)
        Else
            ' Every other combination, including tax type 0, clears IGST, cess and the total tax.
            ' The CGST, SGST and additional cess cells keep what earlier steps wrote.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(0, 2)
        End If

        ' With tax included, the amount before tax already is the gross figure and becomes the net
        ' amount. Otherwise the tax is added to it. Example: 1000 + 198 gives 1198, rounded to the
        ' configured currency decimals.
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        Else
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If

        ' With tax type 0 the final pass cleared TaxAmt, so the net amount equals the amount
        ' before tax. TaxAmt is then overwritten with that net figure.
        If STypes.TaxType = 0 Then
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
        End If

        ' These foreign-currency copies are taken after the tax and net amount are recalculated
        ' above, so they hold the values those steps wrote. Example: 1000 at rate 0.5 gives
        ' 500.
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * GlobalConstant.tmpCurrencyConRate
        ' Only the IGST copy is rounded to 2 places; the other copies keep the full product of
        ' value and rate.
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt_MultiCurr).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value * GlobalConstant.tmpCurrencyConRate, 2)
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value * GlobalConstant.tmpCurrencyConRate


        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        ' Example: a TaxAmt of 198 at rate 0.5 gives 99.
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value * GlobalConstant.tmpCurrencyConRate
        ' Example: a NetAmt of 1198 at rate 0.5 gives 599.
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value * GlobalConstant.tmpCurrencyConRate

        ' UpdateRowSetting receives the grid's current column rather than ColNumber, with 0 as its
        ' last argument. It is reached only when no error occurred above.
        UpdateRowSetting(rowindex, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
        ' Exit Sub stops normal flow from running into the EventErr label.
        Exit Sub
' Errors land here, and the procedure ends with nothing reported and no rollback of cells already
' changed.
EventErr:
    End Sub

End Class
