' Lets the user edit the consumed-items grid in place. A keypress on a grid cell picks an editor
' by column, lays it over the cell and seeds it with the typed character. Each editor's KeyDown
' handler then writes the result back to the current row, moves the current cell to the next
' visible column (or to column 0 of the next row) and hides itself. The item and quantity editors
' then call RecalculateGrid. The item editors can also open frmItem to add or modify an item, and
' read the chosen name back from the Master_F3 / Master_AltM globals that the dialog fills.
Imports GALRAZO

Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commits the item chosen in the item editor to the current grid row. F3 or Alt+C adds a new
    ''' item, Alt+M or Ctrl+M modifies the typed one, and Enter commits the selection. Any other key
    ''' returns at once and is left to the editor for typing.
    ''' </summary>
    Private Sub txtGrid1Item_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid1Item.Text_KeyDown
        Dim intCol As Integer
        Dim intR As Integer
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the user's add right, the key does nothing: no dialog opens and nothing is
            ' committed.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            frmItem.Master_F3New = True
            ' Cleared before the dialog opens, so an empty value afterwards means no item was
            ' saved and the handler returns with the row untouched.
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            Else
                ' The list is cut to the single new name and selected, because the commit below
                ' reads the name from the list's selection and not from the text box.
                txtGrid1Item.ListBox1.Items.Clear()
                txtGrid1Item.ListBox1.Items.Add(GlobalConstant.Master_F3)
                txtGrid1Item.ListBox1.SelectedIndex = 0
                txtGrid1Item.TextBox1.Text = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                CompInfo.EnterKey_GridList = True
            End If
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The dialog is told which record to edit by turning the typed name into a code. The
            ' name must match an existing item for this lookup to find it.
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtGrid1Item.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' Master_AltM is filled by the dialog only when a modification was saved. Cancelling
            ' leaves it empty, and the handler exits.
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            Else
                txtGrid1Item.ListBox1.Items.Clear()
                txtGrid1Item.ListBox1.Items.Add(GlobalConstant.Master_AltM)
                txtGrid1Item.ListBox1.SelectedIndex = 0
                txtGrid1Item.TextBox1.Text = GlobalConstant.Master_AltM
                GlobalConstant.Master_AltM = ""
            End If

        ElseIf e.KeyCode = Keys.Enter Then
        Else
            ' Ordinary typing keys end up here, so only the three key groups above go on to
            ' commit.
            Exit Sub
        End If

        ' Searches rightwards for the first visible column after the current one. Example: from
        ' column 0, with column 1 hidden and column 2 visible, intCol and intR both become 2. If
        ' none is visible, intCol stays equal to the current column.
        intCol = KpGridWConsume.Grid.CurrentCell.ColumnIndex
        Debug.Print(intCol)
        intR = 0
        For intR = KpGridWConsume.Grid.CurrentCell.ColumnIndex + 1 To KpGridWConsume.Grid.ColumnCount - 1
            If KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(intR).Visible = True Then
                intCol = intR
                Exit For
            End If
        Next

        ' The selected list entry overrides whatever was typed. An empty selection empties the
        ' name and leads to the "No Item Found." path below.
        txtGrid1Item.TextBox1.Text = txtGrid1Item.ListBox1.Text
        ' An item may not consume itself. The editor is hidden and nothing is written.
        If txtItemName.TextBox1.Text = txtGrid1Item.TextBox1.Text Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Item Produce and Item Generate same Name not Allowed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtGrid1Item.Visible = False
            KpGridWConsume.Focus()
            Exit Sub
        End If

        Dim udtMasterItem As NewMasterService.udtMasterItem
        ' The lookup runs even when the name is empty. Its result is used only when the name is
        ' non-empty.
        udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(txtGrid1Item.TextBox1.Text, 6, 0), "", False, 0, 9, DateTime.MinValue, 0)

        ' Choosing an item resets the whole row: quantity 1, unit and wastage unit from the item's
        ' main unit, wastage 0, parameter flag "N", alternative "N" with no alternative item. Any
        ' earlier quantity or alternative on the row is discarded. An empty name leaves the row as
        ' it was.
        If txtGrid1Item.TextBox1.Text <> "" Then
        KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_ItmName).Value = udtMasterItem.Name
        KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Qty).Value = GlobalConstant.KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Unit).Value = udtMasterItem.MainUnitName
        KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageUnit).Value = udtMasterItem.MainUnitName
        KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_YN).Value = "N"
        KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_SelectedParameter).Value = ""
        KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltYN).Value = "N"
        KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltItem).Value = ""
        End If

        ' An empty name exits here with the editor still visible and no cursor move.
        If txtGrid1Item.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If txtGrid1Item.TextBox1.Text = "" Then
            Exit Sub
        End If

        ' And binds tighter than Or here. When a later visible column was found, intCol differs
        ' from the current column and the cursor moves to cell intR on the same row. Otherwise it
        ' moves to column 0 of the next row. Example: editing column 0 with column 1 visible moves
        ' to column 1.
        If KpGridWConsume.Grid.CurrentCell.ColumnIndex <> intCol And KpGridWConsume.Grid.CurrentCell.ColumnIndex <> 85 Or intCol > 85 Then
            KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(intR)
            KpGridWConsume.Focus()
        Else
            KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridWConsume.Focus()
        End If
        ' Pending window messages from the focus and current-cell change are processed before and
        ' after the editor is hidden.
        Application.DoEvents()
        txtGrid1Item.Visible = False
        Application.DoEvents()
        ' Totals are refreshed only after a successful commit. The same-name and empty-name exits
        ' skip this step.
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' Commits the quantity editor on Enter. Other keys fall through without effect, so typing
    ''' stays in the editor.
    ''' </summary>
    Private Sub txtGrid1Qty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid1Qty.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        Dim intCol As Integer
        Dim intR As Integer
        ' The next visible column is found before the key is checked, by the same rightward search
        ' as the item editor.
        intCol = KpGridWConsume.Grid.CurrentCell.ColumnIndex
        For intR = KpGridWConsume.Grid.CurrentCell.ColumnIndex + 1 To KpGridWConsume.Grid.ColumnCount - 1
            If KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(intR).Visible = True Then
                intCol = intR
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Return Then
            ' OrElse keeps CDbl from running on non-numeric text. Example: "abc" or "0" becomes
            ' "1.00", and "2.5" stays as typed.
            If Not IsNumeric(txtGrid1Qty.TextBox1.Text) OrElse CDbl(txtGrid1Qty.TextBox1.Text) = 0 Then txtGrid1Qty.TextBox1.Text = "1.00"
            ' Only column 1 receives the value, formatted to the configured quantity decimals.
            ' With 2 decimals, "2.5" becomes "2.50".
            If KpGridWConsume.Grid.CurrentCell.ColumnIndex = 1 Then KpGridWConsume.Grid.CurrentCell.Value = FormatNumber(txtGrid1Qty.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' Swallowing Enter here keeps it from reaching the grid as well. EnterKey_NotValid is
            ' raised alongside.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' Same move rule as the item editor, with 75 in place of 85 as the column bound.
            If KpGridWConsume.Grid.CurrentCell.ColumnIndex <> intCol And KpGridWConsume.Grid.CurrentCell.ColumnIndex <> 75 Or intCol > 75 Then
                KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(intR)
                KpGridWConsume.Focus()
            Else
                KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridWConsume.Focus()
            End If
            txtGrid1Qty.Visible = False
            RecalculateGrid()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Commits an alternative item to the row's AltItem cell with the same keys as the item editor.
    ''' It writes only that cell, has no same-name check and does not recalculate the grid. It reads
    ''' the unqualified Master_F3, Master_AltM and EnterKey_GridList members.
    ''' </summary>
    Private Sub txtGrid1AltItem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid1AltItem.Text_KeyDown
        Dim intCol As Integer
        Dim intR As Integer
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            frmItem.Master_F3New = True
            ' Cleared before the dialog opens, so an empty value afterwards means nothing was
            ' added.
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
                txtGrid1AltItem.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtGrid1AltItem.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtGrid1AltItem.ListBox1.Items.Clear()
                txtGrid1AltItem.ListBox1.Items.Add(Master_AltM)
                txtGrid1AltItem.ListBox1.SelectedIndex = 0
                txtGrid1AltItem.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If

        intCol = KpGridWConsume.Grid.CurrentCell.ColumnIndex
        Debug.Print(intCol)
        intR = 0
        For intR = KpGridWConsume.Grid.CurrentCell.ColumnIndex + 1 To KpGridWConsume.Grid.ColumnCount - 1
            If KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(intR).Visible = True Then
                intCol = intR
                Exit For
            End If
        Next

        ' As with the main item, the list's selected entry replaces the typed text before the
        ' lookup.
        txtGrid1AltItem.TextBox1.Text = txtGrid1AltItem.ListBox1.Text
        Dim udtMasterItem As NewMasterService.udtMasterItem
        udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(txtGrid1AltItem.TextBox1.Text, 6, 0), "", False, 0, 9, DateTime.MinValue, 0)

        ' Only the alternative item's name is written. Quantity, units and flags of the row keep
        ' their values.
        If txtGrid1AltItem.TextBox1.Text <> "" Then KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltItem).Value = udtMasterItem.Name

        If txtGrid1AltItem.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If txtGrid1AltItem.TextBox1.Text = "" Then
            Exit Sub
        End If

        ' Same move rule and bound of 85 as the item editor. The cursor goes to the next visible
        ' column, or to column 0 of the next row.
        If KpGridWConsume.Grid.CurrentCell.ColumnIndex <> intCol And KpGridWConsume.Grid.CurrentCell.ColumnIndex <> 85 Or intCol > 85 Then
            KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(intR)
            KpGridWConsume.Focus()
        Else
            KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridWConsume.Focus()
        End If
        ' Unlike the item and quantity editors, no RecalculateGrid call follows, so totals are
        ' left as they were.
        Application.DoEvents()
        txtGrid1AltItem.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens the in-place editor for the current cell when a printable key is pressed on the grid.
    ''' The key becomes the editor's first character. Columns with no matching branch ignore the
    ''' key.
    ''' </summary>
    Private Sub KpGridWConsume_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridWConsume.RowColKeyPress
        ' Any runtime error in the handler jumps to ERR1 and ends it silently, leaving the editor
        ' in whatever state it had reached.
        On Error GoTo ERR1
        If Asc(e.KeyChar) = 9 Then Exit Sub
        ' Tab, Enter and Escape never open an editor, so they keep their normal grid navigation.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        Dim udtMasterItem As NewMasterService.udtMasterItem
        ' The row's item is loaded on every keypress because the parameter branch below needs its
        ' ParameterDet flag.
        udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_ItmName).Value, 6, 0), "", False, 0, 9, DateTime.MinValue, 0)
        ' The yes/no editor opens only if parameter details are on in the configuration and the
        ' row's item uses them. Otherwise the key falls through to the other column checks.
        If KpGridWConsume.Grid.CurrentCell.ColumnIndex = GrdTagConsumed_YN And
            GlobalConstant.ConfInventoryVij.ParameterDetails = True And udtMasterItem.ParameterDet = True Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
            ' Cell rectangles are relative to the grid, so the grid's Left and Top are added to
            ' place the editor exactly over the cell. Its width is set to the cell's width.
            ListYesNo.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            ListYesNo.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            ListYesNo.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width
            ' Both Enter flags are raised for the list-style editors, which the item, unit and
            ' quantity branches below do not do.
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.Handled = True
            ListYesNo.Visible = True
            ListYesNo.Focus()
            ' The typed character is written after Focus, with the caret placed after it so
            ' further typing appends.
            ListYesNo.TextBox1.Text = e.KeyChar
            ListYesNo.TextBox1.SelectionStart = 1
        ElseIf KpGridWConsume.Grid.CurrentCell.ColumnIndex = GrdTagConsumed_AltYN Then
            Grid1Alt.TextBox1.Text = ""
            Grid1Alt.TextBox1.SelectionStart = 1
            Grid1Alt.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            Grid1Alt.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            Grid1Alt.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.Handled = True
            Grid1Alt.Visible = True
            Grid1Alt.Focus()
            Grid1Alt.TextBox1.Text = e.KeyChar
            Grid1Alt.TextBox1.SelectionStart = 1
        ElseIf KpGridWConsume.Grid.CurrentCell.ColumnIndex = 0 Then
            txtGrid1Item.TextBox1.Text = ""
            txtGrid1Item.TextBox1.SelectionStart = 1
            txtGrid1Item.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            txtGrid1Item.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            txtGrid1Item.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width
            txtGrid1Item.Visible = True
            txtGrid1Item.Focus()
            txtGrid1Item.TextBox1.Text = e.KeyChar
            txtGrid1Item.TextBox1.SelectionStart = 1
            If txtGrid1Item.ListBox1.Items.Count > 0 Then
                ' When the editor's list already has entries, a space is sent and then erased
                ' through the input queue. The editor receives real keystrokes, and its text ends
                ' as just the seed character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        ElseIf KpGridWConsume.Grid.CurrentCell.ColumnIndex = GrdTagConsumed_AltItem And KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltYN).Value = "Y" Then
            txtGrid1AltItem.TextBox1.Text = ""
            txtGrid1AltItem.TextBox1.SelectionStart = 1
            txtGrid1AltItem.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            txtGrid1AltItem.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            txtGrid1AltItem.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width
            txtGrid1AltItem.Visible = True
            txtGrid1AltItem.Focus()
            txtGrid1AltItem.TextBox1.Text = e.KeyChar
            txtGrid1AltItem.TextBox1.SelectionStart = 1
            If txtGrid1AltItem.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        ElseIf KpGridWConsume.Grid.CurrentCell.ColumnIndex = 2 Then
            txtGrid1Unit.TextBox1.Text = ""
            txtGrid1Unit.TextBox1.SelectionStart = 1
            txtGrid1Unit.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            txtGrid1Unit.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            txtGrid1Unit.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width
            txtGrid1Unit.Visible = True
            txtGrid1Unit.Focus()
            txtGrid1Unit.TextBox1.Text = e.KeyChar
            txtGrid1Unit.TextBox1.SelectionStart = 1
            If txtGrid1Unit.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        ElseIf KpGridWConsume.Grid.CurrentCell.ColumnIndex = 1 Then
            txtGrid1Qty.TextBox1.Text = ""
            txtGrid1Qty.TextBox1.SelectionStart = 1
            txtGrid1Qty.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Left + KpGridWConsume.Left
            txtGrid1Qty.Top = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Top + KpGridWConsume.Top
            txtGrid1Qty.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(KpGridWConsume.Grid.CurrentCell.ColumnIndex, KpGridWConsume.Grid.CurrentCell.RowIndex, False).Width
            txtGrid1Qty.Visible = True
            txtGrid1Qty.Focus()
            ' Val of the typed character keeps digits and turns anything else into 0. Example: "5"
            ' seeds "5", while "a" or "." seeds "0", which Enter later turns into "1.00".
            txtGrid1Qty.TextBox1.Text = Val(e.KeyChar)
            txtGrid1Qty.TextBox1.SelectionStart = 1
        End If
        Exit Sub
ERR1:
    End Sub
End Class
