' Handles keystrokes in the item lookup list of the bundle sale grid and fills the current grid
' row from the chosen item's master record. F3 opens frmItem to add an item, and Alt+M or Ctrl+M
' opens it to modify the typed item. Each dialog reports the resulting name back through
' GlobalConstant.Master_F3 or Master_AltM, and this code empties those globals before and after
' use. Enter, or a dialog that returned a name, leads to the shared row-loading code: it clears
' the row, loads the item and its stock balance, fills default units, conversion labels and
' prices, then moves the cursor on. The unit conversion labels written early are later compared as
' strings to choose how list prices convert between main, alternate and sub units.
Option Explicit On

Imports System.Math
Imports GALRAZO.MasterService
Imports GALRAZO.TransactionService
Imports GALRAZO.NewMasterService
Imports GALRAZO.NewTransactionService

Partial Public Class frmConfigBundleSale
    Inherits Form

    ''' <summary>
    ''' Any key other than F3, Alt or Ctrl+M, or Enter leaves without touching the grid. A dialog
    ''' that leaves its global empty also exits early, so only Enter and a dialog that returned a
    ''' name reach the row loader below.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F3 Then      'field 'frmItem.Master_F3New = True' added during New Master Form Optimization on 05-02-2010
            ' Without add rights the key is ignored and no dialog opens.
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            frmItem.Master_F3New = True

            ' Master_F3 is emptied before the dialog, so a non-empty value afterwards can only
            ' come from this dialog run; the check after ShowDialog relies on that.
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            ' ShowDialog(Me) blocks until frmItem closes, so the global is read only after the
            ' user has finished there.
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is reduced to the one returned name and selected, because the row loader
            ' takes the chosen name from ListBox1.Text.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            ' Both globals are emptied so a stale name cannot satisfy a later check.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            ' Only the add path sets this flag; the modify path leaves it as it was.
            CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The typed name is turned into a code with the same kind argument 6 that the row
            ' loader uses, and frmItem opens on that code.
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty Master_AltM after the dialog means no modified name came back, so the list
            ' and grid stay as they were.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
            ' The label directly follows, so Enter behaves like falling through; F3 and Alt+M
            ' reach it the same way after a successful dialog.
            GoTo Load_ItmeDetailes
        Else
            Exit Sub
        End If ' Item_Add = False Then Exit Sub performed on F3 Key And Alt+M Key
