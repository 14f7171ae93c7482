' Handles keys pressed in the item grid of the bundle configuration form, choosing what to do from
' the current column and the key. Alt+B, F3, and Alt or Ctrl+M on the name column open helper
' dialogs. Their results come back through shared GlobalConstant fields and form-level tmp fields,
' not through return values. Enter on an empty name cell opens the ListMaster picker over the
' cell. Any other Enter loads the row's item, shows its stock balance, and fills default units and
' prices. On the main unit column, Enter can open frmQtyOtherUnit for hidden alternate and sub
' quantities before focus moves to the next visible cell.
Imports GALRAZO
Partial Public Class frmConfigBundleSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each key branch either exits or falls through to the Enter handling. Only Enter, and F3
    ''' after a new item was actually added, reach the item loading below. F3 reaches it with the F3
    ''' key code, so the unit dialog step is skipped and only loading and navigation run.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim il As Integer
        ' Filled by LoadItemMaster from the item code looked up by the name in the row's name
        ' cell. It supplies the units, prices and conversion settings written into the row.
        Dim MasterDetails As NewMasterService.udtMasterItem
        Dim MsColIndex As Integer
        ' Receives the dialog's quantity text through implicit conversion to Double.
        Dim tmpAltBomQty As Double
        Dim xy As Integer
        Dim xf As Integer
        Dim k As Integer

        ' Cleared first, so the EnterKey_GridList clause of the F3 test below always holds within
        ' this call.
        CompInfo.EnterKey_GridList = False

        ' VB's And evaluates every operand, so the current cell is read even when the key is not
        ' B.
        If e.KeyCode = Keys.B And e.Alt = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then
            ' F4Id selects which list the shared frmF4List dialog shows. MainQty is handed to it
            ' before it opens.
            frmF4List.F4Id = 30
            frmF4List.MainQty = 1
            frmF4List.ShowDialog(Me)
            ' Read before Dispose. Afterwards, frmF4List refers to a fresh default instance whose
            ' text box no longer holds what the user entered.
            tmpAltBomQty = frmF4List.txtBomQty.TextBox1.Text

            frmF4List.Dispose()
            ' The chosen entry comes back in GlobalConstant.Master_AltM. An empty value leaves the
            ' row untouched.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ' Applies the selection and quantity to the current row, identified by its index.
            F4BomSetting(GlobalConstant.Master_AltM, KpGridW1.Grid.CurrentRow.Index, tmpAltBomQty)
            KpGridW1.Focus()
            Exit Sub
        End If

        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And e.KeyCode = Keys.F3 And CompInfo.EnterKey_GridList = False) Then
            ' Adding an item requires the user's Item_Add right. Without it, F3 does nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            ' Master_F3 is cleared before the dialog opens, so a value left from an earlier call
            ' cannot be mistaken for a newly added item.
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' Still empty after the dialog means no item was saved. The row is rebuilt from
            ' whatever ListMaster currently has selected, and the handler ends here.
            If GlobalConstant.Master_F3 = "" Then
                ' Blanks every cell of the row, hidden ones included, so nothing from the previous
                ' item survives.
                For k = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Value = ""
                Next
                MsColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                ' Searches right for the first visible column. Example: from column 1 with column
                ' 2 hidden and column 3 visible, MsColIndex and xf both become 3. If none is
                ' visible, MsColIndex stays at the current column.
                For xf = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(xf).Visible = True Then
                        MsColIndex = xf : Exit For
                    End If
                Next
                ' Copies the picker's selected entry into its text box and then into the cell. The
                ' cell therefore shows the last selected list entry.
                ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
                KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
                KpGridW1.Focus()
                ' Looks the item up by the name just written into the cell, converting name to
                ' code with MasterName2Code.
                MasterDetails = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, NodeTypes.Item, 0), "", False, 0, NewMasterService.udtSupAuth.SuperAuth_Edit, Nothing, 0)

                ListMaster.Visible = False

                ' Defaults are written only while the quantity cell is unset. A row that already
                ' has a quantity keeps its units and prices.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
                    ' Unit codes from the item master are turned back into display names for the
                    ' three unit columns.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = GlobalConstant.C_MS.MasterCode2Name(MasterDetails.MainUnit)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = GlobalConstant.C_MS.MasterCode2Name(MasterDetails.AltUnit)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = GlobalConstant.C_MS.MasterCode2Name(MasterDetails.SubUnit)
                    ' With VchType 9, sale prices are used. SalePriceAppON picks the main (0),
                    ' alternate (1) or sub (2) sale price and copies it into all three price
                    ' cells. Any other value leaves the prices unset.
                    If VchType = 9 Then
                        If MasterDetails.SalePriceAppON = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.MainSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.MainSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.MainSalePrice, 2)
                        ElseIf MasterDetails.SalePriceAppON = 1 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltSalePrice, 2)
                        ElseIf MasterDetails.SalePriceAppON = 2 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.SubSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.SubSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.SubSalePrice, 2)
                        End If
                    End If
                    ' With VchType 2, only the main price cell is set, from the purchase price
                    ' that PurPriceAppON selects.
                    If VchType = 2 Then
                        If MasterDetails.PurPriceAppON = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.MainPurPrice, 2)
                        ElseIf MasterDetails.PurPriceAppON = 1 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltPurPrice, 2)
                            ' The alternate purchase price is converted into main units by
                            ' AltConFact. Type 0 multiplies and any other type divides. Example:
                            ' price 5 and factor 12 give 60.00 for type 0, or 0.42 otherwise.
                            If MasterDetails.AltConType = 0 Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltPurPrice * MasterDetails.AltConFact, 2)
                            Else
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltPurPrice / MasterDetails.AltConFact, 2)
                            End If
                        ElseIf MasterDetails.PurPriceAppON = 2 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.SubPurPrice, 2)
                        End If
                    End If
                    ' Amount is reset to zero before GridCellEditCalculate recomputes the row from
                    ' the main price. RecalculateGrid then runs over the grid, so both need the
                    ' row fully filled first.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                    GridCellEditCalculate(GrdTag_MainPrice)
                    RecalculateGrid()
                End If

                ' The parentheses make the grouping explicit. When the test holds, focus goes to
                ' column xf, the index where the visible-column search stopped.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> MsColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or MsColIndex > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(xf)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                KpGridW1.Focus()
                Exit Sub
            End If
            ' Here Master_F3 holds the new item's name. The row is blanked and the name becomes
            ' the picker's only, selected entry and the cell's value.
            For il = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(il).Value = ""
            Next

            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
            ' Cleared after use so the next F3 starts clean. Execution then falls through to load
            ' the new item's details below.
            GlobalConstant.Master_F3 = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            ' Modifying needs the user's Item_Modify right.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The dialog receives the code of the item named in the current cell.
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, NodeTypes.Item, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' The possibly renamed item comes back in Master_AltM, the same field the Alt+B dialog
            ' uses. It is cleared after use so neither path sees the other's value.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ' The picker is placed over the current cell. The cell rectangle is relative to the
            ' grid, so the grid's own offset within the form is added.
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ' With entries present, a space and a backspace are sent to the focused picker. Its
            ' text ends up empty, but its keystroke handling runs as if the user had typed.
            If ListMaster.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            ' Lets the queued keystrokes be processed before the handler returns.
            Application.DoEvents()
            Exit Sub
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' Runs on Enter in any column. The item is always found by the text in the row's name
        ' cell.
        MasterDetails = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, NodeTypes.Item, 0), "", False, 0, NewMasterService.udtSupAuth.SuperAuth_Edit, Nothing, 0)
        lblStk.Text = ""
        ' The stock balance for the item, MCCode, Dated and tmpVchCode uses form-level values. It
        ' is shown only when the item maintains stock and the inventory setting allows it. This
        ' handler never hides the label again.
        getBal = GlobalConstant.C_MS.GetStk_BalanceBudle(MasterDetails.MasterCode, MCCode, Dated, tmpVchCode, 0, 0)
        lblStk.Text = getBal.StkBalanceString
        If MasterDetails.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then lblStk.Visible = True

        ' Same default fill as after F3, so changes to either copy should be made to both.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = GlobalConstant.C_MS.MasterCode2Name(MasterDetails.MainUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = GlobalConstant.C_MS.MasterCode2Name(MasterDetails.AltUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = GlobalConstant.C_MS.MasterCode2Name(MasterDetails.SubUnit)
            If VchType = 9 Then
                If MasterDetails.SalePriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.MainSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.MainSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.MainSalePrice, 2)
                ElseIf MasterDetails.SalePriceAppON = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltSalePrice, 2)
                ElseIf MasterDetails.SalePriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.SubSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.SubSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.SubSalePrice, 2)
                End If
            End If
            If VchType = 2 Then
                If MasterDetails.PurPriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.MainPurPrice, 2)
                ElseIf MasterDetails.PurPriceAppON = 1 Then
                    ' Same conversion as above: factor type 0 multiplies the alternate purchase
                    ' price, any other type divides it.
                    If MasterDetails.AltConType = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltPurPrice * MasterDetails.AltConFact, 2)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.AltPurPrice / MasterDetails.AltConFact, 2)
                    End If
                ElseIf MasterDetails.PurPriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(MasterDetails.SubPurPrice, 2)
                End If
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            GridCellEditCalculate(GrdTag_MainPrice)
            RecalculateGrid()
        End If
        ' Applies only on Enter in the main unit column, when the main unit differs from the
        ' alternate or sub unit and at least one of those quantity columns is hidden. The hidden
        ' quantities are then entered through frmQtyOtherUnit.
        If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) And (Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible Or Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible) Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                ' Reset so values are copied back only if the dialog sets YesNoClick to one.
                CompInfo.YesNoClick = 0

                ' The alternate section is shown only when its grid column is hidden and its unit
                ' differs from the main unit.
                If Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible Then
                    frmQtyOtherUnit.ShowAltUnit = True
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                    frmQtyOtherUnit.ShowAltUnit = False
                End If
                ' The sub section follows the same rule with the sub unit and sub quantity column.
                If Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible Then
                    frmQtyOtherUnit.ShowSubUnit = True
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or (Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                    frmQtyOtherUnit.ShowSubUnit = False
                End If
                ' Hands the dialog the row's quantities, conversion factors (formatted to two
                ' decimals), list prices, unit names and conversion type strings.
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
                ' Opens the dialog 50 pixels below the top of the current cell, in form
                ' coordinates.
                frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ' Quantity fields in the dialog use the decimal places configured for alternate
                ' and sub quantities.
                frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
                frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal
                ' Tells the dialog whether the main quantity is negative.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                    frmQtyOtherUnit.tmpNegativeQty = True
                Else
                    frmQtyOtherUnit.tmpNegativeQty = False
                End If
                ' The values read below come back in form-level tmp fields and
                ' CompInfo.YesNoClick. This handler does not set the tmp fields itself.
                frmQtyOtherUnit.ShowDialog(Me)
                frmQtyOtherUnit.Dispose()
                ' With a zero main quantity, it is derived only when ConFTypeSU reads alternate
                ' unit over sub unit. Example: tmpSubQty 24 with ConFAU 12 gives 2.00. The other
                ' two orientations leave it at zero.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    End If
                End If
                ' Only after confirmation are factors written to two decimals and quantities to
                ' the configured decimals.
                If CompInfo.YesNoClick = GlobalConstant.Numericvalue.one Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPCurrencyFormat(tmpAltConFact, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(tmpAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(tmpAltPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPCurrencyFormat(tmpSubConvFact, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(tmpSubPrice, 2)
                    ' When ConFTypeAU names the alternate and main units in either order, the
                    ' alternate list price is positive and the main quantity is nonzero, the main
                    ' price becomes alternate price times alternate quantity over main quantity.
                    ' Example: 10 × 6 / 2 = 30.00.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    End If
                    ' A positive sub price sets the amount to sub quantity times sub price, and
                    ' the main price to that amount over the main quantity. Example: 24 × 1.5 =
                    ' 36.00, then 36 / 2 = 18.00.
                    If tmpSubPrice > 0 And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(tmpSubQty * tmpSubPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                    End If
                    ' The amount is always recomputed from the formatted main price and quantity
                    ' cells, replacing the sub-based amount written just above.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

                    ' The main list price follows the same sub-based figure as the main price.
                    If tmpSubPrice > 0 And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                    End If
                    ' GrdPrice is written whenever the main quantity is nonzero, so a zero sub
                    ' price yields 0.00. GrdAmount is written unconditionally.
                    If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(tmpSubQty * tmpSubPrice, 2)
                    ' The row is recomputed for quantity, list price and sub quantity in that
                    ' order, then the whole grid is recalculated.
                    GridCellEditCalculate(GrdTag_MainQty)
                    GridCellEditCalculate(GrdTag_ListPriceMU)
                    GridCellEditCalculate(GrdTag_SubQty)
                    RecalculateGrid()
                End If
            End If
        End If
        ' Navigation runs on every path that reaches here, starting the visible-column search from
        ' the current cell.
        MsColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        xy = MsColIndex
        For xf = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(xf).Visible = True Then
                MsColIndex = xf : Exit For
            End If
        Next
        ' And binds tighter than Or here, so this reads (not already on the next visible column
        ' and not on column 75) or next visible column beyond 75. When that holds, focus moves
        ' right along the row; otherwise it moves to the first cell of the next row, if any.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> MsColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or MsColIndex > 75 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(MsColIndex)
        ElseIf KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
    End Sub
End Class
