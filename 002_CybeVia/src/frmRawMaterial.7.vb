' Handles key presses in the raw-material grid. Alt+B on the item-name column applies a chosen BOM
' to the current row. F3 or Alt+C on column 0 adds a new item master, and Alt+M or Ctrl+M modifies
' one; either way the row is then refilled from the loaded item's units, conversion factors and
' prices. Enter on an empty column 0, 1 or 2 lays a picker or input box over the cell and moves
' focus to it, while on the unit column dialogs gather other-unit quantities and prices and,
' optionally, five parameter values. Otherwise Enter moves to the next visible column or to the
' next row, and other keys call RecalculateGrid. Results pass to and from the dialogs through
' shared values such as Master_F3, Master_AltM, YesNoClick and the tmp values, which are cleared
' or checked around each ShowDialog.
Imports GALRAZO

Partial Public Class frmRawMaterial
    Inherits System.Windows.Forms.Form


    'Grid Rowcolenter Keydown Event
    Private Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridW1.RowColEnter

        ' Alt+B only acts in the item-name column; every other key or column falls to the Else
        ' branch. F4Id selects what frmF4List shows, and MainQty is handed in and then replaced
        ' below with the quantity the dialog returns.
        If e.KeyCode = Keys.B And e.Alt = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
            frmF4List.F4Id = 30 : frmF4List.MainQty = MainQty
            frmF4List.ShowDialog(Me)
            ' The BOM quantity and the process code are read from the dialog's text boxes before
            ' Dispose, while its controls still hold the user's entries. The process name is
            ' turned into a code by MasterName2Code.
            Dim BomQty As Double = CDbl(frmF4List.txtBomQty.TextBox1.Text)
            Dim ProcCode As Long = C_MS.MasterName2Code(frmF4List.txtProcess.TextBox1.Text, 206, 0)
            MainQty = CDbl(frmF4List.txtBomQty.TextBox1.Text)
            frmF4List.Dispose()
            ' Master_AltM is checked only after the dialog is disposed; when it is empty, no BOM
            ' routine runs and focus is left where it was.
            If Master_AltM = "" Then Exit Sub
            Dim BomCode As Long
            ' MasterBOMName2Code fills BomCode for the chosen name, and its value picks the
            ' routine. 15 calls F4Setting with the name and current row, and 208 calls
            ' F4ProcessBomSetting, which also gets the quantity and process code. Any other value
            ' applies nothing, though focus still returns to the grid.
            C_MS.MasterBOMName2Code(Master_AltM, BomCode)
            If BomCode = 15 Then F4Setting(Master_AltM, KpGridW1.Grid.CurrentRow.Index)
            If BomCode = 208 Then F4ProcessBomSetting(Master_AltM, KpGridW1.Grid.CurrentRow.Index, BomQty, ProcCode)
            KpGridW1.Focus()
        Else
            'F3 New
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Keys.F3 Or (e.Alt = True And e.KeyCode = Keys.C)) Then
                ' F3 or Alt+C in column 0 adds a new item, but only when the user's Item_Add right
                ' is set.
                If Not ConfUserControl.MasterDetails.Item_Add Then
                    Exit Sub
                End If
                frmItem.Master_F3New = True
                ' Master_F3 is cleared before the dialog opens, so the empty check afterward only
                ' passes on a name set while frmItem was open.
                Master_F3 = ""
                frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
                frmItem.ShowDialog(Me)
                frmItem.Dispose()
                If Master_F3 = "" Then Exit Sub
                ' The list is reloaded with just the new name and that entry is selected, so
                ' reading ListBox1.Text below yields that name for the item lookup.
                ListMaster.ListBox1.Items.Clear()
                ListMaster.ListBox1.Items.Add(Master_F3)
                ListMaster.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Master_F3
                ' Both shared name variables are emptied after use, so a later add, modify or BOM
                ' check does not pick up this name.
                Master_F3 = ""
                Master_AltM = ""

                EnterKey_GridList = True
                ' Scans right from the current column for the first visible cell in this row, and
                ' PrevCell becomes that column. If none is visible, the loop ends with NextCell
                ' equal to ColumnCount and PrevCell left at the current column. Example: in a
                ' 10-column grid at column 9 the loop body never runs, NextCell is 10 and PrevCell
                ' stays 9.
                Dim PrevCell As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
                Dim AssignPrevCell As Integer = PrevCell
                Dim NextCell As Integer = 0
                For NextCell = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCell).Visible = True Then
                        PrevCell = NextCell
                        Exit For
                    End If
                Next
                ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
                ' The item's code is found from its name, and the full item record is loaded into
                ' Buffer. The locals only supply the loader's remaining arguments and are not used
                ' again in this block.
                Dim Code As Long = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0)
                Dim Rights As String = "" : Dim ActiveStatus As Boolean = False : Dim Message As Long = 0 : Dim ReqStage As Long = 9 : Dim UserAction As Date = Nothing : Dim AutoCreated As Integer = 0
                Dim Buffer As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(Code, Rights, ActiveStatus, Message, ReqStage, UserAction, AutoCreated)

                ' Rebuilds the unit choices. The main unit is always added, the alternate only
                ' when its code differs from the main, and the sub unit only when it differs from
                ' the alternate. Example: main Kg, alt Kg, sub Gm gives Kg, Gm. Main Kg, alt Box,
                ' sub Kg gives Kg, Box, Kg, because the sub unit is compared only with the
                ' alternate.
                txtUnit.ListBox1.Items.Clear()
                txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(Buffer.MainUnit))
                If Buffer.MainUnit <> Buffer.AltUnit Then
                    txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(Buffer.AltUnit))
                End If
                If Buffer.AltUnit <> Buffer.SubUnit Then
                    txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(Buffer.SubUnit))
                End If


                ' The row is reset for the new item. Quantities start at zero, with the two main
                ' quantity columns formatted to QtyDecimal, and the selected unit column starts on
                ' the main unit name.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = Buffer.Name
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat("0.00", ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat("0.00", ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = Buffer.MainUnitName
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = Buffer.MainUnitName
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = Buffer.AltUnitName
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = Buffer.SubUnitName
                ' The alternate factor is formatted with AltQtyDecimal, while the sub factor below
                ' uses SubUnitDecimal.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(Buffer.AltConFact, ConfInventoryVij.AltQtyDecimal)

                ' The conversion text is built from the unit names just written: AltConType 0
                ' gives alternate over main, e.g. Box/Kg, and any other value gives Kg/Box.
                If Buffer.AltConType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(Buffer.SubConFact, ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Buffer.MainPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(Buffer.AltPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(Buffer.SubPurPrice, 2)

                ' The main-unit price from the item record is replaced by the ItemCosting result
                ' for this item, MCCode and Dated, given the main quantity just set, and formatted
                ' to 2 decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(Buffer.MasterCode, MCCode, Dated, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 0, 0), 2)

                ' subConType chooses one of four unit pairs for the sub-unit conversion text: 0
                ' gives sub/alt, 1 gives alt/sub, 2 gives sub/main and 3 gives main/sub. Any other
                ' value leaves the cell as it was.
                If Buffer.subConType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                ElseIf Buffer.subConType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                ElseIf Buffer.subConType = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                ElseIf Buffer.subConType = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                End If
                ' An empty lookup name shows the No Item Found message and then leaves the
                ' handler. YesNoClick is reset to 0 before the message form opens.
                If ListMaster.TextBox1.Text = "" Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "No Item Found"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                End If
                If ListMaster.TextBox1.Text = "" Then Exit Sub
                ' And binds tighter than Or, so this reads as (current column is not PrevCell and
                ' not 85) or PrevCell is above 85. Example: at column 0 with column 1 visible,
                ' PrevCell is 1, the test is true and the cursor moves to column 1. When no later
                ' column is visible, PrevCell equals the current column and the cursor goes to
                ' column 0 of the next row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> PrevCell And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or PrevCell > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCell)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                ' DoEvents lets pending window messages, such as the focus and current-cell
                ' changes, be processed before the handler continues. This block does not exit, so
                ' the Enter and unit checks below still run against whichever cell is now current.
                Windows.Forms.Application.DoEvents()
            End If
            'When pressing alt alpha+m in name cell
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
                ' Alt+M or Ctrl+M in column 0 edits the item named in that cell, but only with the
                ' Item_Modify right; ModMasterCode tells frmItem which item to open.
                If Not ConfUserControl.MasterDetails.Item_Modify Then Exit Sub
                frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
                frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value, 6, 0)
                frmItem.ShowDialog(Me)
                frmItem.Dispose()
                ' Master_AltM carries the resulting name back. When it is empty nothing is
                ' refilled; otherwise the row is reloaded as in the add branch, including the unit
                ' list, prices, conversion texts and the move to the next cell.
                If Master_AltM = "" Then Exit Sub
                ListMaster.ListBox1.Items.Clear()
                ListMaster.ListBox1.Items.Add(Master_AltM)
                ListMaster.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Master_AltM
                Master_AltM = ""
                Dim PrevCell As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
                Dim AssignPrevCell As Integer = PrevCell
                Dim NextCell As Integer = 0
                For NextCell = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCell).Visible = True Then
                        PrevCell = NextCell
                        Exit For
                    End If
                Next

                ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
                Dim Code As Long = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0)
                Dim Rights As String = "" : Dim ActiveStatus As Boolean = False : Dim Message As Long = 0 : Dim ReqStage As Long = 9 : Dim UserAction As Date = Nothing : Dim AutoCreated As Integer = 0
                Dim Buffer As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(Code, Rights, ActiveStatus, Message, ReqStage, UserAction, AutoCreated)

                txtUnit.ListBox1.Items.Clear()
                txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(Buffer.MainUnit))
                If Buffer.MainUnit <> Buffer.AltUnit Then
                    txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(Buffer.AltUnit))
                End If
                If Buffer.AltUnit <> Buffer.SubUnit Then
                    txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(Buffer.SubUnit))
                End If


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = Buffer.Name
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat("0.00", ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat("0.00", ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = Buffer.MainUnitName
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = Buffer.MainUnitName
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = Buffer.AltUnitName
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = Buffer.SubUnitName
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(Buffer.AltConFact, ConfInventoryVij.AltQtyDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Buffer.MainPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(Buffer.AltPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(Buffer.SubPurPrice, 2)

                ' As in the add branch, the costing result overwrites the main-unit price just
                ' copied from the item record.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(Buffer.MasterCode, MCCode, Dated, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 0, 0), 2)

                If Buffer.AltConType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(Buffer.SubConFact, ConfInventoryVij.SubUnitDecimal)
                If Buffer.subConType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                ElseIf Buffer.subConType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                ElseIf Buffer.subConType = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                ElseIf Buffer.subConType = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                End If
                If ListMaster.TextBox1.Text = "" Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "No Item Found"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                End If
                If ListMaster.TextBox1.Text = "" Then Exit Sub
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> PrevCell And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or PrevCell > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCell)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                Windows.Forms.Application.DoEvents()
            End If

            ' Enter on an empty column 0 opens ListMaster as an in-cell picker. The cell rectangle
            ' is relative to the grid, so the control's Left and Top are added to place the picker
            ' over the cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMaster.Visible = True
                ListMaster.Focus()
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                ' The space-then-backspace keystrokes go to the now-focused ListMaster and leave
                ' its text empty. They are sent only when the list already holds items.
                If ListMaster.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Windows.Forms.Application.DoEvents()
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
                txtUnit.TextBox1.Text = ""
                txtUnit.TextBox1.SelectionStart = 1
                txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtUnit.Visible = True
                txtUnit.Focus()
                txtUnit.TextBox1.Text = ""
                txtUnit.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                EnterKey_NotValid = True
            Else
                ' On the unit column, the other-unit dialog is considered only when the unit
                ' differs from the alternate or sub unit and at least one of the alternate or sub
                ' quantity cells is hidden. The next test also requires the unit to differ from
                ' the sub unit.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False) Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        ' YesNoClick is reset before the dialog, so only a value of 1 set while
                        ' frmQtyOtherUnit is open causes the write-back below.
                        YesNoClick = 0
                        ' With And ahead of Or, every case assigns ShowAltUnit. It is true when
                        ' the alternate quantity cell is hidden and the unit differs from the
                        ' alternate, and false when the unit equals the alternate or the cell is
                        ' visible.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False Then
                            frmQtyOtherUnit.ShowAltUnit = True
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                            frmQtyOtherUnit.ShowAltUnit = False
                        End If
                        ' ShowSubUnit is true when the sub quantity and sub unit cells are both
                        ' hidden, and false when only the sub quantity cell is hidden. When the
                        ' sub quantity cell is visible, neither branch matches and it is not
                        ' assigned here.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible = False Then
                            frmQtyOtherUnit.ShowSubUnit = True
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            frmQtyOtherUnit.ShowSubUnit = False
                        End If
                        ' The dialog receives the row's current quantities, its factors formatted
                        ' to 2 decimals, its prices and its unit names. The dialog's GrdTag_Unit
                        ' and GrdTag_MainUnit both take the main unit name, and its GrdTag_Qty
                        ' takes the main quantity.
                        frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmQtyOtherUnit.txtAltConFact.TextBox1.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                        frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                        frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                        frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value

                        frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                        frmQtyOtherUnit.txtSubConvFact.TextBox1.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, 2)
                        frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                        frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                        frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                        frmQtyOtherUnit.GrdTag_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                        frmQtyOtherUnit.GrdTag_MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                        frmQtyOtherUnit.GrdTag_AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                        frmQtyOtherUnit.GrdTag_SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value

                        frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                        frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value

                        frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                        frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                        ' TopGridPosition adds the form's top, 25, the cell's top within the grid
                        ' and the control's top. Example: form at 100, cell at 40 and control at
                        ' 60 give 225.
                        frmQtyOtherUnit.TopGridPosition = Me.Top + 25 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
                        frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                            frmQtyOtherUnit.tmpNegativeQty = True
                        Else
                            frmQtyOtherUnit.tmpNegativeQty = False
                        End If
                        frmQtyOtherUnit.ShowDialog(Me)
                        frmQtyOtherUnit.Dispose()
                        ' When the quantity is still zero after the dialog and the sub conversion
                        ' text reads alternate/sub, both quantity columns are set to tmpSubQty
                        ' divided by the alternate factor. Val returns 0 for empty or non-numeric
                        ' text. Example: 24 sub units with factor 12 give 2.00. The other two
                        ' pairs leave the quantities unchanged.
                        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(CDbl(tmpSubQty) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(CDbl(tmpSubQty) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            End If
                        End If
                        ' On confirmation, the factors, quantities and alternate price are copied
                        ' back from the tmp values. Factors are formatted to 2 decimals and
                        ' quantities to their configured decimals.
                        If YesNoClick = 1 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, ConfInventoryVij.AltQtyDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, ConfInventoryVij.SubUnitDecimal)
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            End If

                            ' A positive sub price sets the main price to the sub total spread
                            ' over the main quantity; of the two assignments, the one dividing by
                            ' MainQty is what remains. Example: tmpSubQty 24 at tmpSubPrice 5 over
                            ' a main quantity of 2 gives 60.00. If the alternate conversion text
                            ' reads alternate/main, the alternate price is the main price divided
                            ' by the alternate factor: 60 / 12 = 5.
                            If tmpSubPrice > 0 Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = tmpSubPrice
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                                End If
                            End If
                        End If
                    End If
                End If
                ' On the unit column the item is reloaded by name to read its ParameterDet flag.
                ' The parameter dialog opens only when both that flag and the ParameterDetails
                ' setting are true.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
                    Dim BufferItemnameCheck As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6, 0), "", False, 0, 9, Nothing, 0)
                    If ConfInventoryVij.ParameterDetails = True And BufferItemnameCheck.ParameterDet = True Then
                        ' The five parameter cells go into the dialog's tmpPara fields and are
                        ' read back after ShowDialog but before Dispose, so edits made in the
                        ' dialog reach the row.
                        frmJobWorkParameter.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value
                        frmJobWorkParameter.tmpPara1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par1).Value
                        frmJobWorkParameter.tmpPara2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par2).Value
                        frmJobWorkParameter.tmpPara3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par3).Value
                        frmJobWorkParameter.tmpPara4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par4).Value
                        frmJobWorkParameter.tmpPara5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par5).Value
                        frmJobWorkParameter.ShowDialog()
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par1).Value = frmJobWorkParameter.tmpPara1
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par2).Value = frmJobWorkParameter.tmpPara2
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par3).Value = frmJobWorkParameter.tmpPara3
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par4).Value = frmJobWorkParameter.tmpPara4
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par5).Value = frmJobWorkParameter.tmpPara5
                        frmJobWorkParameter.Dispose()
                    End If
                End If
                ' Enter on an empty column 1 opens txtGrid1Qty over the cell, placed and primed
                ' the same way as the other pickers.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "" Then
                    txtGrid1Qty.TextBox1.Text = ""
                    txtGrid1Qty.TextBox1.SelectionStart = 1
                    txtGrid1Qty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtGrid1Qty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtGrid1Qty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtGrid1Qty.Visible = True
                    txtGrid1Qty.Focus()
                    txtGrid1Qty.TextBox1.Text = ""
                    txtGrid1Qty.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    EnterKey_NotValid = True
                Else
                    ' Otherwise the next visible column is found as above. Enter moves there,
                    ' except when PrevCell is at most 75 and either no later visible column was
                    ' found or the current column is 75; then the cursor goes to column 0 of the
                    ' next row. Any other key calls RecalculateGrid instead of moving.
                    Dim PrevCell As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
                    Dim AssignPrevCell As Integer = PrevCell
                    Dim NextCell As Integer = 0
                    For NextCell = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCell).Visible = True Then
                            PrevCell = NextCell
                            Exit For
                        End If
                    Next
                    If e.KeyCode = Keys.Enter Then
                        If KpGridW1.Grid.CurrentCell.ColumnIndex <> PrevCell And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or PrevCell > 75 Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCell)
                        Else
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        End If
                    Else
                        RecalculateGrid()
                    End If
                End If
            End If
        End If
    End Sub

End Class
