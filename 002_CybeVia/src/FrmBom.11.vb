' Handles keyboard entry in the by-product grid of the bill-of-materials form by floating a lookup
' or text overlay over the current cell and writing the chosen value back when Enter is pressed.
' The grid's key-press handler picks the overlay by column, places it over the cell, focuses it
' and seeds it with the typed character. Each overlay's KeyDown handler then validates the choice,
' fills the row, moves the grid to the next visible cell or the next row, and hides itself. Item
' and quantity commits end with RecalculateGrid2. The handlers share the CompInfo Enter-key flags
' and the Master_F3 and Master_AltM names filled in by the item master dialog.
Imports GALRAZO

Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs when a printable key is typed in a by-product grid cell, so typing starts editing in an
    ''' overlay rather than in the cell. The column decides the overlay: 0 opens item lookup, 1
    ''' opens quantity, 2 opens unit lookup, the alternate-item column opens only when the row's
    ''' alternate flag is "Y", and the yes/no and alternate-flag columns open Y/N pickers.
    ''' </summary>
    Private Sub KpGridW2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridWByProduct.RowColKeyPress
        ' A runtime error, such as reading a cell when there is no current cell or row, jumps to
        ' the empty handler and ends the event without any message.
        On Error GoTo ErrHandler


        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Tab Then Exit Sub
        ' Tab, Enter and Escape leave the grid's own navigation alone, so no overlay opens for
        ' them.
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Tab Or Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Or Asc(e.KeyChar) = System.Windows.Forms.Keys.Escape Then Exit Sub

        ' The first column holds the by-product item name and is edited through the item lookup
        ' overlay.
        If KpGridWByProduct.Grid.CurrentCell.ColumnIndex = 0 Then
            txtGrid2Item.TextBox1.Text = ""
            txtGrid2Item.TextBox1.SelectionStart = 1
            ' The cell's display rectangle plus the grid control's Left and Top puts the overlay
            ' over the current cell. Width is matched as well, so the overlay covers the cell
            ' exactly.
            txtGrid2Item.Left = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
            txtGrid2Item.Top = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
            txtGrid2Item.Width = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
            txtGrid2Item.Visible = True
            txtGrid2Item.Focus()
            ' The key that opened the overlay becomes its first character, and SelectionStart 1
            ' puts the caret after it, so typing carries on without losing that key.
            txtGrid2Item.TextBox1.Text = e.KeyChar
            txtGrid2Item.TextBox1.SelectionStart = 1
            ' When the lookup list has entries, a queued space followed by a backspace leaves the
            ' seeded text unchanged but makes the focused overlay handle real keystrokes.
            If txtGrid2Item.ListBox1.Items.Count > 0 Then SendKeys.Send(" ")
            If txtGrid2Item.ListBox1.Items.Count > 0 Then SendKeys.Send("{backspace}")
            ' This marks the Enter key as taken by an open overlay, for the code that reads this
            ' shared flag.
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridWByProduct.Grid.CurrentCell.ColumnIndex = GrdTagByProduct_AltItem And KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltYN).Value = "Y" Then
            txtGrid2AltItem.TextBox1.Text = ""
            txtGrid2AltItem.TextBox1.SelectionStart = 1
            txtGrid2AltItem.Left = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
            txtGrid2AltItem.Top = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
            txtGrid2AltItem.Width = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
            txtGrid2AltItem.Visible = True
            txtGrid2AltItem.Focus()
            txtGrid2AltItem.TextBox1.Text = e.KeyChar
            txtGrid2AltItem.TextBox1.SelectionStart = 1
            If txtGrid2AltItem.ListBox1.Items.Count > 0 Then SendKeys.Send(" ")
            If txtGrid2AltItem.ListBox1.Items.Count > 0 Then SendKeys.Send("{backspace}")
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridWByProduct.Grid.CurrentCell.ColumnIndex = 2 Then
            txtGrid2Unit.TextBox1.Text = ""
            txtGrid2Unit.TextBox1.SelectionStart = 1
            txtGrid2Unit.Left = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
            txtGrid2Unit.Top = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
            txtGrid2Unit.Width = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
            txtGrid2Unit.Visible = True
            txtGrid2Unit.Focus()
            txtGrid2Unit.TextBox1.Text = e.KeyChar
            txtGrid2Unit.TextBox1.SelectionStart = 1
            If txtGrid2Unit.ListBox1.Items.Count > 0 Then SendKeys.Send(" ")
            If txtGrid2Unit.ListBox1.Items.Count > 0 Then SendKeys.Send("{backspace}")
            CompInfo.EnterKey_NotValid = True
        Else

            ' The row's item is loaded from the item master by name, so its parameter bits can
            ' gate the yes/no column below.
            Dim gs As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster( _
            C_MS.MasterName2Code(CStr(KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_ItmName).Value), Master_Types.ItemMaster, 0), _
            "", False, 0, 9, DateTime.MinValue, 0)
            ' The And here is bitwise. With ParameterDetails 1 and the item's ParameterDet 3, the
            ' result 1 is nonzero and counts as True. If the column test fails it gives 0, so the
            ' picker opens only in the yes/no column for items sharing a parameter bit with the
            ' configuration.
            If KpGridWByProduct.Grid.CurrentCell.ColumnIndex = GrdTagByProduct_YN And (GlobalConstant.ConfInventoryVij.ParameterDetails And gs.ParameterDet) Then
                ListYesNo1.TextBox1.Text = ""
                ListYesNo1.TextBox1.SelectionStart = 1
                ListYesNo1.Left = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
                ListYesNo1.Top = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
                ListYesNo1.Width = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
                CompInfo.EnterKey_NotValid = True
                CompInfo.EnterKey_GridList = True
                ' Marking the key handled keeps the grid from also putting the character into the
                ' cell under the Y/N picker.
                e.Handled = True
                ListYesNo1.Visible = True
                ListYesNo1.Focus()
                ListYesNo1.TextBox1.Text = e.KeyChar
                ListYesNo1.TextBox1.SelectionStart = 1
            ElseIf KpGridWByProduct.Grid.CurrentCell.ColumnIndex = GrdTagByProduct_AltYN Then
                Grid2Alt.TextBox1.Text = ""
                Grid2Alt.TextBox1.SelectionStart = 1
                Grid2Alt.Left = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
                Grid2Alt.Top = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
                Grid2Alt.Width = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
                CompInfo.EnterKey_NotValid = True
                CompInfo.EnterKey_GridList = True
                e.Handled = True
                Grid2Alt.Visible = True
                Grid2Alt.Focus()
                Grid2Alt.TextBox1.Text = e.KeyChar
                Grid2Alt.TextBox1.SelectionStart = 1


            ElseIf KpGridWByProduct.Grid.CurrentCell.ColumnIndex = 1 Then
                ' Column 1 is the quantity and opens a plain text overlay over the cell.
                txtGrid2Qty.TextBox1.Text = ""
                txtGrid2Qty.TextBox1.SelectionStart = 1
                txtGrid2Qty.Left = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
                txtGrid2Qty.Top = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
                txtGrid2Qty.Width = KpGridWByProduct.Grid.GetCellDisplayRectangle(KpGridWByProduct.Grid.CurrentCell.ColumnIndex, KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
                txtGrid2Qty.Visible = True
                txtGrid2Qty.Focus()
                ' Val turns the typed character into a number. A digit such as "7" seeds 7, and a
                ' letter seeds 0.
                txtGrid2Qty.TextBox1.Text = Val(e.KeyChar)
                txtGrid2Qty.TextBox1.SelectionStart = 1
            End If
        End If


        Exit Sub
' The handler is empty on purpose, so any error in the key routing is dropped silently.
ErrHandler:
    End Sub

    ''' <summary>
    ''' Commits the alternate item picked in the lookup overlay into the current row. F3 or Alt+C
    ''' first creates a new item, and Alt+M or Ctrl+M first edits the typed one. Only those keys and
    ''' Enter go on to commit.
    ''' </summary>
    Private Sub txtGrid2AltItem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid2AltItem.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Adding an item depends on the user's add permission. Without it the key does
            ' nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            ' Master_F3 is cleared before the dialog, so only a name set by the dialog counts as a
            ' newly created item.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty Master_F3 after the dialog means no item was saved, so nothing is
            ' committed.
            If Master_F3 = "" Then Exit Sub
            txtGrid2AltItem.ListBox1.Items.Clear()
            ' The lookup list is replaced by the new item alone and that item is selected, so the
            ' commit below picks it.
            txtGrid2AltItem.ListBox1.Items.Add(Master_F3)
            txtGrid2AltItem.ListBox1.SelectedIndex = 0
            txtGrid2AltItem.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            ' Modifying an item depends on the user's modify permission.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The dialog is opened on the code found for the name typed in the overlay.
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtGrid2AltItem.TextBox1.Text, Master_Types.ItemMaster, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' Master_AltM holds the item's name after the dialog. If it is empty, the commit
            ' stops.
            If Master_AltM = "" Then Exit Sub
            txtGrid2AltItem.ListBox1.Items.Clear()
            txtGrid2AltItem.ListBox1.Items.Add(Master_AltM)
            txtGrid2AltItem.ListBox1.SelectedIndex = 0
            txtGrid2AltItem.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf (e.KeyCode = Keys.Enter) Then
        Else
            ' Keys other than the ones above are ignored. Enter falls through to the commit with
            ' the list's current selection.
            Exit Sub
        End If
        Dim CurrCol As Integer = KpGridWByProduct.Grid.CurrentCell.ColumnIndex
        Dim CurrColTemp As Integer = CurrCol
        Dim i As Integer = 0
        ' This scans the current row for the next visible column. When none is found, CurrCol
        ' stays at the current column and i ends at ColumnCount.
        For i = KpGridWByProduct.Grid.CurrentCell.ColumnIndex + 1 To KpGridWByProduct.Grid.ColumnCount - 1
            If KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i).Visible Then
                CurrCol = i
                Exit For
            End If
        Next
        ' The committed text is the list's selected entry, not what was typed. If nothing is
        ' selected, the text becomes empty and the "No Item Found" path runs.
        txtGrid2AltItem.TextBox1.Text = txtGrid2AltItem.ListBox1.Text

        Dim gs As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster( _
        C_MS.MasterName2Code(txtGrid2AltItem.TextBox1.Text, Master_Types.ItemMaster, 0), _
        "", False, 0, 9, DateTime.MinValue, 0)
        ' The cell gets the name as stored in the item master.
        If txtGrid2AltItem.TextBox1.Text <> "" Then KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltItem).Value = gs.Name

        If txtGrid2AltItem.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        ' On an empty choice the overlay stays visible and focused, so the user can pick again.
        If txtGrid2AltItem.TextBox1.Text = "" Then Exit Sub

        ' And binds tighter than Or. From column 3 with the next visible column at 5, CurrCol is 5
        ' and the cell moves to (row, 5). From the last visible column, CurrCol equals the current
        ' column, so control goes to column 0 of the next row.
        If KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> CurrCol And KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> 85 Or CurrCol > 85 Then
            KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i)
            KpGridWByProduct.Focus()
        Else
            KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridWByProduct.Focus()
        End If
        ' Pending messages are processed around hiding the overlay, so the grid's focus change is
        ' finished before the overlay goes away.
        Application.DoEvents()
        txtGrid2AltItem.Visible = False
        Application.DoEvents()
ExitHere:
    End Sub

    ''' <summary>
    ''' Commits the by-product item picked in the lookup overlay. The add and modify shortcuts and
    ''' the permission checks work as in the alternate-item handler. A newly chosen item also resets
    ''' the whole row to defaults and recalculates the grid.
    ''' </summary>
    Private Sub txtGrid2Item_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid2Item.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtGrid2Item.ListBox1.Items.Clear()
            txtGrid2Item.ListBox1.Items.Add(Master_F3)
            txtGrid2Item.ListBox1.SelectedIndex = 0
            txtGrid2Item.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtGrid2Item.TextBox1.Text, Master_Types.ItemMaster, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtGrid2Item.ListBox1.Items.Clear()
            txtGrid2Item.ListBox1.Items.Add(Master_AltM)
            txtGrid2Item.ListBox1.SelectedIndex = 0
            txtGrid2Item.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf (e.KeyCode = Keys.Enter) Then
        Else
            Exit Sub
        End If
        Dim CurrCol As Integer = KpGridWByProduct.Grid.CurrentCell.ColumnIndex
        Dim CurrColTemp As Integer = CurrCol
        Dim i As Integer = 0
        For i = KpGridWByProduct.Grid.CurrentCell.ColumnIndex + 1 To KpGridWByProduct.Grid.ColumnCount - 1
            If KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i).Visible Then
                CurrCol = i
                Exit For
            End If
        Next
        ' The choice is taken from the list. It cannot be the same as the produced item's name in
        ' txtItemName. Because this check runs before the empty check, an empty choice with an
        ' empty txtItemName shows the same-name message.
        txtGrid2Item.TextBox1.Text = txtGrid2Item.ListBox1.Text
        If txtItemName.TextBox1.Text = txtGrid2Item.TextBox1.Text Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Item Produce and Item Generate same Name not Allowed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' On a rejected name, the overlay is hidden and focus goes back to the grid without
            ' changing the row.
            txtGrid2Item.Visible = False
            KpGridWByProduct.Focus()
            Exit Sub
        End If
        Dim gs As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster( _
        C_MS.MasterName2Code(txtGrid2Item.TextBox1.Text, Master_Types.ItemMaster, 0), _
        "", False, 0, 9, DateTime.MinValue, 0)
        If txtGrid2Item.TextBox1.Text <> "" Then
        ' Choosing an item resets every dependent cell in the row. The quantity becomes 1, wastage
        ' becomes 0, both units take the item's main unit, the parameter and alternate flags
        ' become "N", and the selected parameter and alternate item are cleared.
        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_ItmName).Value = gs.Name
        ' The quantity is formatted to the configured quantity decimals, for example 1 with
        ' QtyDecimal 2 becomes 1.00.
        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Qty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Unit).Value = gs.MainUnitName
        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageUnit).Value = gs.MainUnitName
        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_YN).Value = "N"

        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_SelectedParameter).Value = ""

        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltYN).Value = "N"
        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltItem).Value = ""
        End If


        If txtGrid2Item.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        ' On an empty choice the row is left untouched and the overlay stays open.
        If txtGrid2Item.TextBox1.Text = "" Then Exit Sub

        If KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> CurrCol And KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> 85 Or CurrCol > 85 Then
            KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i)
            KpGridWByProduct.Focus()
        Else
            KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridWByProduct.Focus()
        End If
        Application.DoEvents()
        txtGrid2Item.Visible = False
        Application.DoEvents()
        ' The recalculation runs after the overlay is hidden, so it sees the row values written
        ' above.
        RecalculateGrid2()

