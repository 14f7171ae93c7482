' Fills one row of the packing-items grid when an item is chosen from the ListMaster pick list
' with Enter, or after an item is created with F3 or changed with Alt+M or Ctrl+M in the modal
' frmItem dialog. The dialog hands the saved item's name back through GlobalConstant.Master_F3 or
' Master_AltM, which the handler reads and then clears so a later key press cannot reuse it. Every
' path that goes on blanks the current row, writes the name into the current cell, and loads the
' item record and its stock balance. It then sets units, conversion-factor labels, MRP and prices,
' derives list prices for all three units from the unit the purchase price applies to, and moves
' the caret on. It relies on form fields shared with the other parts of frmPackingItems, such as
' VchType, MCCode, Dated, tmpVchCode, getBal and the GrdTag_ column indexes.
#Region "Imports"
Imports GALRAZO
#End Region

Partial Public Class frmPackingItems

    ''' <summary>
    ''' Only F3, Alt+M, Ctrl+M and Enter get past the key test below; any other key leaves at once
    ''' without touching the grid.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown


        ' F3 opens frmItem in add mode. Master_F3 is emptied first, so an empty value after the
        ' dialog closes can only mean no item came back.
        If e.KeyCode = Keys.F3 Then
            ' Without the add right the key does nothing at all, not even the Enter behaviour.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""

            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"

            frmItem.ShowDialog(Me)
            ' The name comes back through GlobalConstant rather than through the form, so it can
            ' still be read after Dispose.
            frmItem.Dispose()


            ' Empty means the dialog returned no name, and the grid is left as it was.
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            ' The list is cut down to the new item alone and selected, so the ListBox1.Text read
            ' in the common step below picks it up.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3

            ' Both hand-back values are cleared, so neither leaks into the next F3 or Alt+M.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True


        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            ' Alt+M or Ctrl+M edits the item whose name is in the text box. The name is turned
            ' into a code for the dialog, and an empty Master_AltM afterwards aborts just as with
            ' F3.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ' As with F3, the returned name becomes the only entry in the list and is selected.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""


        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If

        ' Blanks every cell of the current row before refilling it, so nothing from a previously
        ' chosen item survives.
        Dim cn As Integer
        For cn = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cn).Value = ""
        Next

        ' cursor2 becomes the first visible column to the right of the current one. If no such
        ' column is visible it stays at the current column, and the caret move at the end checks
        ' for that.
        Dim cursor2 As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For cn = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cn).Visible = True Then
                cursor2 = cn
                Exit For
            End If
        Next

        ' The selected list entry is the chosen item's name. It goes into the current cell, and
        ' the lookup below reads it back through the GrdTag_Name column.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text

        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridW1.Focus()

        ' Fetches the item record by converting the name in the row's name column back to its
        ' code.
        Dim ItemMaster As NewMasterService.udtMasterItem = GlobalConstant.C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6), , , , 9)

        ' Gets the stock balance for the item under MCCode as of Dated, passing tmpVchCode.
        getBal = GlobalConstant.C_MS.GetStk_BalanceBudle(ItemMaster.MasterCode, MCCode, Dated, tmpVchCode, 0, 0)
        lblStk.Text = getBal.StkBalanceString
        ' The label is shown only when the item keeps stock and the setting asks for balances
        ' during voucher entry. Nothing in this handler hides it again.
        If ItemMaster.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry Then lblStk.Visible = True
        ListMaster.Visible = False

        ' The clearing loop left an empty string in this cell, and VB's = treats an empty string
        ' as equal to Nothing. So the defaults below are written on every pick that reaches this
        ' point.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"


            ' Unit cells hold names converted from the item's unit codes. The label tests further
            ' down compare against these names.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = GlobalConstant.C_MS.MasterCode2Name(ItemMaster.MainUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = GlobalConstant.C_MS.MasterCode2Name(ItemMaster.AltUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = GlobalConstant.C_MS.MasterCode2Name(ItemMaster.SubUnit)
            ' Conversion factors are formatted with the decimals configured for alt and sub
            ' quantities.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(ItemMaster.AltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(ItemMaster.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' Notional rate, notional amount and grid amount start at 0.00; discount and markup
            ' start at 0.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            ' The alt label reads Alt/Main when AltConType is 0 and Main/Alt otherwise. For
            ' example, alt unit BOX and main unit PCS give BOX/PCS.
            If ItemMaster.AltConType = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = 0
            ' MRP starts at 0.00 and is then replaced by the main, alt or sub MRP according to the
            ' purchase-price setting PurPriceAppON, not the sale setting. Any other value keeps
            ' 0.00.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration).Value = ""

            '**************************************************
            If ItemMaster.PurPriceAppON = 0 Then  'Main qty then main prc on
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.MainMRPPrice, 2)
            ElseIf ItemMaster.PurPriceAppON = 1 Then 'Alt qty then Alt prc on
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltMRPPrice, 2)
            ElseIf ItemMaster.PurPriceAppON = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.SubMRPPrice, 2)
            End If


            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(ItemMaster.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' subConType picks one of four labels: Sub/Alt, Alt/Sub, Sub/Main or Main/Sub. Any
            ' other value leaves the cell blank from the clearing loop, which sends the list-price
            ' code below into its final Else branches.
            If ItemMaster.subConType = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            ElseIf ItemMaster.subConType = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            ElseIf ItemMaster.subConType = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            ElseIf ItemMaster.subConType = 3 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            End If

            ' For voucher types 9 and 11, the sale price chosen by SalePriceAppON goes unconverted
            ' into all three price cells.
            If VchType = 9 Or VchType = 11 Then
                If ItemMaster.SalePriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.MainSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.MainSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.MainSalePrice, 2)
                ElseIf ItemMaster.SalePriceAppON = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltSalePrice, 2)
                ElseIf ItemMaster.SalePriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.SubSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.SubSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.SubSalePrice, 2)
                End If

            End If


            ' This runs after the sale-price step. When PurPriceAppON is 0, 1 or 2, the purchase
            ' price replaces the main price set above, while the alt and sub price cells keep the
            ' sale figure.
            If ItemMaster.PurPriceAppON = 0 Then  'Main qty then main prc on
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.MainPurPrice, 2)
            ElseIf ItemMaster.PurPriceAppON = 1 Then 'Alt qty then Alt prc on
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltPurPrice, 2)
                ' With the alt price in force, the main price is derived from it. AltConType 0
                ' multiplies by the factor and any other type divides: an alt price of 10 with
                ' factor 12 gives 120.00 or 0.83.
                If ItemMaster.AltConType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltPurPrice * ItemMaster.AltConFact, 2)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltPurPrice / ItemMaster.AltConFact, 2)
                End If
            ElseIf ItemMaster.PurPriceAppON = 2 Then 'Sub qty then SUB prc on
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.SubPurPrice, 2)
            End If

            ' GrdPrice mirrors the main price chosen for the row.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value
            '***************************************************

        End If

        ' List prices for the main, alt and sub units are recomputed on every pick from the unit
        ' the purchase price applies to. The label cells set above decide whether each step
        ' multiplies or divides.
        If ItemMaster.PurPriceAppON = 0 Then  'Main qty then main prc on
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.MainPurPrice, 2)
            ' With Alt/Main the alt list price is the main price divided by AltConFact; with
            ' Main/Alt it is multiplied. For example, 120 and 12 give 10.00 or 1440.00. A label
            ' matching neither leaves the alt list price blank.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.MainPurPrice / ItemMaster.AltConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.MainPurPrice * ItemMaster.AltConFact, 2)
            End If
            ' Sub/Main divides the main list price and Main/Sub multiplies it, while Alt/Sub
            ' multiplies the alt list price. Any other label, Sub/Alt or blank, divides the alt
            ' list price. The formatted cell strings are turned back into numbers for the
            ' arithmetic.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / ItemMaster.SubConFact), 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * ItemMaster.SubConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * ItemMaster.SubConFact), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / ItemMaster.SubConFact, 2)
            End If
        ElseIf ItemMaster.PurPriceAppON = 1 Then 'Alt qty then Alt prc on
            ' With the alt price in force, the main list price is the alt price multiplied or
            ' divided by AltConFact, depending on the alt label.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltPurPrice, 2)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltPurPrice * ItemMaster.AltConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltPurPrice / ItemMaster.AltConFact, 2)
            End If
            ' The sub list price follows the same label rules as in the main-price case, except
            ' that the Alt/Sub and fallback cases work from AltPurPrice directly.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / ItemMaster.SubConFact), 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltPurPrice * ItemMaster.SubConFact, 2)
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * ItemMaster.SubConFact), 2)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.AltPurPrice / ItemMaster.SubConFact, 2)
                End If
            End If
        ElseIf ItemMaster.PurPriceAppON = 2 Then 'Sub qty then SUB prc on
            ' With the sub price in force, the alt list price starts at 0 and the sub list price
            ' is the sub purchase price. The main and alt prices are then worked back through the
            ' labels.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.SubPurPrice, 2)
            ' For Sub/Main, main = sub × SubConFact; for example, 2 and 6 give 12.00. The alt
            ' price stays 0 until the step after this block.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value * ItemMaster.SubConFact), 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                ' For Alt/Sub, the alt price is the sub price divided by SubConFact, and the main
                ' price is then derived from it through the alt label.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.SubPurPrice / ItemMaster.SubConFact, 2)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * ItemMaster.AltConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / ItemMaster.AltConFact, 2)
                End If
            Else
                ' Main/Sub divides the sub price by SubConFact to get the main price. Any other
                ' label, Sub/Alt or blank, multiplies it into an alt price and derives the main
                ' price from that.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / ItemMaster.SubConFact), 2)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(ItemMaster.SubPurPrice * ItemMaster.SubConFact, 2)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * ItemMaster.AltConFact, 2)

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / ItemMaster.AltConFact, 2)
                    End If
                End If
            End If


            ' Still inside the sub-price case, the alt list price is rebuilt from the main list
            ' price. This fills in the 0 left by the Sub/Main path: a main price of 12 with
            ' Alt/Main and factor 12 gives 1.00.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) / ItemMaster.AltConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * ItemMaster.AltConFact, 2)
            End If

            ' The row's grid price takes the main list price, and both amounts restart at zero
            ' before the recalculation below.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)


            ' These two calls run only when PurPriceAppON is 2, once the row holds its final
            ' prices. The main-price column is passed as the edited cell.
            GridCellEditCalculate(GrdTag_MainPrice)
            Call RecalculateGrid()

        End If

        ' Not binds tighter than And, and And tighter than Or, so this reads: the current column
        ' is neither cursor2 nor 85, or cursor2 is past 85. In that case the caret jumps to
        ' cursor2 in the same row, for example from column 3 to the next visible column 5.
        If Not KpGridW1.Grid.CurrentCell.ColumnIndex = cursor2 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Or cursor2 > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cursor2)
            KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If

    End Sub

End Class
