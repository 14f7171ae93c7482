' Keyboard handling for the consumed-items grid of the bill-of-materials form. Shortcut keys open
' the item master dialog to add or modify an item, and Enter on an empty cell floats a lookup
' control over that cell. Enter on flagged cells opens the parameter or wastage dialog, and
' otherwise Enter moves to the next visible column or the next row. Every dialog returns its
' result through form-level variables such as Master_F3, Master_AltM, Bom_Param1 to Bom_Param5 and
' Bom_WastageQty; these are loaded before ShowDialog and read after Dispose. The yes/no list
' handler writes the chosen value into the grid's YN column.
Imports GALRAZO

Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tests run in a fixed order. The overlay branches for empty cells return at once, while the
    ''' dialog branches fall through, so the Enter navigation or RecalculateGrid at the end still
    ''' runs for the same key.
    ''' </summary>
    Private Sub KpGridWConsume_RowColEnter(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridWConsume.RowColEnter
        Dim I As Integer
        Dim CurrentCol, CurrentRow As Integer
        Dim udtMItem As GALRAZO.NewMasterService.udtMasterItem

        ' F3 or Alt+C on the item column adds a new item. The parentheses matter because VB's And
        ' binds tighter than Or, and without them the column test would not cover both key
        ' choices.
        If KpGridWConsume.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            ' Without the add right the handler returns before any later check, including the
            ' recalculation at the end.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            ' Master_F3 is cleared first so that a dialog closed without saving leaves it empty,
            ' and the test after the dialog can tell that nothing was added.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtGrid1Item.ListBox1.Items.Clear()
                txtGrid1Item.ListBox1.Items.Add(Master_F3)
                txtGrid1Item.ListBox1.SelectedIndex = 0
                ' The new item fills the current row. Its name goes in column 0, and the item
                ' master is looked up by name. Unit and wastage unit take its main unit, quantity
                ' becomes one and wastage zero, both formatted with the configured quantity
                ' decimals. Both YN flags start as "N" with no alternate item.
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(0).Value = Master_F3
                udtMItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Master_F3, ConstMasters.Item))
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Qty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Unit).Value = udtMItem.MainUnitName
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageUnit).Value = udtMItem.MainUnitName
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_YN).Value = "N"
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltYN).Value = "N"
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltItem).Value = ""
                ' Both exchange variables are reset so the next dialog starts from empty. The
                ' modify branches depend on Master_AltM being empty on entry, since they do not
                ' clear it before showing the dialog.
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        ' Alt+M or Ctrl+M is parsed as (Alt And M) Or (Control And M), and the column test in
        ' front still gates both.
        If KpGridWConsume.Grid.CurrentCell.ColumnIndex = 0 And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The dialog is told which record to edit by converting the name in column 0 to its
            ' master code.
            frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(0).Value, ConstMasters.Item)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' A non-empty Master_AltM after the dialog means the item was saved. The row is then
            ' reset with the returned name, exactly as in the add path.
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtGrid1Item.ListBox1.Items.Clear()
                txtGrid1Item.ListBox1.Items.Add(Master_AltM)
                txtGrid1Item.ListBox1.SelectedIndex = 0
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(0).Value = Master_AltM
                udtMItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Master_AltM, ConstMasters.Item))
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Qty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Unit).Value = udtMItem.MainUnitName
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageUnit).Value = udtMItem.MainUnitName
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_YN).Value = "N"
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltYN).Value = "N"
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltItem).Value = ""
                Master_AltM = ""
            End If
        End If
        ' The same add and modify shortcuts on the alternate item column touch only that cell and
        ' its own lookup list. Quantities, units and flags are left as they were.
        If KpGridWConsume.Grid.CurrentCell.ColumnIndex = GrdTagConsumed_AltItem And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtGrid1AltItem.ListBox1.Items.Clear()
                txtGrid1AltItem.ListBox1.Items.Add(Master_F3)
                txtGrid1AltItem.ListBox1.SelectedIndex = 0
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltItem).Value = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        If KpGridWConsume.Grid.CurrentCell.ColumnIndex = GrdTagConsumed_AltItem And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltItem).Value, ConstMasters.Item)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtGrid1AltItem.ListBox1.Items.Clear()
                txtGrid1AltItem.ListBox1.Items.Add(Master_AltM)
                txtGrid1AltItem.ListBox1.SelectedIndex = 0
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltItem).Value = Master_AltM
                Master_AltM = ""
            End If
        End If

        ' Enter on an empty item cell opens the txtGrid1Item lookup instead of moving on. Once the
        ' cell has a value, Enter falls through to the navigation at the end.
        If (KpGridWConsume.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Windows.Forms.Keys.Enter) And KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(0).Value = "" Then

            txtGrid1Item.TextBox1.Text = ""
            txtGrid1Item.TextBox1.SelectionStart = 1
            ' The overlay is placed over the cell by adding the cell's rectangle inside the grid
            ' to the grid control's own position on the form. For example, a cell at Left 40 in a
            ' grid at Left 12 puts the control at 52.
            txtGrid1Item.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            txtGrid1Item.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            txtGrid1Item.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width
            ' From the second row on, the item in the row above is passed as TextGridListName,
            ' since row 0 has no row above.
            If KpGridWConsume.Grid.CurrentCell.RowIndex > 0 Then
                txtGrid1Item.TextGridListName = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index - 1).Cells(0).Value
            End If
            txtGrid1Item.Visible = True
            txtGrid1Item.Focus()
            txtGrid1Item.TextBox1.Text = ""
            txtGrid1Item.TextBox1.SelectionStart = 1

            ' A space followed by a backspace is sent as real keystrokes, so the lookup sees
            ' typing while its text ends empty. On row 0 this happens only when the list already
            ' holds items.
            If txtGrid1Item.ListBox1.Items.Count > 0 And KpGridWConsume.Grid.CurrentCell.RowIndex = 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            ElseIf KpGridWConsume.Grid.CurrentCell.RowIndex > 0 Then
                txtGrid1Item.TextGridListName = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index - 1).Cells(0).Value
            End If
            ' Every path that takes over the Enter key in this handler sets EnterKey_NotValid
            ' before returning.
            EnterKey_NotValid = True
            Exit Sub
        End If

        ' The alternate item lookup opens only when the row's AltYN flag is "Y" and no alternate
        ' item has been chosen yet.
        If (KpGridWConsume.Grid.CurrentCell.ColumnIndex = GrdTagConsumed_AltItem And e.KeyCode = Windows.Forms.Keys.Enter) And KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltItem).Value = "" And KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltYN).Value = "Y" Then

            txtGrid1AltItem.TextBox1.Text = ""
            txtGrid1AltItem.TextBox1.SelectionStart = 1
            txtGrid1AltItem.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            txtGrid1AltItem.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            txtGrid1AltItem.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width

            txtGrid1AltItem.Visible = True
            txtGrid1AltItem.Focus()
            txtGrid1AltItem.TextBox1.Text = ""
            txtGrid1AltItem.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
            Exit Sub
        End If

        ' Column 2 is tested with Len, which returns 0 for both an empty string and Nothing, so an
        ' unset cell also opens the unit lookup.
        If KpGridWConsume.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Windows.Forms.Keys.Enter And Len(KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then

            txtGrid1Unit.TextBox1.Text = ""
            txtGrid1Unit.TextBox1.SelectionStart = 1
            txtGrid1Unit.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            txtGrid1Unit.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            txtGrid1Unit.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width

            txtGrid1Unit.Visible = True
            txtGrid1Unit.Focus()
            txtGrid1Unit.TextBox1.Text = ""
            txtGrid1Unit.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
            Exit Sub
        End If
        ''Grid Qty===

        If KpGridWConsume.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Windows.Forms.Keys.Enter And KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(1).Value = "" Then

            ' Enter on an empty column 1 opens the quantity editor over the cell, positioned in
            ' the same way as the other lookups.
            txtGrid1Qty.TextBox1.Text = ""
            txtGrid1Qty.TextBox1.SelectionStart = 1
            txtGrid1Qty.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            txtGrid1Qty.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            txtGrid1Qty.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width

            txtGrid1Qty.Visible = True
            txtGrid1Qty.Focus()
            txtGrid1Qty.TextBox1.Text = ""
            txtGrid1Qty.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
            Exit Sub
        End If
        ''Grid Qty===

        CurrentCol = KpGridWConsume.Grid.CurrentCell.ColumnIndex
        CurrentRow = CurrentCol
        For I = KpGridWConsume.Grid.CurrentCell.ColumnIndex + 1 To KpGridWConsume.Grid.ColumnCount - 1
            If KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                CurrentCol = I
                Exit For
            End If
        Next

        ' With YN set to "Y", Enter opens the parameter dialog. The row's five parameter values
        ' are copied out first so the dialog can start from them. After it closes, they and the
        ' selected parameter are written back to the row whether or not they changed.
        If KpGridWConsume.Grid.CurrentCell.ColumnIndex = GrdTagConsumed_YN And e.KeyCode = Windows.Forms.Keys.Enter And KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_YN).Value = "Y" Then
            Bom_Param1 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param1).Value
            Bom_Param2 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param2).Value
            Bom_Param3 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param3).Value
            Bom_Param4 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param4).Value
            Bom_Param5 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param5).Value
            EnterKey_NotValid = True
            frmBOMParameter.ItemName = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_ItmName).Value
            frmBOMParameter.ShowDialog()
            frmBOMParameter.Dispose()
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_SelectedParameter).Value = Bom_SelectedParameter
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param1).Value = Bom_Param1
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param2).Value = Bom_Param2
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param3).Value = Bom_Param3
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param4).Value = Bom_Param4
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param5).Value = Bom_Param5
        End If

        ' Enter on the unit column opens the wastage dialog only when standard wastage is enabled.
        ' The dialog trades the wastage quantity and unit through Bom_WastageQty and
        ' Bom_WastageUnit in the same way.
        If GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage = True Then
            If (KpGridWConsume.Grid.CurrentCell.ColumnIndex = GrdTagConsumed_Unit And e.KeyCode = Keys.Enter) Then
                Bom_WastageQty = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageQty).Value
                Bom_WastageUnit = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageUnit).Value
                frmBOMWastage.ItemName = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_ItmName).Value
                frmBOMWastage.ShowDialog()
                frmBOMWastage.Dispose()
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageQty).Value = Bom_WastageQty
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageUnit).Value = Bom_WastageUnit
            End If
        End If

        ' ''If all condition is false then the code goes here
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Trace: on column 3 with column 5 the next visible one, CurrentCol is 5, so the cell
            ' moves to column 5 of the same row. With no visible column to the right, CurrentCol
            ' stays 3 and the cursor goes to column 0 of the next row. On column 75 the cursor
            ' goes to the next row unless a visible column lies to its right.
            If (KpGridWConsume.Grid.CurrentCell.ColumnIndex <> CurrentCol And KpGridWConsume.Grid.CurrentCell.ColumnIndex <> 75) Or CurrentCol > 75 Then
                KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(I)
            Else
                KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        Else
            ' Any key other than Enter, including the shortcut keys handled above, ends with
            ' RecalculateGrid.
            RecalculateGrid()
        End If

    End Sub

    ''' <summary>
    ''' Handles Enter in the yes/no list that edits the YN column: the chosen text goes into the
    ''' current row's YN cell and the list is hidden.
    ''' </summary>
    Private Sub ListYesNo_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        Dim CurrentCol, CurrentRow As Integer
        Dim udtMItem As GALRAZO.NewMasterService.udtMasterItem
        Dim I As Integer
        If e.KeyCode = Keys.Enter Then
            CurrentCol = KpGridWConsume.Grid.CurrentCell.ColumnIndex
            CurrentRow = CurrentCol
            I = 0
            For I = KpGridWConsume.Grid.CurrentCell.ColumnIndex + 1 To KpGridWConsume.Grid.ColumnCount - 1
                If KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    CurrentCol = I
                    Exit For
                End If
            Next

            udtMItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_ItmName).Value, ConstMasters.Item))
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True And udtMItem.ParameterDet = True Then

                ' BOM for different Parameter
            Else

                ' normal item
            End If
            ' Both Enter flags are raised here, as the grid handler does when it takes over the
            ' Enter key.
            EnterKey_GridList = True
            EnterKey_NotValid = True

            ' The list's selected text is copied through the text box into the YN cell. The cell
            ' therefore holds exactly the list entry, such as "Y", which the grid handler compares
            ' against.
            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_YN).Value = ListYesNo.TextBox1.Text
            ' DoEvents runs pending window messages before and after hiding the list. This lets
            ' the cell update and the hide be processed before the handler returns.
            Windows.Forms.Application.DoEvents()
            ListYesNo.Visible = False
            Windows.Forms.Application.DoEvents()
        End If
    End Sub

End Class