ExitHere:
    End Sub

    ''' <summary>
    ''' Commits the typed by-product quantity on Enter and moves to the next visible cell or the
    ''' next row. Escape and all other keys leave the overlay open without committing.
    ''' </summary>
    Private Sub txtGrid2Qty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid2Qty.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        Else
            ' The next visible column is found first, so Enter can move straight to it after the
            ' value is written.
            Dim CurrCol As Integer = KpGridWByProduct.Grid.CurrentCell.ColumnIndex
            Dim i As Integer = 0
            For i = KpGridWByProduct.Grid.CurrentCell.ColumnIndex + 1 To KpGridWByProduct.Grid.ColumnCount - 1
                If KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i).Visible Then
                    CurrCol = i
                    Exit For
                End If
            Next


            ' Only Enter commits. Other keys go to the overlay's text box as normal input.
            If e.KeyCode = Keys.Enter Then
                ' A zero, blank or non-numeric quantity is replaced with 1.00, so a committed row
                ' never has a zero quantity.
                If Not IsNumeric(txtGrid2Qty.TextBox1.Text) OrElse CDbl(txtGrid2Qty.TextBox1.Text) = 0 Then txtGrid2Qty.TextBox1.Text = "1.00"
                ' The value is written only while the current cell is the quantity column.
                ' FormatNumber rounds it to QtyDecimal places, so "2.5" with QtyDecimal 3 becomes
                ' 2.500.
                If KpGridWByProduct.Grid.CurrentCell.ColumnIndex = 1 Then KpGridWByProduct.Grid.CurrentCell.Value = FormatNumber(txtGrid2Qty.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                e.Handled = True
                ' Suppressing the key press stops Enter from also reaching the text box.
                e.SuppressKeyPress = True
                CompInfo.EnterKey_NotValid = True
                ' The routing is the same as the item handlers, but the column threshold here is
                ' 75 instead of 85. A later visible column gets focus, and otherwise control moves
                ' to column 0 of the next row.
                If KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> CurrCol And KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> 75 Or CurrCol > 75 Then
                    KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i)
                    KpGridWByProduct.Focus()
                Else
                    KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridWByProduct.Focus()
                End If
                txtGrid2Qty.Visible = False
                ' The grid is recalculated after the new quantity is stored.
                RecalculateGrid2()

            End If
        End If

    End Sub

End Class