Load_ItmeDetailes:
        Dim i As Integer
        ' Every cell of the current row is blanked first, including the name cell, so no values
        ' from a previously chosen item survive; the chosen name is written back below.
        For i = 0 To KpGridW1.Grid.ColumnCount - 1 'Column Count Loop Added For New Item Add 
            KpGridW1.Grid.Item(i, KpGridW1.Grid.CurrentRow.Index).Value = ""
        Next
        Dim M_Grid As Integer
        ' M_Grid starts at the current column and becomes the first visible column to its right,
        ' if any. For example, current column 2 with column 3 hidden and column 4 visible gives 4.
        ' It decides where the cursor goes at the end.
        M_Grid = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1 'Column Count Loop Added For New Item Add 
            If KpGridW1.Grid.Item(i, KpGridW1.Grid.CurrentRow.Index).Visible = True Then
                M_Grid = i
                Exit For
            End If
        Next
        ' Copying the list's highlighted entry into the text box makes the selection, not partly
        ' typed text, the value stored in the cell.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridW1.Focus()
        Dim itmGet As GALRAZO.NewMasterService.udtMasterItem
        ' The lookup reads the GrdTag_Name cell of a row that was just blanked, so it finds the
        ' item only when the current cell written above is that column.
        itmGet = GlobalConstant.C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(CStr(KpGridW1.Grid.Item(GrdTag_Name, KpGridW1.Grid.CurrentRow.Index).Value), 6))
        ' The balance for this item, MCCode, Dated and tmpVchCode is kept in getBal, which is not
        ' local to this method; its string form is shown on lblStk.
        getBal = GlobalConstant.C_MS.GetStk_BalanceBudle(itmGet.MasterCode, MCCode, Dated, tmpVchCode)
        lblStk.Text = getBal.StkBalanceString
        ' This only turns the label on; when the item keeps no stock or the option is off, the
        ' label keeps whatever visibility it had.
        If itmGet.MaintainStk = True And ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then lblStk.Visible = True
        ListMaster.Visible = False

        ' Units, conversions, MRP and prices are defaulted only when the main quantity cell holds
        ' Nothing; the purchase list-price block after this If runs in either case.
        If KpGridW1.Grid.Item(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index).Value = Nothing Then

            KpGridW1.Grid.Item(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index).Value = "0.00"
            KpGridW1.Grid.Item(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index).Value = "0.00"

            KpGridW1.Grid.Item(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index).Value = "0.00" 'HardCode Assignment For New Item Add 

            ' Unit codes from the master become display names, and the conversion labels below are
            ' built from these names.
            KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value = C_MS.MasterCode2Name(itmGet.MainUnit)
            KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value = C_MS.MasterCode2Name(itmGet.AltUnit)
            KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value = C_MS.MasterCode2Name(itmGet.SubUnit)


            ' Conversion factors are formatted with the configured alternate and sub-unit decimal
            ' counts.
            KpGridW1.Grid.Item(GrdTag_ConFAU, KpGridW1.Grid.CurrentRow.Index).Value = KPQuantityFormat(CStr(itmGet.AltConFact), ConfInventoryVij.AltQtyDecimal)

            KpGridW1.Grid.Item(GrdTag_ConFSU, KpGridW1.Grid.CurrentRow.Index).Value = KPQuantityFormat(CStr(itmGet.SubConFact), ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Item(GrdTag_NotionalPer, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Item(GrdTag_NotionalAmt, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(0, 2)

            KpGridW1.Grid.Item(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(0, 2)

            ' AltConType 0 gives the label Alt/Main, and any other value gives Main/Alt, with unit
            ' names filled in. For example, alternate unit Box and main unit Pcs with type 0 give
            ' Box/Pcs. Later branches compare against these exact strings.
            If itmGet.AltConType = 0 Then '1=Multiply,0 = Divide
                KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value
            Else

                KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value

            End If


            KpGridW1.Grid.Item(GrdTag_Discount, KpGridW1.Grid.CurrentRow.Index).Value = 0
            '===================== during New Item Add ====================== 

            KpGridW1.Grid.Item(GrdTag_Markup, KpGridW1.Grid.CurrentRow.Index).Value = 0 'HardCode Assignment For New Item Add 
            '
            KpGridW1.Grid.Item(GrdTag_MRP, KpGridW1.Grid.CurrentRow.Index).Value = "0.00"
            '======================================================================== 
            KpGridW1.Grid.Item(GrdTag_Narration, KpGridW1.Grid.CurrentRow.Index).Value = ""
            '==================================2.15==========================================================
            If itmGet.SalePriceAppON = 0 Then 'changed ListPrice to SalePrice
                ' SalePriceAppON 0, 1 or 2 picks the main, alternate or sub MRP; any other value
                ' leaves the 0.00 written above.
                KpGridW1.Grid.Item(GrdTag_MRP, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.MainMRPPrice, 2)
            Else
                If itmGet.SalePriceAppON = 1 Then
                    KpGridW1.Grid.Item(GrdTag_MRP, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltMRPPrice, 2)
                Else
                    If itmGet.SalePriceAppON = 2 Then
                        KpGridW1.Grid.Item(GrdTag_MRP, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.SubMRPPrice, 2)
                    End If
                End If
            End If
            '======================EndHere====================================================================

            KpGridW1.Grid.Item(GrdTag_ConFSU, KpGridW1.Grid.CurrentRow.Index).Value = KPQuantityFormat(CStr(itmGet.SubConFact), ConfInventoryVij.SubUnitDecimal)

            ' subConType 0 to 3 gives Sub/Alt, Alt/Sub, Sub/Main or Main/Sub. Any other value
            ' leaves the cell blank from the row clear, which sends the list-price code below into
            ' its final Else branches.
            If itmGet.subConType = 0 Then
                KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value
            ElseIf itmGet.subConType = 1 Then
                KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value
            ElseIf itmGet.subConType = 2 Then
                KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value
            ElseIf itmGet.subConType = 3 Then
                KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value
            End If

            '==================2.19================================================================================
            If VchType = List_TransactionTypes.SalesOrder Then
                ' For sales orders, all three price columns get the same sale price, chosen by
                ' SalePriceAppON.
                If itmGet.SalePriceAppON = 0 Then
                    KpGridW1.Grid.Item(GrdTag_MainPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.MainSalePrice, 2)
                    KpGridW1.Grid.Item(GrdTag_AltPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.MainSalePrice, 2)
                    KpGridW1.Grid.Item(GrdTag_SubPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.MainSalePrice, 2)

                ElseIf itmGet.SalePriceAppON = 1 Then
                    KpGridW1.Grid.Item(GrdTag_MainPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltSalePrice, 2)
                    KpGridW1.Grid.Item(GrdTag_AltPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltSalePrice, 2)
                    KpGridW1.Grid.Item(GrdTag_SubPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltSalePrice, 2)
                ElseIf itmGet.SalePriceAppON = 2 Then
                    KpGridW1.Grid.Item(GrdTag_MainPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.SubSalePrice, 2)
                    KpGridW1.Grid.Item(GrdTag_AltPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.SubSalePrice, 2)
                    KpGridW1.Grid.Item(GrdTag_SubPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.SubSalePrice, 2)
                End If
            End If
            '=======================EndHere====================================================================
            If VchType = List_TransactionTypes.SalesOrder Then
                ' This block runs after the one above and overwrites only MainPrice with a
                ' purchase price, so the Alt and Sub price columns keep the sale price.
                If itmGet.SalePriceAppON = 0 Then
                    KpGridW1.Grid.Item(GrdTag_MainPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.MainPurPrice, 2)
                ElseIf itmGet.SalePriceAppON = 1 Then
                    KpGridW1.Grid.Item(GrdTag_MainPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltPurPrice, 2)
                    ' With AltConType 0 the alternate purchase price is multiplied by AltConFact,
                    ' otherwise divided. For example, 50 and 12 give 600.00 with type 0, while 60
                    ' and 12 give 5.00 with any other type.
                    If itmGet.AltConType = 0 Then '1=Multiply,0 = Divide
                        KpGridW1.Grid.Item(GrdTag_MainPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(CDbl(itmGet.AltPurPrice) * itmGet.AltConFact, 2)
                    Else
                        KpGridW1.Grid.Item(GrdTag_MainPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(CDbl(itmGet.AltPurPrice) / itmGet.AltConFact, 2)
                    End If
                ElseIf itmGet.SalePriceAppON = 2 Then
                    KpGridW1.Grid.Item(GrdTag_MainPrice, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.SubPurPrice, 2)
                End If

                ' GrdPrice mirrors whichever MainPrice the branch above left.
                KpGridW1.Grid.Item(GrdTag_GrdPrice, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainPrice, KpGridW1.Grid.CurrentRow.Index).Value

            End If

        End If

        '========================2.17======================================================================
        If itmGet.PurPriceAppON = 0 Then 'DivideObject changed on 19/07/2011 
            ' With PurPriceAppON 0, the main purchase price is the base from which the alternate
            ' and sub list prices are derived.
            KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.MainPurPrice, 2)
            ' The alternate price comes from the main price through the label: Alt/Main divides by
            ' AltConFact, and Main/Alt multiplies. For example, main 120 with factor 12 gives
            ' 10.00 or 1440.00. A label matching neither leaves the alternate cell as cleared.
            If KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.MainPurPrice / itmGet.AltConFact, 2)
            ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.MainPurPrice * itmGet.AltConFact, 2)
            End If

            ' For the sub price, Sub/Main divides the main price by SubConFact, Alt/Sub multiplies
            ' the alternate price, and Main/Sub multiplies the main price. Anything else, Sub/Alt
            ' or a blank label, divides the alternate price. The cells hold formatted strings,
            ' which late-bound arithmetic converts back to numbers.
            If KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value / itmGet.SubConFact, 2)
            ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value * itmGet.SubConFact, 2)
            ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value * itmGet.SubConFact, 2)
            Else
                KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value / itmGet.SubConFact, 2)
            End If

        ElseIf itmGet.PurPriceAppON = 1 Then
            ' With PurPriceAppON 1, the alternate purchase price is the base, and the main price
            ' is derived the opposite way to the branch above: Alt/Main multiplies and Main/Alt
            ' divides.
            KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltPurPrice, 2)

            If KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltPurPrice * itmGet.AltConFact, 2)
            ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltPurPrice / itmGet.AltConFact, 2)
            End If

            ' These are the same sub-unit rules as above, except that the Alt/Sub case and the
            ' fallback use AltPurPrice directly rather than the grid cell.
            If KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value / itmGet.SubConFact, 2)
            ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltPurPrice * itmGet.SubConFact, 2)
            ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value * itmGet.SubConFact, 2)
            Else
                KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.AltPurPrice / itmGet.SubConFact, 2)

            End If
        ElseIf itmGet.PurPriceAppON = 2 Then
            ' With PurPriceAppON 2, the sub purchase price is the base. The alternate price starts
            ' at 0 and is filled by whichever branch can derive it, or by the rederivation after
            ' these branches.
            KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.SubPurPrice, 2)

            ' Sub/Main multiplies the sub price by SubConFact to get the main price, and Main/Sub
            ' divides. Alt/Sub and the fallback first derive the alternate price and then the main
            ' price from it through the alternate label.
            If KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value * itmGet.SubConFact, 2)
            ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                ' Under Alt/Sub the alternate price is the sub price divided by SubConFact; e.g.
                ' sub 6 and factor 3 give 2.00, and the main price follows from that.
                KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.SubPurPrice / itmGet.SubConFact, 2)
                If KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                    KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value * itmGet.AltConFact, 2)
                ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                    KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value / itmGet.AltConFact, 2)
                End If
            ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeSU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_SubUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index).Value / itmGet.SubConFact, 2)
            Else
                ' In the fallback the sub price is multiplied by SubConFact to get the alternate
                ' price, the inverse of the Alt/Sub case above.
                KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(itmGet.SubPurPrice * itmGet.SubConFact, 2)

                If KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                    KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value * itmGet.AltConFact, 2)
                ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                    KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value / itmGet.AltConFact, 2)
                End If

            End If


            ' With the main price now known, the alternate price is rederived from it, which also
            ' fills the alternate cell left at 0 under Sub/Main and Main/Sub. For example, sub
            ' price 2 with SubConFact 10 under Sub/Main gives main 20.00, and an Alt/Main label
            ' with AltConFact 4 then gives alternate 5.00.
            If KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value / itmGet.AltConFact, 2)
            ElseIf KpGridW1.Grid.Item(GrdTag_ConFTypeAU, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_MainUnit, KpGridW1.Grid.CurrentRow.Index).Value + "/" + KpGridW1.Grid.Item(GrdTag_AltUnit, KpGridW1.Grid.CurrentRow.Index).Value Then
                KpGridW1.Grid.Item(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value * itmGet.AltConFact, 2)
            End If

            ' Only in this PurPriceAppON 2 branch does GrdPrice take the main list price, the
            ' amounts reset to zero and the grid recalculate.
            KpGridW1.Grid.Item(GrdTag_GrdPrice, KpGridW1.Grid.CurrentRow.Index).Value = KpGridW1.Grid.Item(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index).Value
            KpGridW1.Grid.Item(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Item(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index).Value = KPCurrencyFormat(0, 2)

            ' Runs the same calculation as an edit of the MainPrice cell, then RecalculateGrid
            ' goes over the grid.
            GridCellEditCalculate(GrdTag_MainPrice)
            RecalculateGrid()
        End If
        ' End If For Item Not Belongs To This Master 
        If Not KpGridW1.Grid.CurrentCell.ColumnIndex = M_Grid And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Or M_Grid > 85 Then
            ' M_Grid is the visible column found by the search, or the current column when none
            ' was found.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(M_Grid)
            ' Because And binds tighter than Or, the cursor moves to M_Grid when the current
            ' column is neither M_Grid nor 85, or whenever M_Grid is above 85.
            KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            ' Otherwise, from column 0 the cursor drops to column 0 of the next row, so a row must
            ' exist there. In every other case the cursor stays where it is.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
    End Sub

End Class
