' Expands a bill of materials into consecutive rows of the form's item grid, one row per raw item
' the BOM consumes. F4BomSetting writes each item's name into the row at tmpRow and makes that row
' current, then does every other read and write through CurrentRow, so the current-cell step must
' come first. Rows without a main quantity get default quantities, unit names, conversion labels,
' MRP and prices from the item master. List prices per unit are then derived through those labels.
' Each row ends with F4Setting on a quantity scaled from the BOM, and tmpRow advances by reference
' so the caller learns the next free row.
Imports System.Data.SqlClient
Imports GALRAZO.DateTimeV21
Imports GALRAZO.TransactionV21._2
Imports GALRAZO.CustomEventArgs
Imports GALRAZO.MessagesV21

Imports GALRAZO.General.MI
Imports GALRAZO.General1V21
Imports CybeVia.ModGlobal

Partial Public Class frmConfigBundleSale
    Inherits Form

#Region "F4BOM Setting (CheckBOMItemInGrid)"
    ''' <summary>
    ''' Fills grid rows starting at tmpRow with the raw items consumed by the BOM named tmpBomName,
    ''' one row per item. Because tmpRow is ByRef, it ends on the row after the last one written.
    ''' F4MainQty multiplies every quantity handed to F4Setting, and with the default 1 each row
    ''' gets the BOM's own ratio. tmpBomName is only read. The grid must already hold a row at every
    ''' index the loop reaches, since Rows(tmpRow) is indexed directly.
    ''' </summary>
    Private Sub F4BomSetting(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1)
        ' The BOM is resolved by name through MasterName2Code with the BillOfMaterail master type.
        ' The loaded record supplies both the consumed-item array and the BOM quantity used later
        ' as the divisor in the F4Setting quantity.
        Dim tmpMasterBOM As GALRAZO.MasterConfig.udtMasterBOM = C_MConfig.LoadBOMMaster(C_MS.MasterName2Code(tmpBomName, ConstMasters.BillOfMaterail))
        ' Indexes run from 0 to UBound minus 1, so for an array whose upper bound is 4 the loop
        ' visits slots 0 through 3 and never reads slot 4.
        For tmpBOMItemRow As Integer = 0 To UBound(tmpMasterBOM.udtMasterBOMRawConsumedDetails) - 1
            ' A MasterCode of 0 ends the whole method, not just this item. Later entries are
            ' skipped, and tmpRow stays on the first unused row.
            If tmpMasterBOM.udtMasterBOMRawConsumedDetails(tmpBOMItemRow).MasterCode = 0 Then
                Exit Sub
            Else
                ' The name is written first because the item master below is loaded back from this
                ' cell's text, not from the BOM entry's code directly.
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Name).Value = GlobalConstant.C_MS.MasterCode2Name(tmpMasterBOM.udtMasterBOMRawConsumedDetails(tmpBOMItemRow).MasterCode)
                ' Keeps ListMaster.TextBox1 holding the same text as the name cell just written.
                ListMaster.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Name).Value
                ' Making this cell current is what ties the rest of the loop body to tmpRow. Every
                ' following read and write goes through CurrentRow.Index, so moving this line
                ' later, or anything changing the current cell meanwhile, would send the values to
                ' another row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Name)
                ' The item is resolved from the cell text with the Item master type, so the round
                ' trip code to name to code must give back an item code. Its fields drive all
                ' defaults and prices below.
                Dim tmpMaster As GALRAZO.NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, ConstMasters.Item))
                ' The stock balance is fetched for the item against the form-level MCCode, Dated
                ' and tmpVchCode, and kept in the class field getBal.
                getBal = C_MS.GetStk_BalanceBudle(tmpMaster.MasterCode, MCCode, Dated, tmpVchCode)
                lblStk.Text = getBal.StkBalanceString
                ' The label is only ever made visible here. When the item does not maintain stock
                ' or the setting is off, lblStk keeps whatever visibility it already had while its
                ' text still changes.
                If tmpMaster.MaintainStk And ConfInventoryVij.ShowItemsCurrentBalanceVchEntry Then lblStk.Visible = True

                ListMaster.Visible = False
                ' An empty MainQty marks a row that has not been set up yet, and only such rows
                ' get default quantities, units, conversion labels, MRP and prices. A row that
                ' already has a quantity keeps its values and goes straight to the list-price step
                ' and F4Setting.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(tmpMaster.MainUnit)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(tmpMaster.AltUnit)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(tmpMaster.SubUnit)
                    ' Conversion factors are stored as formatted text using the alternate and sub
                    ' decimal settings. The list-price steps below read the factors from
                    ' tmpMaster, not from these cells.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(CStr(tmpMaster.AltConFact), ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(CStr(tmpMaster.SubConFact), ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    ' The AU label records the direction of the alternate conversion as two unit
                    ' names joined by a slash. AltConType 0 gives Alt/Main, for example Box/Pcs,
                    ' and any other value gives Main/Alt. The list-price code compares against
                    ' these exact strings, so changing the separator or order here changes which
                    ' branch runs below.
                    If tmpMaster.AltConType = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    End If

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration).Value = ""

                    ' SalePriceAppON picks which unit's MRP fills the cell: 0 main, 1 alternate, 2
                    ' sub. Any other value leaves the 0.00 written just above.
                    If tmpMaster.SalePriceAppON = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMaster.MainMRPPrice, 2)   ' MRP Shows according to MasterForm Value
                    ElseIf tmpMaster.SalePriceAppON = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMaster.AltMRPPrice, 2)   ' MRP Shows according to MasterForm Value
                    ElseIf tmpMaster.SalePriceAppON = 2 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMaster.SubMRPPrice, 2)   ' MRP Shows according to MasterForm Value
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(CStr(tmpMaster.SubConFact), ConfInventoryVij.SubUnitDecimal)
                    ' subConType 0 to 3 map to Sub/Alt, Alt/Sub, Sub/Main and Main/Sub. Any other
                    ' value leaves ConFTypeSU as it was, which then falls into the final Else of
                    ' the list-price branches below.
                    If tmpMaster.subConType = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    ElseIf tmpMaster.subConType = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    ElseIf tmpMaster.subConType = 2 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    ElseIf tmpMaster.subConType = 3 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    End If
                    ' For a sale challan all three price cells start from the single sale price
                    ' chosen by SalePriceAppON, with no unit conversion. Other voucher types leave
                    ' them unset here.
                    If VchType = eVchType.SaleChallan Then
                        If tmpMaster.SalePriceAppON = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpMaster.MainSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(tmpMaster.MainSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(tmpMaster.MainSalePrice, 2)
                        ElseIf tmpMaster.SalePriceAppON = 1 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpMaster.AltSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(tmpMaster.AltSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(tmpMaster.AltSalePrice, 2)
                        ElseIf tmpMaster.SalePriceAppON = 2 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpMaster.SubSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(tmpMaster.SubSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(tmpMaster.SubSalePrice, 2)
                        End If
                    End If
                    ' This second SaleChallan block runs straight after the first and overwrites
                    ' MainPrice with a purchase price. AltPrice and SubPrice keep the sale price,
                    ' while MainPrice and GrdPrice end up on the purchase side.
                    If VchType = eVchType.SaleChallan Then
                        If tmpMaster.SalePriceAppON = 0 Then       ' Cost Price Shows according to MasterForm Value
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpMaster.MainPurPrice, 2)
                        ElseIf tmpMaster.SalePriceAppON = 1 Then   ' Cost Price Shows according to MasterForm Value
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpMaster.AltPurPrice, 2)
                            ' The alternate purchase price is converted to the main unit with the
                            ' same direction rule as the AU label: AltConType 0 multiplies and
                            ' otherwise it divides. With AltPurPrice 10 and AltConFact 12, type 0
                            ' gives 120.00 and any other type gives 10 / 12 = 0.83.
                            If tmpMaster.AltConType = 0 Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpMaster.AltPurPrice * tmpMaster.AltConFact, 2)
                            Else
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpMaster.AltPurPrice / tmpMaster.AltConFact, 2)
                            End If
                        ElseIf tmpMaster.SalePriceAppON = 2 Then    ' Cost Price Shows according to MasterForm Value 
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpMaster.SubPurPrice, 2)
                        End If
                        ' GrdPrice copies the text now in MainPrice, which is the purchase-based
                        ' figure from the branch above, or whatever MainPrice already held when
                        ' SalePriceAppON is outside 0 to 2.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value
                    End If
                End If
                ' This runs for every processed row, new or not, anchored on the purchase price of
                ' the unit PurPriceAppON selects. The other two units are derived by matching the
                ' ConFType labels against unit-name strings built on the spot. For rows that
                ' already had a quantity, those labels and unit names are whatever the row already
                ' held.
                If tmpMaster.PurPriceAppON = 0 Then    ' List Price Shows according to MasterForm Value for Merc Switch
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpMaster.MainPurPrice, 2)
                    ' Alt/Main divides the main price by AltConFact to get the alternate price,
                    ' and Main/Alt multiplies. If the label matches neither, ListPriceAU keeps its
                    ' previous value. Example: MainPurPrice 120 and AltConFact 12 under Alt/Main
                    ' give ListPriceAU 10.00.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpMaster.MainPurPrice / tmpMaster.AltConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpMaster.MainPurPrice * tmpMaster.AltConFact, 2)
                    End If
                    ' The sub price comes from ListPriceMU or ListPriceAU depending on the SU
                    ' label. These reads take formatted text back out of the cells, so the
                    ' arithmetic relies on late-bound conversion of that text to a number. The
                    ' final Else covers Sub/Alt and any unrecognised label.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / tmpMaster.SubConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * tmpMaster.SubConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * tmpMaster.SubConFact, 2)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / tmpMaster.SubConFact, 2)
                    End If
                ElseIf tmpMaster.PurPriceAppON = 1 Then  ' List Price Shows according to MasterForm Value for Merc Switch
                    ' With PurPriceAppON 1 the alternate purchase price is the anchor, and the
                    ' main price uses the inverse operations of branch 0. For example, AltPurPrice
                    ' 10 and AltConFact 12 under Alt/Main give ListPriceMU 120.00.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpMaster.AltPurPrice, 2)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpMaster.AltPurPrice * tmpMaster.AltConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpMaster.AltPurPrice / tmpMaster.AltConFact, 2)
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / tmpMaster.SubConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        ' Here and in the Else the sub price is computed from AltPurPrice on
                        ' tmpMaster rather than from the ListPriceAU cell, which holds the same
                        ' value rounded to two decimals.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpMaster.AltPurPrice * tmpMaster.SubConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * tmpMaster.SubConFact, 2)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpMaster.AltPurPrice / tmpMaster.SubConFact, 2)
                    End If
                ElseIf tmpMaster.PurPriceAppON = 2 Then    ' List Price Shows according to MasterForm Value for Merc Switch
                    ' With PurPriceAppON 2 the sub purchase price is the anchor. ListPriceAU is
                    ' first set to 0 and gets a real value either inside the Alt/Sub and Sub/Alt
                    ' cases or from the AU recomputation after them.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpMaster.SubPurPrice, 2)

                    ' Example: SubPurPrice 5 and SubConFact 10 under Sub/Main give ListPriceMU
                    ' 50.00, while under Main/Sub the same inputs give 0.50.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value * tmpMaster.SubConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        ' For Alt/Sub the alternate price comes first (5 / 10 = 0.50 with the
                        ' numbers above), and the main price is then derived from it through the
                        ' AU label. If that label matches neither form, ListPriceMU keeps its
                        ' earlier value.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpMaster.SubPurPrice / tmpMaster.SubConFact, 2)
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * tmpMaster.AltConFact, 2)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / tmpMaster.AltConFact, 2)
                        End If
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / tmpMaster.SubConFact, 2)
                    Else
                        ' This Else covers Sub/Alt and any unrecognised label. The alternate price
                        ' is SubPurPrice times SubConFact, then converted to main as in the
                        ' Alt/Sub case.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpMaster.SubPurPrice * tmpMaster.SubConFact, 2)
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * tmpMaster.AltConFact, 2)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / tmpMaster.AltConFact, 2)
                        End If
                    End If
                    ' ListPriceAU is recomputed from the main price last. For the Sub/Main and
                    ' Main/Sub cases this replaces the 0 written at the start of the branch, and
                    ' for the other two it replaces the value just set. Continuing the Sub/Main
                    ' example, ListPriceMU 50.00 with AltConFact 4 under Alt/Main gives
                    ' ListPriceAU 12.50.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) / tmpMaster.AltConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * tmpMaster.AltConFact, 2)
                    End If
                    ' Only the PurPriceAppON 2 path copies the list price into GrdPrice, zeroes
                    ' Amount and GrdAmount, and calls the two recalculations. Paths 0 and 1 do not
                    ' touch those cells or make these calls here.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    ' The per-cell calculation for the MainPrice column tag runs before the
                    ' grid-wide recalculation, and both run while tmpRow is the current row.
                    GridCellEditCalculate(GrdTag_MainPrice)
                    RecalculateGrid()
                End If
                ' F4Setting receives F4MainQty times the item Qty divided by the BOM Qty. With
                ' F4MainQty 2, item Qty 5 and BOM Qty 10 that is 1, and with the default 1 it is
                ' 0.5. The expression is computed in Double, so a BOM Qty of 0 gives Infinity or
                ' NaN rather than an exception.
                F4Setting(F4MainQty * tmpMasterBOM.udtMasterBOMRawConsumedDetails(tmpBOMItemRow).Qty / tmpMasterBOM.Qty)
                ' DoEvents lets pending window messages run before the next row. Events queued by
                ' the writes above, and any user input, are handled between items.
                System.Windows.Forms.Application.DoEvents()
                ' Advancing the ByRef counter after each written item is what hands the caller the
                ' next free row. An early exit on a zero code leaves it on that row too.
                tmpRow += 1
            End If
        Next
    End Sub
#End Region

End Class
