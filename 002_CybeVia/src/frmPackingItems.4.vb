' Fills consecutive grid rows of the packing-items form with the raw materials listed in a bill of
' materials, pricing each row from its item master and scaling its quantity to the requested main
' quantity. For each component, the code writes the item name into the row and makes that row's
' name cell current, so every later CurrentRow reference points at it. It then loads the item
' master and stock balance and, only for a row whose main quantity is still empty, fills default
' quantities, unit names, conversion factors, conversion labels and a voucher-type price. After
' that, list prices for main, alternate and sub units are derived from whichever unit the purchase
' price applies to, with the conversion labels deciding between multiplying and dividing. The row
' index is passed by reference and moves on one row per component, and F4Setting receives each
' scaled quantity after the row's prices are set.
Imports GALRAZO
Partial Public Class frmPackingItems
    Inherits Form

#Region "F4 Functions In Grid"

    ''' <summary>
    ''' tmpRow is the first grid row to fill. Because it is ByRef, the caller gets back the index
    ''' just past the last row this method filled, whether the loop ends normally or at an empty
    ''' component slot. F4MainQty is the quantity that every component quantity is scaled to, and it
    ''' defaults to 1.
    ''' </summary>
    Private Sub F4BomSetting(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1)
        ' The BOM is looked up by name, so the name must resolve through MasterName2Code to a BOM
        ' master code.
        Dim tmpBOM As MasterConfig.udtMasterBOM = C_MConfig.LoadBOMMaster(C_MS.MasterName2Code(tmpBomName, C_MS.MasterType.BOMMaster))
        ' Indexes run from 0 to UBound minus 1, so the array's final slot is never visited.
        For cntF4 As Integer = 0 To UBound(tmpBOM.udtMasterBOMRawConsumedDetails) - 1
            ' A zero MasterCode ends the whole method, not just the loop. Later slots are ignored,
            ' and tmpRow is not advanced for the empty slot, so it stays on the first unfilled
            ' row.
            If (tmpBOM.udtMasterBOMRawConsumedDetails(cntF4).MasterCode = 0) Then Exit Sub

            ' The component code is turned back into a name for the grid, and that name also goes
            ' into the ListMaster text box.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Name).Value = C_MS.MasterCode2Name(tmpBOM.udtMasterBOMRawConsumedDetails(cntF4).MasterCode)
            ListMaster.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Name).Value
            ' Making this cell current is what ties every CurrentRow.Index below to tmpRow.
            ' Without it, all following reads and writes would hit whichever row was current
            ' before.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Name)


            ' The item master is reloaded by the name just written into the cell, not by the
            ' component's code, so the code-to-name-to-code round trip must resolve to the same
            ' item.
            Dim ItemMasterHandle As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, C_MS.MasterType.ItemMaster))

            ' getBal is shared form state and is overwritten for each component. It uses the
            ' form's MCCode, Dated and tmpVchCode, so lblStk ends up showing the balance of the
            ' last component processed.
            getBal = C_MS.GetStk_BalanceBudle(ItemMasterHandle.MasterCode, MCCode, Dated, tmpVchCode)
            lblStk.Text = getBal.StkBalanceString

            ' The label is only ever shown here, never hidden, so once one component makes it
            ' visible it stays visible for later components that keep no stock.
            If ItemMasterHandle.MaintainStk And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry Then lblStk.Visible = True

            ListMaster.Visible = False

            ' An empty main quantity marks a row that has not been filled yet. Only such rows get
            ' the defaults below; rows already holding a quantity keep their quantities, units,
            ' labels and prices, but the list-price block further down still runs for them.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(ItemMasterHandle.MainUnit)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(ItemMasterHandle.AltUnit)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(ItemMasterHandle.SubUnit)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(ItemMasterHandle.AltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(ItemMasterHandle.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value = KPCurrencyFormat(0)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(0)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0)

                ' The AU label is written as "numerator/denominator" from the unit names. The
                ' list-price block later compares it against these exact two forms, so changing
                ' this format would stop those branches from matching.
                If ItemMasterHandle.AltConType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = 0
                ' MRP starts at "0.00" and keeps that value if PurPriceAppON is outside 0 to 2.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration).Value = ""

                ' The MRP unit is chosen by the purchase-price flag, not a separate MRP flag, and
                ' the figure is copied unconverted.
                If ItemMasterHandle.PurPriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(ItemMasterHandle.MainMRPPrice)
                ElseIf ItemMasterHandle.PurPriceAppON = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(ItemMasterHandle.AltMRPPrice)
                ElseIf ItemMasterHandle.PurPriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(ItemMasterHandle.SubMRPPrice)
                End If


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(ItemMasterHandle.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' SubConType 0 to 3 give Sub/Alt, Alt/Sub, Sub/Main and Main/Sub. Any other value
                ' leaves the SU label as it was, which later sends this row to the final Else
                ' branches of the sub-price chains.
                If ItemMasterHandle.SubConType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                ElseIf ItemMasterHandle.SubConType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                ElseIf ItemMasterHandle.SubConType = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                ElseIf ItemMasterHandle.SubConType = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                End If
                ' For sales (POS sales included), all three price cells get the same figure, taken from
                ' whichever unit SalePriceAppON names, with no unit conversion.
                If VchType = 9 Then
                    If ItemMasterHandle.SalePriceAppON = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(ItemMasterHandle.MainSalePrice)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(ItemMasterHandle.MainSalePrice)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(ItemMasterHandle.MainSalePrice)
                    ElseIf ItemMasterHandle.SalePriceAppON = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(ItemMasterHandle.AltSalePrice)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(ItemMasterHandle.AltSalePrice)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(ItemMasterHandle.AltSalePrice)
                    ElseIf ItemMasterHandle.SalePriceAppON = 2 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(ItemMasterHandle.SubSalePrice)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(ItemMasterHandle.SubSalePrice)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(ItemMasterHandle.SubSalePrice)
                    End If
                End If
                ' Voucher types 2, 3 and 5 take the purchase price instead, always expressed per
                ' main unit.
                If VchType = 2 Or VchType = 3 Or VchType = 5 Then
                    If ItemMasterHandle.PurPriceAppON = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(ItemMasterHandle.MainPurPrice)
                    ElseIf ItemMasterHandle.PurPriceAppON = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(ItemMasterHandle.AltPurPrice)
                        ' With AltConType 0 the alternate price is multiplied, so AltPurPrice 10
                        ' and AltConFact 12 give a main price of 120. Any other type divides,
                        ' giving 10 / 12, about 0.83. The unconverted figure written just above is
                        ' replaced at once.
                        If ItemMasterHandle.AltConType = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(ItemMasterHandle.AltPurPrice * ItemMasterHandle.AltConFact)
                        Else
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(ItemMasterHandle.AltPurPrice / ItemMasterHandle.AltConFact)
                        End If
                    ElseIf ItemMasterHandle.PurPriceAppON = 2 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(ItemMasterHandle.SubPurPrice)
                    End If
                    ' GrdPrice copies the formatted main price, and this happens only for the
                    ' purchase voucher types.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value
                End If
            End If
            ' The rest of the loop body runs for every component row, whether or not the defaults
            ' were applied. It derives list prices for all three units starting from the unit that
            ' PurPriceAppON names.
            If ItemMasterHandle.PurPriceAppON = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(ItemMasterHandle.MainPurPrice)
                ' With an "Alt/Main" label, one main unit holds AltConFact alternate units, so a
                ' main price of 120 with factor 12 gives an alternate price of 10. The "Main/Alt"
                ' label multiplies instead. If neither label matches, ListPriceAU keeps its
                ' earlier value.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(ItemMasterHandle.MainPurPrice / ItemMasterHandle.AltConFact)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(ItemMasterHandle.MainPurPrice * ItemMasterHandle.AltConFact)
                End If
                ' The sub price is derived from the main price for the Sub/Main and Main/Sub
                ' labels, and from the alternate price otherwise. The alternate price must
                ' therefore already be set above, because the Alt/Sub branch and the final Else
                ' read it back from the cell.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / ItemMasterHandle.SubConFact)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * ItemMasterHandle.SubConFact)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * ItemMasterHandle.SubConFact)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / ItemMasterHandle.SubConFact)
                End If
            ElseIf ItemMasterHandle.PurPriceAppON = 1 Then
                ' With the purchase price on the alternate unit, the alternate list price is taken
                ' as is and the main price is derived from it using the same labels as the mode-0
                ' block.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(ItemMasterHandle.AltPurPrice)




                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(ItemMasterHandle.AltPurPrice * ItemMasterHandle.AltConFact)



                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(ItemMasterHandle.AltPurPrice / ItemMasterHandle.AltConFact)
                End If

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / ItemMasterHandle.SubConFact)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' For Alt/Sub, this mode multiplies the master's AltPurPrice directly rather
                    ' than reading the cell. The final Else likewise divides that raw figure.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(ItemMasterHandle.AltPurPrice * ItemMasterHandle.SubConFact)

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * ItemMasterHandle.SubConFact)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(ItemMasterHandle.AltPurPrice / ItemMasterHandle.SubConFact)
                End If
            ElseIf ItemMasterHandle.PurPriceAppON = 2 Then
                ' The alternate list price is cleared first. Only the Alt/Sub and Else branches
                ' fill it before the recomputation below; the other two branches leave it at zero
                ' until then.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(0)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(ItemMasterHandle.SubPurPrice)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ' For a Sub/Main label, a sub price of 2 with SubConFact 5 gives a main price
                    ' of 10. The main price is computed straight from the sub price, without going
                    ' through the alternate unit.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value * ItemMasterHandle.SubConFact)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' For Alt/Sub, the sub price is divided to reach the alternate price, and the
                    ' main price is then built from that figure using the AU label's direction.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(ItemMasterHandle.SubPurPrice / ItemMasterHandle.SubConFact)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * ItemMasterHandle.AltConFact)

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / ItemMasterHandle.AltConFact)
                    End If
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' Main/Sub is the inverse of Sub/Main: a sub price of 2 with factor 5 gives a
                    ' main price of 0.40.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / ItemMasterHandle.SubConFact)
                Else
                    ' Any other SU label is treated as Sub/Alt: a sub price of 2 with SubConFact 5
                    ' gives an alternate price of 10. With an Alt/Main label and AltConFact 12,
                    ' the main price then comes out at 120.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(ItemMasterHandle.SubPurPrice * ItemMasterHandle.SubConFact)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * ItemMasterHandle.AltConFact)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / ItemMasterHandle.AltConFact)
                    End If
                End If
                ' The alternate price is recomputed from the main price, overwriting any value set
                ' above and filling it for the Sub/Main and Main/Sub branches. In the Sub/Alt
                ' example, a main price of 120 divided by 12 gives 10 again.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) / ItemMasterHandle.AltConFact)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * ItemMasterHandle.AltConFact)
                End If

                ' This step, the zeroed amounts and the two recalculation calls are inside the
                ' PurPriceAppON = 2 branch only. For modes 0 and 1, no grid recalculation is
                ' triggered here.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0)
                ' The edit calculation for the main-price column runs on the current row before
                ' RecalculateGrid, so the row's own figures are settled before the whole grid is
                ' recalculated.
                Call GridCellEditCalculate(GrdTag_MainPrice)
                RecalculateGrid()
            End If

            ' The component quantity is scaled by the requested main quantity over the BOM's base
            ' quantity. For example, a base of 10, a component quantity of 4 and F4MainQty of 5
            ' give 5 × 4 / 10 = 2.
            F4Setting(F4MainQty * tmpBOM.udtMasterBOMRawConsumedDetails(cntF4).Qty / tmpBOM.Qty)


            ' DoEvents lets the form process pending window messages, such as repaints, between
            ' components while this loop holds the UI thread.
            System.Windows.Forms.Application.DoEvents()
            ' Moving to the next row only after the current one is complete keeps each component
            ' on its own row. Because tmpRow is ByRef, the caller sees the final position.
            tmpRow = tmpRow + 1
        Next

    End Sub

#End Region

End Class
