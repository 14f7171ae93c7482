' Works through the consumed-items grid of an inventory voucher form up to a target column. For
' the current row it opens a unit-conversion, item-discount or item-markup dialog where the
' matching columns are hidden. Each dialog is filled from the row's cells and shown modally. Most
' of its results come back through shared GlobalConstant fields, and the copy into the row is
' gated by CompInfo.YesNoClick or GlobalConstant.tmpMainListPrice. Structure names and net prices
' go to the tran2 temporary table, keyed by FormID and a SrNo derived from the grid row index.
' CompInfo.EnterKey_NotValid is cleared while dialogs are open and restored afterwards, and
' optional zero checks can end the method early.
Imports GALRAZO.NewMasterService

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every column index from 0 through NExtCol for the grid's current row. When the index
    ''' matches a trigger column, it opens the popup that stands in for the hidden cells. It then
    ''' derives per-unit net prices, saves them and moves the current cell. CurrentRow.Index is read
    ''' throughout, so the grid must have a current row. Because the loop always starts at 0, every
    ''' popup whose trigger column is at or below NExtCol is considered on each call, not only those
    ''' between the current cell and NExtCol.
    ''' </summary>
    Private Sub CheckSkipPopForm_Consumed(ByVal NExtCol As Integer)
        ' Loop counter that is also read after the loop. On normal completion, VB leaves it at
        ' NExtCol + 1, and the final cell-move test depends on that value.
        Dim l As Integer
        For l = 0 To NExtCol
            ' Opens the unit-conversion dialog at the Unit column when the row has a second unit
            ' whose quantity column is hidden. VB gives And higher precedence than Or, so the test
            ' reads (MainUnit <> AltUnit And AltQty hidden) Or (AltUnit <> SubUnit And SubQty
            ' hidden). For example, MainUnit Box with AltUnit Pcs and a hidden AltQty makes it
            ' true whatever the sub-unit cells hold. These And/Or operators do not short-circuit,
            ' so every cell in the expression is read.
            If l = GrdTag_Unit And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible Or KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible) Then
                ' Reset before the dialog so that the later YesNoClick = 1 test reflects what
                ' happens during this dialog, not a value left over from an earlier one.
                CompInfo.YesNoClick = 0
                ' ShowAltUnit becomes True when the AltQty cell is hidden and the chosen Unit
                ' differs from AltUnit. It becomes False when AltQty is visible with the same unit
                ' difference. When Unit equals AltUnit, neither branch runs and the property keeps
                ' whatever value it already had.
                If Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible _
                    And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value _
                    And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible Then


                    frmQtyOtherUnit.ShowAltUnit = True
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible _
                    And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then

                    frmQtyOtherUnit.ShowAltUnit = False
                End If
                ' ShowSubUnit is True only when both the SubQty and SubUnit cells are hidden and
                ' Unit differs from SubUnit. With SubQty hidden but the SubUnit cell visible, it
                ' is False. If Unit equals SubUnit, or SubQty is visible, the property is left
                ' unchanged.
                If Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible _
                    And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value _
                    And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible Then
                    frmQtyOtherUnit.ShowSubUnit = True
                ElseIf Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible _
                    And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    frmQtyOtherUnit.ShowSubUnit = False
                End If
                ' Both assignments target MainQtyValue, so the dialog receives the MainQty cell
                ' and the Qty value is replaced at once. The same pattern repeats for the dialog's
                ' GrdTag_Qty further down.
                frmQtyOtherUnit.MainQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmQtyOtherUnit.MainQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                ' Conversion factors are passed already formatted: the alternate factor to
                ' AltQtyDecimal places and the sub-unit factor to SubUnitDecimal places. These
                ' match the decimal lengths given to the free-quantity boxes further down.
                frmQtyOtherUnit.AltConFact = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ' Alternate and sub quantities and list prices are placed straight into the
                ' dialog's text boxes as raw cell values, without formatting.
                frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                frmQtyOtherUnit.SubConFact = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                frmQtyOtherUnit.SubQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                ' The dialog receives the row's three unit names and both conversion-type strings.
                ' After the dialog, the sub conversion-type string is compared with "unit/unit"
                ' patterns built from these same names.
                frmQtyOtherUnit.GrdTag_Unit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                frmQtyOtherUnit.GrdTag_AltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmQtyOtherUnit.GrdTag_SubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                frmQtyOtherUnit.GrdTag_Qty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmQtyOtherUnit.GrdTag_Qty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                ' The EnableMultiline flag from the voucher's additional-field configuration is
                ' passed to the dialog as QtyPriceFromFormulla.
                frmQtyOtherUnit.QtyPriceFromFormulla = VchSer.udtMasterConfigAddFld.EnableMultiline
                frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
                frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal
                ' A negative main quantity is flagged to the dialog; zero and positive quantities
                ' both give False.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                    frmQtyOtherUnit.tmpNegativeQty = True
                Else
                    frmQtyOtherUnit.tmpNegativeQty = False
                End If
                ' Cleared while dialogs are open. It is set back to True after each discount and
                ' markup popup and again at the end of the method.
                CompInfo.EnterKey_NotValid = False
                ' The item code comes from vchData.GridInfo at the same index as the grid row, so
                ' that list has to stay aligned with the grid rows.
                Dim nn As Long = vchData.GridInfo(KpGridConsumed.Grid.CurrentRow.Index).ItemCode
                ' Keeps a reference to the item-name cell so the name can be read before the
                ' lookup and written back after it.
                Dim Tmp_Cel As DataGridViewCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)

                Dim ss As String = Tmp_Cel.Value
                ' Item details are reloaded by code and name. Whatever ss holds after the call is
                ' written back to the cell and replaces the displayed item name. Only ParameterDet
                ' from the result is used, as the dialog's ItemParameterEnable.
                Dim CnvProperty As udtMasterItem = LoadItemInfo_Vch(nn, ss, True, 0, 9, Nothing, 0, False, 0, False, False, 201, "", "", "", 1)
                Tmp_Cel.Value = ss
                frmQtyOtherUnit.ItemParameterEnable = CnvProperty.ParameterDet
                ' ShowDialog blocks until the dialog closes. The confirmation flag and the
                ' converted values are then read from CompInfo and GlobalConstant rather than from
                ' the form, so the form is disposed straight away.
                frmQtyOtherUnit.ShowDialog(Me)
                frmQtyOtherUnit.Dispose()
                ' When the quantity is still zero after the dialog, the main quantity may be
                ' rebuilt from the sub-unit quantity. Val treats a blank or non-numeric cell as 0,
                ' so those cases also enter this block. Only a ConFTypeSU equal to AltUnit/SubUnit
                ' changes anything; the SubUnit/Unit and Unit/SubUnit matches leave the row as it
                ' is.
                If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) Then

                    ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                        ' Qty and MainQty both become tmpSubQty divided by the alternate
                        ' conversion factor, rounded to 2 places. Example: tmpSubQty 24 with
                        ' ConFAU 12 gives 2.00.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(CDbl(GlobalConstant.tmpSubQty) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(CDbl(GlobalConstant.tmpSubQty) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then

                    End If
                End If
                ' The dialog's results are copied into the row only when YesNoClick is 1. Any
                ' other value leaves every conversion, quantity and price cell as it was before
                ' the dialog.
                If CompInfo.YesNoClick = 1 Then
                    ' Conversion factors use the configured alternate decimal places. Quantities
                    ' go through KPQuantityFormat with the same places. Free quantities and unit
                    ' prices are fixed at 2 places.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpAltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.tmpAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpAltFreeQty, 2)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpAltPrice, 2)
                    ' Sub-unit values mirror the alternate ones: factor and quantity at
                    ' SubUnitDecimal places, free quantity and price at 2.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpSubConvFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.tmpSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpSubFreeQty, 2)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpSubPrice, 2)
                    ' With a positive sub-unit price, the line amount is the sub quantity times
                    ' that price. The main-unit net price is that amount divided by MainQty; the
                    ' second assignment replaces the one over Qty. Example: tmpSubQty 24 at 5.00
                    ' gives NetAmt 120.00, and with MainQty 2 the net price is 60.00. A price of 0
                    ' or less skips this and keeps the existing net price.
                    If GlobalConstant.tmpSubPrice > 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    ' NetAmt is then rebuilt as net price times the Qty cell, whether or not a sub
                    ' price was given, so the amount follows the main-unit price. Continuing the
                    ' example, 60.00 × 2 gives 120.00 again.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)


                    ' The main-unit list price gets the same sub-amount-over-MainQty figure, 60.00
                    ' in the example, but only when the sub price is positive.
                    If GlobalConstant.tmpSubPrice > 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                    ' ListPriceAllUnit copies NetPriceAllUnit and AfterDiscount copies
                    ' ListPriceMU. The two price pairs therefore agree before the discount or
                    ' markup checks that follow in the same loop pass.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                End If
            End If
            ' The discount popup stands in for the five discount columns when all of them are
            ' hidden and item discounts are enabled. This block fires at the Unit column when
            ' ListPriceMU is hidden. The next block is its counterpart for a visible ListPriceMU
            ' and fires at that column instead.
            If Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Visible And l = GrdTag_Unit And VchSer.ItmDiscount And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible Then
                CompInfo.EnterKey_NotValid = False
                ' tmpItemDiscount is True in both discount blocks and False in both markup blocks.
                ' Apart from that, the blocks fill the same dialog fields.
                frmItemPriceDiscount.tmpItemDiscount = True
                frmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                ' Conversion factors are derived from the row's quantities rather than read from
                ' the factor cells. The second line of each pair, dividing by MainQty, is the
                ' value that stays. Example: AltQty 24 and MainQty 2 give 12, and SubQty 240 gives
                ' 120.
                frmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                frmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                frmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                frmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                frmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                frmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
                frmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
                frmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
                frmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
                frmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
                frmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value
                ' Vertical position for the popup: 50 plus the current cell's top within the grid
                ' plus the grid control's own Top. Example: a cell top of 120 and a control Top of
                ' 200 give 370.
                frmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                frmItemPriceDiscount.ShowDialog(Me)
                ' The structure name chosen in the dialog is read from the form itself, written to
                ' the grid cell, and then saved to the matching tran2 row so the temporary table
                ' holds the same name.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = frmItemPriceDiscount.tmpStructureName
                ' Single quotes in the structure name are doubled because the name sits inside a
                ' quoted SQL literal. Example: Men's becomes Men''s. This update keys on SrNo
                ' equal to the grid row index + 1000.
                tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(CStr(frmItemPriceDiscount.tmpStructureName), "'", "''") & "'    where SrNo = " & CStr(KpGridConsumed.Grid.CurrentRow.Index + 1000) & "  and FormID = '" & FormID & "'"
                ' Runs the update against the temporary store. The returned value is kept in
                ' rss_vchData but is not examined here.
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ' Called after the tran2 update, with the chosen structure name and the grid row
                ' index, and before the dialog is disposed.
                SettingDiscountAccounts(frmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                frmItemPriceDiscount.Dispose()
                ' Enter handling is re-enabled and focus returns to the grid before the dialog's
                ' results are copied in. The 10 ms sleep blocks the UI thread briefly between the
                ' two.
                CompInfo.EnterKey_NotValid = True
                KpGridConsumed.Focus()
                System.Threading.Thread.Sleep(10)
                ' Dialog output arrives in the GlobalConstant.Vch_tmp fields. The list price is
                ' written at 2 places, the five discount percentages at ItemDiscountPriceDecimal
                ' places, and the five discount amounts unformatted.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpListPrice, 2)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = GlobalConstant.Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = GlobalConstant.Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = GlobalConstant.Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = GlobalConstant.Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = GlobalConstant.Vch_tmpDisAmt5
                ' The main-unit prices and the line amount change only when tmpMainListPrice is
                ' True. NetAmt ends as MainQty times the discounted price, because the Qty-based
                ' line before it is replaced. Example: MainQty 2 at 45.00 gives 90.00.
                If GlobalConstant.tmpMainListPrice = True Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' The Unit-column recalculation runs only in this Unit-triggered discount block.
                ' Neither the ListPriceMU counterpart below nor the markup blocks call it.
                GridCellEditCalculate_Consumed(l, 0, False)

            End If
            ' Counterpart of the block above for rows where ListPriceMU is visible, triggered when
            ' the loop reaches the ListPriceMU column. Inputs, dialog, database update and
            ' write-back match the Unit-triggered block, except that no recalculation call
            ' follows.
            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Visible And l = GrdTag_ListPriceMU And VchSer.ItmDiscount And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible Then
                CompInfo.EnterKey_NotValid = False
                frmItemPriceDiscount.tmpItemDiscount = True
                frmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                frmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                frmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                frmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                frmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                frmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
                frmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
                frmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
                frmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
                frmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
                frmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value
                frmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                frmItemPriceDiscount.ShowDialog(Me)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = frmItemPriceDiscount.tmpStructureName
                ' Same tran2 update as in the Unit-triggered block. For example, grid row 0
                ' updates SrNo 1000 and row 3 updates SrNo 1003.
                tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(CStr(frmItemPriceDiscount.tmpStructureName), "'", "''") & "'    where SrNo = " & CStr(KpGridConsumed.Grid.CurrentRow.Index + 1000) & "  and FormID = '" & FormID & "'"
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                SettingDiscountAccounts(frmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                frmItemPriceDiscount.Dispose()
                CompInfo.EnterKey_NotValid = True
                KpGridConsumed.Focus()
                System.Threading.Thread.Sleep(10)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpListPrice, 2)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = GlobalConstant.KPQuantityFormat(GlobalConstant.Vch_tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = GlobalConstant.Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = GlobalConstant.Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = GlobalConstant.Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = GlobalConstant.Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = GlobalConstant.Vch_tmpDisAmt5
                ' As in the Unit-triggered block, the main-unit prices and the MainQty-based line
                ' amount change only when tmpMainListPrice is True.
                If GlobalConstant.tmpMainListPrice = True Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
            End If
            ' The markup popup stands in for the five markup columns when all of them are hidden
            ' and item markups are enabled. This block fires at the Unit column when AfterDiscount
            ' is hidden. The next block handles a visible AfterDiscount, firing when the loop
            ' reaches that column.
            If Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Visible And l = GrdTag_Unit And VchSer.ItmMarkup And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible Then
                CompInfo.EnterKey_NotValid = False
                ' The title is set explicitly in both markup blocks. The discount blocks set no
                ' title.
                frmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"
                ' LockedListText follows the item-discount setting. Only this Unit-triggered
                ' markup block sets it; the AfterDiscount-triggered block leaves it as it is.
                If VchSer.ItmDiscount = True Then
                    frmItemPriceDiscount.LockedListText = True
                Else
                    frmItemPriceDiscount.LockedListText = False
                End If
                frmItemPriceDiscount.tmpItemDiscount = False
                frmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                frmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                frmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                frmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                ' The markup dialog takes the after-discount price as its list price and receives
                ' the cross-unit list price separately in tmpMarkUpListPrice. The
                ' AfterDiscount-triggered block does not set tmpMarkUpListPrice.
                frmItemPriceDiscount.tmpMarkUpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value
                frmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
                ' Markup percentages are passed through the same tmpDisPer fields that the
                ' discount blocks use.
                frmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
                frmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
                frmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
                frmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
                frmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value
                frmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value
                frmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                frmItemPriceDiscount.ShowDialog(Me)
                ' The markup structure goes to the ItemMarkStrature column of the same tran2 row,
                ' SrNo = row index + 1000, and markup accounts are then set from it.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = frmItemPriceDiscount.tmpStructureName
                tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = '" & Replace(CStr(frmItemPriceDiscount.tmpStructureName), "'", "''") & "'    where SrNo = " & CStr(KpGridConsumed.Grid.CurrentRow.Index + 1000) & "  and FormID = '" & FormID & "'"
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                SettingMarkupAccounts(frmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                frmItemPriceDiscount.Dispose()
                CompInfo.EnterKey_NotValid = True
                KpGridConsumed.Focus()
                System.Threading.Thread.Sleep(10)
                ' Markup results come back through the same Vch_tmp fields as discounts and are
                ' written unformatted to the markup and MarkAmt cells. The list price here is also
                ' unformatted, unlike the 2-place value in the discount blocks.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.Vch_tmpListPrice
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value = GlobalConstant.Vch_tmpDisPer1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value = GlobalConstant.Vch_tmpDisPer2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value = GlobalConstant.Vch_tmpDisPer3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value = GlobalConstant.Vch_tmpDisPer4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value = GlobalConstant.Vch_tmpDisPer5
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.Vch_tmpDisAmt5
                ' Unlike the discount blocks, only the net price and the line amount change;
                ' ListPriceMU and AfterDiscount keep their values. NetAmt ends as MainQty times
                ' the effective price, for example 2 × 55.00 = 110.00.
                If GlobalConstant.tmpMainListPrice = True Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
            End If
            ' Counterpart for a visible AfterDiscount column, triggered when the loop reaches it.
            ' It sets neither LockedListText nor tmpMarkUpListPrice; its database update and
            ' write-back match the block above.
            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Visible And l = GrdTag_AfterDiscount And VchSer.ItmMarkup And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible Then
                CompInfo.EnterKey_NotValid = False
                frmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"
                frmItemPriceDiscount.tmpItemDiscount = False
                frmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                frmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                frmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                frmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                frmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
                frmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
                frmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
                frmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
                frmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
                frmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value
                frmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value
                frmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                frmItemPriceDiscount.ShowDialog(Me)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = frmItemPriceDiscount.tmpStructureName
                tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = '" & Replace(CStr(frmItemPriceDiscount.tmpStructureName), "'", "''") & "'    where SrNo = " & CStr(KpGridConsumed.Grid.CurrentRow.Index + 1000) & "  and FormID = '" & FormID & "'"
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                SettingMarkupAccounts(frmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                frmItemPriceDiscount.Dispose()
                CompInfo.EnterKey_NotValid = True
                KpGridConsumed.Focus()
                System.Threading.Thread.Sleep(10)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.Vch_tmpListPrice
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value = GlobalConstant.Vch_tmpDisPer1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value = GlobalConstant.Vch_tmpDisPer2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value = GlobalConstant.Vch_tmpDisPer3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value = GlobalConstant.Vch_tmpDisPer4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value = GlobalConstant.Vch_tmpDisPer5
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.Vch_tmpDisAmt5
                If GlobalConstant.tmpMainListPrice = True Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
            End If
            ' Zero checks run only when the configuration enables them, and each one applies when
            ' the loop reaches its column. A failed check resets the value, shows a message and
            ' exits at once. That skips the net-price recompute, the tran2 update and the cell
            ' move below.
            If VchSer.ConfigZeroValidation Then
                ' Reaching any of the three quantity columns tests the Qty cell, so the first of
                ' them at or below NExtCol decides. Val makes a blank or non-numeric cell count as
                ' zero, so an empty Qty fails the check.
                If l = GrdTag_Qty Or l = GrdTag_AltQty Or l = GrdTag_SubQty Then
                    If VchSer.udtConfigZeroValid.ZeroItemMainQty = True And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                        ' Both quantity cells are reset to numeric 0, so a blank or unparsable Qty
                        ' is rewritten as 0 before the message appears.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0
                        CompInfo.YesNoClick = 0
                        ' The shared OK-message form is filled, shown modally and disposed, and
                        ' focus goes back to the grid before leaving.
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Qty Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridConsumed.Focus()
                        ' Exit Sub returns from inside the For loop, so later columns are not
                        ' checked and l never reaches NExtCol + 1.
                        Exit Sub
                    End If

                End If

                ' The net-price check rewrites a zero or blank price as the literal string "0.00",
                ' whatever the configured price decimals.
                If l = GrdTag_NetPriceAllUnit Then
                    If VchSer.udtConfigZeroValid.ZeroItemMainPrice = True And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) = 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = "0.00"
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Price Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridConsumed.Focus()
                        Exit Sub
                    End If

                End If

                ' A zero or blank amount is rewritten using the configured currency decimals, for
                ' example 0.00 for two places.
                If l = GrdTag_NetAmt Then
                    If VchSer.udtConfigZeroValid.ZeroItemMainAmount = True And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(0, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Amount Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridConsumed.Focus()
                        Exit Sub
                    End If

                End If
            End If

        Next
        ' Per-unit net prices are derived from the line amount for each unit whose quantity is
        ' positive. A zero, blank or negative quantity leaves that price cell unchanged.
        ' NetPriceMU is set from Qty first and then replaced using MainQty. Example: NetAmt 120
        ' with MainQty 2, AltQty 24 and SubQty 240 gives 60, 5 and 0.5, each formatted to
        ' ItemPriceDecimal places.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        ' The three net prices are saved to the row's tran2 record, addressed here by row index +
        ' 1001 (row 0 is SrNo 1001) rather than the + 1000 used by the structure updates. Records
        ' whose stored MainQty is 0 are left untouched. CDbl then CStr turns each cell's text into
        ' a numeric literal inside the SQL string.
        tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & CStr(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value)) & " , NetPriceAU = " & CStr(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value)) & " , NetPriceSU = " & CStr(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value)) & "  where SrNo = " & CStr(KpGridConsumed.Grid.CurrentRow.Index + 1001) & " and MainQty <> 0  and FormID = '" & FormID & "'"
        rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ' Row settings are refreshed while the current cell is still the one being left, so the
        ' column passed is that original column, not NExtCol.
        UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)

        ' And binds before Or here. After a full loop l is NExtCol + 1, so the first test is
        ' always true and the outcome depends on GrdTag_NetAmt. The cell moves to NExtCol in the
        ' same row unless NExtCol + 1 equals GrdTag_NetAmt; in that case it goes to column 0 of
        ' the next row. Example: with GrdTag_NetAmt 20, NExtCol 19 gives l 20 and wraps to the
        ' next row, while NExtCol 20 gives l 21 and stays on the row.
        If l <> NExtCol And l <> GrdTag_NetAmt Or NExtCol > GrdTag_NetAmt Then
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(NExtCol)
        Else
            ' Moves to the first column of the row directly below the current one.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
        End If
        ' Enter handling is re-enabled and focus returned on the normal path; the zero-check exits
        ' above skip this.
        CompInfo.EnterKey_NotValid = True
        KpGridConsumed.Focus()

    End Sub
End Class
