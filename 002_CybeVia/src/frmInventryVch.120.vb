' Handles the Enter key in the price-unit list shown over the voucher item grid. It writes the
' chosen price unit into the current row, reloads the item's master price when the item and
' voucher type call for it, and recalculates the row's per-unit prices, quantities and net amount.
' If the row's unit column is current, the unit is the main unit and the alternate quantity column
' is hidden (or the unit is the alternate unit and the sub quantity column is hidden), it fills
' frmQtyOtherUnit from the row and shows it modally. If YesNoClick comes back as 1, it copies the
' dialog's tmp* results into the row and rederives the prices. It then rewrites this row's
' VchBinItem record, refreshes the row through loadGridChanges, and moves the current cell. Every
' step reads and writes whatever row is current at KpGridW1.Grid.CurrentRow.
Imports GALRAZO
Imports System.Math
Imports System.Data.OleDb

Partial Public Class frmInventryVch
    Inherits Form



    ''' <summary>
    ''' Runs only for Enter; any other key leaves the grid, the list and the flags untouched. The
    ''' handler is wired to ListPriceOn's text box, so the grid's current cell is the cell the list
    ''' was opened over.
    ''' </summary>
    Private Sub ListPriceOn_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListPriceOn.Text_KeyDown
        ' Loop index for the forward scan of columns to the right of the current cell.
        Dim UPPRptr As Integer
        ' Set when the row needs the other-unit quantity dialog; see the two conditions that raise
        ' it below.
        Dim flgSelect As Boolean
        ' Starts as the current column and becomes the next visible column whose grdTypes entry is
        ' 1; the cursor moves there at the end.
        Dim CurCol As Integer


        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True 'this is logical not valid. but due to cell values not updated properly. i have to update it here.
            ' Marks that this Enter came from the grid's list, alongside EnterKey_NotValid above;
            ' this method sets the flag but never reads it.
            EnterKey_GridList = True
            'Prevent Double Tab in List Price
            CurCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Finds the target column before any recalculation changes the grid. Example: current
            ' column 5, column 6 hidden, column 7 visible with grdTypes(7) = 1 gives CurCol = 7.
            ' If no column qualifies, CurCol keeps the current column.
            For UPPRptr = (CurCol + 1) To KpGridW1.Grid.ColumnCount - 1
                ' Both visibility and a grdTypes value of exactly 1 are needed. Because VB's And
                ' does not short-circuit, grdTypes is indexed for every column checked, so it must
                ' have an entry for each column index.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(UPPRptr).Visible = True And grdTypes(UPPRptr) = 1 Then
                    CurCol = UPPRptr
                    Exit For
                End If
            Next
            'Prevent Double Tab in List Price


            If Len(ListPriceOn.ListBox1.Text) > 0 Then
                ' A non-empty list text means an entry is selected. The text is copied into the
                ' list's own text box, the current cell and the PerUnitSelection column, so all
                ' three agree before the prices are recalculated.
                ListPriceOn.TextBox1.Text = ListPriceOn.ListBox1.Text
                KpGridW1.Grid.CurrentCell.Value = ListPriceOn.TextBox1.Text
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = ListPriceOn.TextBox1.Text
                Dim rData2 As NewMasterService.udtMasterItem
                ' Loads the item's master record using the code looked up from the item name in
                ' the row. It is needed only for the price-application setting and the stored
                ' main, alternate and sub prices read below.
                rData2 = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6, 0), KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, False, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)

                ' The item's sale price is reloaded only when SalePriceAppON is 3 and the voucher
                ' is one of the four sale-side types. Otherwise the row keeps the rates already in
                ' it.
                If rData2.SalePriceAppON = 3 And (InventryVchtype = vchtype.Sales Or InventryVchtype = vchtype.SalesChallan Or InventryVchtype = vchtype.DebitNote Or InventryVchtype = vchtype.POSSales) Then

                    ' Picks the stored price that matches the row's unit, checking main, then
                    ' alternate, then sub. The first match wins, so if two unit names are equal,
                    ' the earlier one supplies the price. If none match, nothing is written.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        ' The list price column and the rate column get the same value, formatted
                        ' to the configured item price decimals.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(rData2.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(rData2.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(rData2.AltSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(rData2.AltSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(rData2.SubSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(rData2.SubSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                End If

                ' Mirror of the sale branch for the four purchase-side voucher types, driven by
                ' PurPriceAppON and using the stored purchase prices.
                If rData2.PurPriceAppON = 3 And (InventryVchtype = vchtype.Purchase Or InventryVchtype = vchtype.PurchaseChallan Or InventryVchtype = vchtype.CreditNote Or InventryVchtype = vchtype.POSPurchase) Then

                    ' Same main, alternate, sub matching order as the sale branch above.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(rData2.MainPurPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(rData2.MainPurPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(rData2.AltPurPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(rData2.AltPurPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(rData2.SubPurPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(rData2.SubPurPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                End If

                ' Recalculates the row from its quantity column once the new price unit and rates
                ' are in place.
                Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)

            End If

            ' When the list was opened on the PerUnitSelection column itself, the same
            ' recalculation runs here as well. If the list also had text, Update_GridValues
            ' therefore runs twice for this key press.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PerUnitSelection Then
                Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
            End If
            ' Everything in this block applies only when the current cell is the unit column. Its
            ' value is the unit the user just settled on.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
                ' The chosen unit is compared with the row's main, alternate and sub unit names in
                ' that order, and only the first equal one is handled.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.CurrentCell.Value Then
                    ' Main Unit
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        ' The unit is main but prices are per alternate unit, so the amount is the
                        ' rate times the alternate quantity. Example: rate 10 and alternate
                        ' quantity 24 give NetAmt 240.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' Skipped when NetAmt is zero. Otherwise the net price per main unit is
                        ' NetAmt divided by MainQty at 2 decimals, e.g. 240 / 2 = 120. MainQty
                        ' must be nonzero here.
                        If Not Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                        End If
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        ' Prices per main unit: the main-unit list price is just the current rate.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                    ' When the main unit is chosen, the sub-unit list price is cleared.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = 0


                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.CurrentCell.Value Then

                    ' Chosen unit is the alternate unit. If prices are per main unit, the
                    ' alternate price is derived from the main-unit list price through ConFAU.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        ' The direction of the conversion comes from the ConFTypeAU text. When it
                        ' reads "alternate/main", the main price is divided, otherwise it is
                        ' multiplied. Example: ListPriceMU 120 and ConFAU 12 give 10 in the first
                        ' case and 1440 in the second.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        ' Prices already per alternate unit, so the rate is used unchanged.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                    ' The net per-unit price follows the alternate-unit list price, and the
                    ' entered quantity becomes the alternate quantity at 2 decimals.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.CurrentCell.Value Then
                    ' Chosen unit is the sub unit: the net per-unit price is the sub-unit list
                    ' price, and the entered quantity becomes the sub quantity at the configured
                    ' sub-unit decimals.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If

                ' Copies the entered quantity and free quantity into the columns of whichever unit
                ' the row's Unit cell matches, checking main, then alternate, then sub. The other
                ' units' columns keep their values.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                End If
                ' Cell-level and then grid-level recalculation from the quantity column, run only
                ' after the unit-specific quantity cells above are filled.
                GridCellEditCalculate(GrdTag_Qty, 0, False)
                GridEditCalculate(GrdTag_Qty, 0, False)

                flgSelect = False
                ' First case for the dialog: a unit is set, the alternate quantity column is
                ' hidden, the item has a distinct alternate unit, and the row is in its main unit.
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) > 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    flgSelect = True
                ElseIf Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) > 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    flgSelect = True
                End If
                If flgSelect = True Then

                    KpGridW1.Focus()

                    ' Cleared before the dialog opens. Nothing in this method sets it to 1, so the
                    ' copy-back block further down runs only if it is changed elsewhere while the
                    ' dialog is showing.
                    YesNoClick = 0
                    ' The alternate-unit part of the dialog is shown when the grid has no visible
                    ' alternate quantity column and the row is not already in the alternate unit.
                    ' If neither this nor the next condition holds, ShowAltUnit is left as it was.
                    If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False) Then
                        frmQtyOtherUnit.ShowAltUnit = True

                    ElseIf (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)) Then
                        frmQtyOtherUnit.ShowAltUnit = False
                    End If

                    ' Same rule for the sub-unit part, using the sub quantity and sub unit
                    ' visibility. If neither condition holds, ShowSubUnit is left as it was.
                    If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible = False) Then
                        frmQtyOtherUnit.ShowSubUnit = True
                    ElseIf (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)) Then
                        frmQtyOtherUnit.ShowSubUnit = False
                    End If
                    ' The free-quantity inputs in the dialog follow the visibility of the grid's
                    ' free-quantity cell.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Visible = True Then
                        frmQtyOtherUnit.ShowFreeQty = True
                    Else
                        frmQtyOtherUnit.ShowFreeQty = False
                    End If
                    ' Hands the row's quantities, conversion factors, prices and unit names to the
                    ' dialog. The dialog receives MainQty as its quantity and the main unit as its
                    ' unit, whatever unit the row is in.
                    frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    ' Conversion factors are passed through KPCurrencyFormat using the
                    ' alternate-quantity decimals for ConFAU and the sub-unit decimals for ConFSU.
                    frmQtyOtherUnit.AltConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                    frmQtyOtherUnit.SubConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)


                    frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                    frmQtyOtherUnit.GrdTag_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    frmQtyOtherUnit.GrdTag_AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    frmQtyOtherUnit.GrdTag_SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                    frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                    frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                    ' The dialog is told whether quantity and price come from a formula, using the
                    ' voucher's EnableMultiline setting.
                    frmQtyOtherUnit.QtyPriceFromFormulla = VchSer.udtMasterConfigAddFld.EnableMultiline
                    ' Places the dialog 50 pixels below the top of the current cell, measured in
                    ' the form's coordinates. Example: cell top 120 inside a grid whose top is 80
                    ' gives 250.
                    frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ' The price list is hidden before the modal dialog opens so it does not stay
                    ' over the grid.
                    ListPriceOn.Visible = False
                    EnterKey_NotValid = True
                    frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
                    frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal
                    ' Tells the dialog when the row holds a negative main quantity.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                        frmQtyOtherUnit.tmpNegativeQty = True
                    Else
                        frmQtyOtherUnit.tmpNegativeQty = False
                    End If

                    EnterKey_NotValid = False

                    Dim ItemData As NewMasterService.udtMasterItem

                    ' Reloads the item by the code stored for this grid row, with the third
                    ' argument True rather than the False used in the earlier load, to read
                    ' ParameterDet for the dialog.
                    ItemData = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, True, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)
                    frmQtyOtherUnit.ItemParameterEnable = ItemData.ParameterDet
                    ' Modal: execution stops here until the dialog closes. The dialog is then
                    ' disposed, so its results are read afterwards from the tmp* values and
                    ' YesNoClick, not from its controls.
                    frmQtyOtherUnit.ShowDialog(Me)
                    frmQtyOtherUnit.Dispose()


                    ' If the dialog left the quantity at zero and the sub conversion reads
                    ' "alternate/sub", the quantity is rebuilt from the sub quantity. Example:
                    ' tmpSubQty 36 and ConFAU 12 give Qty and MainQty 3.
                    If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2) ' tmpqty float show problem solve
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        End If
                    End If

                    ' The dialog's results are accepted only when YesNoClick is 1. Otherwise the
                    ' row keeps the values it had before the dialog.
                    If YesNoClick = 1 Then


                        ' Writes back the alternate and sub conversion factors, quantities, free
                        ' quantities and prices the dialog produced. The factors and quantities
                        ' use the configured decimals, while the free quantities and prices use 2.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(tmpAltFreeQty, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2)

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(tmpSubFreeQty, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpSubPrice, 2)
                        ' A positive sub price makes the sub quantity the basis of the amount.
                        ' Example: 24 sub units at 5 give NetAmt 120 and, with Qty 2, a net price
                        ' of 60. NetAmt is computed again further down.
                        If tmpSubPrice > 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                        ' Rederives the net per-unit price from the main-unit list price according
                        ' to the row's unit. For the main unit it is the list price itself.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then ' part 1
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            ' Alt unit
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            ' Sub Unit
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                Else
                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        ' The first step's result is formatted before the second
                                        ' step, so rounding to the item price decimals happens
                                        ' between the two conversions.
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    Else
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    End If

                                End If
                            Else
                                ' A "main/sub" factor multiplies the main price by ConFSU
                                ' directly.
                                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    Else
                                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        Else
                                            ' When ConFTypeAU matches neither form, only ConFAU is
                                            ' applied, with no ConFSU step.
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        End If

                                    End If

                                Else
                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                    End If
                                End If
                            End If

                            ' In the sub-unit case, the entered quantity also becomes the sub
                            ' quantity at sub-unit decimals.
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If


                        ' The amount is the rederived net per-unit price times the quantity,
                        ' replacing the amount set from the sub price above. Example: net price 60
                        ' and Qty 2 give 120.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                        If tmpSubPrice > 0 Then
                            ' With a positive sub price, the main-unit list price is rebuilt from
                            ' the sub total. The second assignment replaces the first, so the
                            ' value kept is the sub total divided by MainQty.
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            ' When prices are per alternate unit, the alternate price and net
                            ' price become ConFSU times the sub price, e.g. 10 x 5 = 50. NetAmt
                            ' above was computed before this change.
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * tmpSubPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * tmpSubPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                            End If
                        End If
                        ' The all-unit list price follows the final net price, and AfterDiscount
                        ' takes the main-unit list price. The row is then recalculated from the
                        ' sub quantity column.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                        GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If

                End If

            End If

            ' Reapplies the row's settings from the main quantity column, whether or not the
            ' dialog ran.
            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, GrdTag_MainQty, 0)

            ' The temporary bin record is kept only when bin tracking is off and the voucher is
            ' neither production nor stock journal.
            If Not GlobalConstant.ConfInventoryVij.EnableBin And (Not (InventryVchtype = vchtype.Production) And Not (InventryVchtype = vchtype.StockJournal)) Then
                ' Deletes any earlier record for this form and row before inserting, so pressing
                ' Enter again leaves one record per row. GridSrNo is the 1-based row number, and
                ' quotes in FormID are doubled so it stays one SQL literal.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & Replace(FormID, "'", "''") & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
                If txtMatCent2.Visible = False Then
                    ' Inserts by column position with no column list, so the value order must
                    ' match VchBinItem. Quantities include the free quantity of the same unit, and
                    ' NetAmt fills three amount positions. CDbl requires the quantity and amount
                    ' cells to hold numbers.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", " & 1 & "  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' Same insert as above, except the second bin code is derived from the
                    ' voucher's party rather than the row's material centre. This applies when the
                    ' second material centre box is visible.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", " & 1 & "  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
            End If
            ' Lets the row-change logic update the row for the current column before the cursor
            ' moves.
            loadGridChanges(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, False)

            ' And binds tighter than Or, so this reads (current column is not CurCol and not 75)
            ' or CurCol is beyond 75. When neither holds, the cursor goes to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or CurCol > 75 Then
                ' CurCol holds the column found by the scan at the top (or the current column when
                ' none was found), so the target is the cell found before any recalculation ran.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurCol)
                ' The flag is set before focus returns to the grid, so grid handlers that run on
                ' focus see the Enter processing as finished.
                tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            Else
                ' Moves to the first cell of the following row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            End If
            ' The list is hidden again, and the flag and focus are reasserted after both branches.
            ListPriceOn.Visible = False
            tmptestEnter_ProcessComplete = True

            KpGridW1.Focus()
            ' Processes pending window messages so the focus change and the new current cell take
            ' effect before the handler returns.
            System.Windows.Forms.Application.DoEvents()

        End If

    End Sub

End Class
