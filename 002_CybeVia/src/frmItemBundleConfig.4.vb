' Handles keys pressed in the bundle item grid. On the name column, F3 or Alt+C opens the item
' master to add an item, Alt+M or Ctrl+M opens it to modify one, and Enter on an empty name shows
' a floating lookup list over the cell. The item master passes a name back through
' GlobalConstant.Master_F3 or Master_AltM. Enter fills an empty row with zero quantities, unit
' names and a price from the item master. Enter on the main unit column can open frmQtyOtherUnit,
' whose results come back through YesNoClick and the tmp values. The method ends by moving the
' current cell to the next visible column or to the next row.
#Region "IMPORTS"
Imports CybeVia.MasterStuctures
Imports System.Data.SqlClient
Imports GALRAZO
#End Region

Partial Public Class frmItemBundleConfig
    Inherits System.Windows.Forms.Form

#Region " DataGridView Column Visible/InVisible"
    ''' <summary>
    ''' The branches are tested in order and the first match wins. The add, modify and lookup
    ''' branches handle their own keys. Any other key except Enter leaves at once. Only Enter, or an
    ''' F3 add that returned a name, reaches the shared default-fill and cell-advance steps after
    ''' the If chain.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim EnteredItemDetails As NewMasterService.udtMasterItem
        Dim k1 As Integer

        ' The flag is cleared just before the test below, so its EnterKey_GridList = False
        ' condition always holds when this handler runs.
        CompInfo.EnterKey_GridList = False

        ' F3 or Alt+C on the name column starts the add path. It does nothing unless the user's
        ' master rights allow adding items.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) And CompInfo.EnterKey_GridList = False Then
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            ' Master_F3 is cleared before the dialog so that a value in it afterwards can only
            ' have been written while the dialog was open. An empty value selects the lookup-text
            ' path below, and a name selects the path that starts at the second row-clearing loop.
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            ' The dialog is modal and is disposed as soon as it closes.
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                ' Every cell of the current row, the name column included, is blanked before the
                ' lookup text is written back in.
                For I = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Value = ""
                Next

                ' NextColNo starts at the current column and becomes the first visible column to
                ' its right, if there is one. For example, from column 1 with column 2 hidden and
                ' column 3 visible, NextColNo becomes 3.
                Dim NextColNo As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
                For k1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To (KpGridW1.Grid.ColumnCount - 1)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k1).Visible = True Then
                        NextColNo = k1
                        Exit For
                    End If
                Next

                ' The text selected in the lookup list becomes the item name in the cell. The
                ' lookup is then hidden.
                ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
                KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
                KpGridW1.Focus()
                ' The name is turned into a master code and the full item record is loaded. Units
                ' and prices are taken from this record.
                Dim ItemDetails As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6, 0), "", False, 0, 9, Date.MinValue, 0)
                ListMaster.Visible = False

                ' Defaults are written only when the main quantity cell has no value, so
                ' quantities already in a row are not overwritten.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(ItemDetails.MainUnit)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(ItemDetails.AltUnit)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(ItemDetails.SubUnit)

                    ' When VchType is 9, SalePriceAppON picks the sale price: 0 uses the main
                    ' price, 1 the alternate and 2 the sub price. The same figure goes into all
                    ' three price columns. Any other value leaves the prices as they are.
                    If VchType = 9 Then
                        If ItemDetails.SalePriceAppON = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.MainSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.MainSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.MainSalePrice, 2)
                        ElseIf ItemDetails.SalePriceAppON = 1 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.AltSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.AltSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.AltSalePrice, 2)
                        ElseIf ItemDetails.SalePriceAppON = 2 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.SubSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.SubSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.SubSalePrice, 2)
                        End If
                    End If
                    ' When VchType is 2, only the main price column is set, from the purchase
                    ' price that PurPriceAppON picks. For the alternate price, the value written
                    ' last is the converted one. With AltConType 0 it is AltPurPrice times
                    ' AltConFact, so 12 × 12 gives 144.00. With any other type it is AltPurPrice
                    ' divided by AltConFact, so 12 / 12 gives 1.00.
                    If VchType = 2 Then
                        If ItemDetails.PurPriceAppON = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.MainPurPrice, 2)
                        ElseIf ItemDetails.PurPriceAppON = 1 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.AltPurPrice, 2)
                            If ItemDetails.AltConType = 0 Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((ItemDetails.AltPurPrice * ItemDetails.AltConFact), 2)
                            Else
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((ItemDetails.AltPurPrice / ItemDetails.AltConFact), 2)
                            End If
                        ElseIf ItemDetails.PurPriceAppON = 2 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(ItemDetails.SubPurPrice, 2)
                        End If
                    End If

                    ' The amount is set to 0.00 before the row calculation for the main price
                    ' column and the grid-wide recalculation are called.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                    GridCellEditCalculate(GrdTag_MainPrice)
                    RecalculateGrid()
                End If

                ' And binds tighter than Or here, so the test reads (current <> NextColNo And
                ' current <> 85) Or NextColNo > 85. The move uses k1, which equals NextColNo when
                ' the loop found a visible column.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> NextColNo And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or NextColNo > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k1)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                KpGridW1.Focus()
                Exit Sub
            End If
            ' A name came back from the add dialog. The row is blanked, the name becomes the only
            ' entry in the lookup list and is selected, and it is written into the name cell.
            For I = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Value = ""
            Next

            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3

            ' Master_F3 is cleared so a later F3 does not see this name again. Execution then
            ' falls through to the default-fill and cell-advance steps below, even though the key
            ' was not Enter.
            GlobalConstant.Master_F3 = ""

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty Master_AltM after the dialog means no name came back, so the grid is left
            ' unchanged.
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_AltM
            ' Master_AltM is cleared after its name is placed in the list and the cell, and the
            ' method returns without the defaults or the cell advance.
            GlobalConstant.Master_AltM = ""
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True

            ListMaster.Focus()
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ' When the list has entries, a space and then a backspace are sent to the focused
            ' lookup, so its text changes once and ends up empty again. DoEvents then pumps the
            ' message queue so those keystrokes are handled before the method returns.
            If ListMaster.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Application.DoEvents()
            Exit Sub
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' This is the same default-fill as the add path, for a row reached by Enter whose main
        ' quantity is still empty. Here the alternate purchase price is written only in its
        ' converted form.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            EnteredItemDetails = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6, 0), "", False, 0, 9, Date.MinValue, 0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(EnteredItemDetails.MainUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(EnteredItemDetails.AltUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(EnteredItemDetails.SubUnit)

            If VchType = 9 Then
                If EnteredItemDetails.SalePriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.MainSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.MainSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.MainSalePrice, 2)
                ElseIf EnteredItemDetails.SalePriceAppON = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.AltSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.AltSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.AltSalePrice, 2)
                ElseIf EnteredItemDetails.SalePriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.SubSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.SubSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.SubSalePrice, 2)
                End If
            End If
            If VchType = 2 Then
                If EnteredItemDetails.PurPriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.MainPurPrice, 2)
                ElseIf EnteredItemDetails.PurPriceAppON = 1 Then
                    If EnteredItemDetails.AltConType = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((EnteredItemDetails.AltPurPrice * EnteredItemDetails.AltConFact), 2)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((EnteredItemDetails.AltPurPrice / EnteredItemDetails.AltConFact), 2)
                    End If
                ElseIf EnteredItemDetails.PurPriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(EnteredItemDetails.SubPurPrice, 2)
                End If
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            GridCellEditCalculate(GrdTag_MainPrice)
            RecalculateGrid()
        End If
        ' Enter on the main unit column opens the other-unit dialog. This needs the main unit to
        ' differ from the alternate or the sub unit, and the alternate or sub quantity column to
        ' be hidden. Not True is False, so these tests ask whether a cell is hidden.
        If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = Not True Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = Not True) Then
            ' The dialog opens only when the main and sub units differ. When main and sub units
            ' match, nothing happens here, even if the alternate unit differs.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                ' YesNoClick is reset to 0 before the dialog, so the write-back further down runs
                ' only if it becomes 1 while the dialog is open.
                YesNoClick = 0
                ' The alternate unit is shown in the dialog only when its quantity column is
                ' hidden in the grid and its unit differs from the main unit. It is hidden when
                ' the units match or the column is visible.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = Not True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = Not True Then
                    frmQtyOtherUnit.ShowAltUnit = True
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = Not False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                    frmQtyOtherUnit.ShowAltUnit = False
                End If
                ' The sub unit follows the same rule as the alternate unit, with one addition: the
                ' sub unit cell must also be hidden before the sub unit is shown.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = Not True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible = Not True Then
                    frmQtyOtherUnit.ShowSubUnit = True
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = Not True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                    frmQtyOtherUnit.ShowSubUnit = False
                End If
                ' The dialog receives the row's quantities, conversion factors formatted to 2
                ' decimals, list prices, unit names and conversion type strings.
                frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmQtyOtherUnit.txtAltConFact.TextBox1.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmQtyOtherUnit.txtSubConvFact.TextBox1.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, 2)
                frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmQtyOtherUnit.GrdTag_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                frmQtyOtherUnit.GrdTag_AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmQtyOtherUnit.GrdTag_SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                ' The dialog's top is placed 50 below the cell. For example, a cell top of 40 in a
                ' grid whose Top is 100 gives 190.
                frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

                ' The free alternate and sub quantity boxes use the decimal places set in the
                ' inventory configuration.
                frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
                frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal
                ' A negative main quantity is flagged to the dialog. Zero counts as not negative.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                    frmQtyOtherUnit.tmpNegativeQty = True
                Else
                    frmQtyOtherUnit.tmpNegativeQty = False
                End If

                frmQtyOtherUnit.ShowDialog(Me)
                frmQtyOtherUnit.Dispose()

                ' If the main quantity is still zero after the dialog, it can be derived from the
                ' sub quantity. This happens when ConFTypeSU matches the alternate and sub unit
                ' names joined by a slash, such as "BOX/PCS". The main quantity is then tmpSubQty
                ' divided by ConFAU, so 24 / 12 gives 2.00. The other two slash patterns change
                ' nothing.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value), 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then

                    End If
                End If
                ' With YesNoClick at 1, the row's conversion factors, alternate and sub
                ' quantities, and list prices are copied in from the tmp values. Quantities use
                ' the configured decimals and prices use 2.
                If YesNoClick = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPCurrencyFormat(tmpAltConFact, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(tmpAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(tmpAltPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPCurrencyFormat(tmpSubConvFact, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(tmpSubPrice, 2)
                    ' When ConFTypeAU pairs the alternate and main unit names in either order and
                    ' the alternate list price is positive, the main price is alternate price ×
                    ' alternate quantity / main quantity. For example, 10 × 6 / 3 gives 20.00.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)

                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then

                    End If
                    ' A positive GlobalConstant.tmpSubPrice makes the sub unit the source of the
                    ' price. The amount is sub quantity × sub price, and the main price is that
                    ' total divided by the main quantity. For example, 24 × 2.50 gives 60.00, and
                    ' over 2 main units the price is 30.00.
                    If GlobalConstant.tmpSubPrice > 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                    End If

                    ' The amount is always recomputed as main price × main quantity. In the
                    ' example above this gives 30.00 × 2 = 60.00 again.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                    ' The main unit list price is set to the same per-main-unit figure as the main
                    ' price, 30.00 in the example.
                    If GlobalConstant.tmpSubPrice > 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((GlobalConstant.tmpSubQty * GlobalConstant.tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                    End If

                    ' The row calculation runs for the main quantity column, followed by the
                    ' grid-wide recalculation.
                    GridCellEditCalculate(GrdTag_MainQty)
                    RecalculateGrid()

                End If
            End If
        End If

        ' VisibleColNo1 becomes the first visible column to the right of the current one. If there
        ' is none, it stays at the current column.
        Dim VisibleColNo As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim VisibleColNo1 As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For k1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To (KpGridW1.Grid.ColumnCount - 1)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k1).Visible = True Then
                VisibleColNo1 = k1
                Exit For
            End If
        Next

        ' And binds tighter than Or, so the test reads (current <> VisibleColNo1 And current <>
        ' 75) Or VisibleColNo1 > 75. For example, from column 3 with column 4 hidden, the cell
        ' moves to column 5. With no visible column to the right and nothing past 75, the cell
        ' moves to column 0 of the next row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> VisibleColNo1 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or VisibleColNo1 > 75 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k1)
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
    End Sub

#End Region

End Class
