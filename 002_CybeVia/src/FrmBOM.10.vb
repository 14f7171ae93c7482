' Handles the keyboard in the by-product grid of the BOM form and the Yes/No list that edits one
' of its columns. F3 or Alt+C opens the item master dialog in add mode, and Alt+M or Ctrl+M opens
' it in modify mode. The dialog hands back an item name through the shared Master_F3 or
' Master_AltM strings, which is then written into the grid and into the overlay list. Enter on an
' empty cell places an overlay entry control over that cell; otherwise Enter moves right to the
' next visible column or down to the next row. On the way, the parameter and wastage dialogs
' exchange values with the row through the shared Bom_* variables.
Imports GALRAZO

Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW2_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridWByProduct.RowColEnter
        ' Adding an item from column 0: F3 or Alt+C opens the item dialog in add mode. VB's And/Or
        ' do not short-circuit, so every operand is evaluated.
        If KpGridWByProduct.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            'F3 New Item
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a non-empty value afterwards can
            ' only be the name of the item just added; an empty value means nothing was added, and
            ' the handler stops.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' before the next opening.
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub

            ' The overlay list is reduced to the single new item and that item is selected, so the
            ' list agrees with the value written into the cell.
            Me.txtGrid2Item.ListBox1.Items.Clear()
            Me.txtGrid2Item.ListBox1.Items.Add(Master_F3)
            Me.txtGrid2Item.ListBox1.SelectedIndex = 0

            Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(0).Value = Master_F3

            ' The item name is turned into its code (the second argument is 6), and the code loads
            ' the item record whose main unit fills column 2.
            Dim udtItem As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Master_F3, 6))
            ' A new row starts with a quantity of 1, formatted to the configured number of
            ' quantity decimals.
            Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(1).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(2).Value = udtItem.MainUnitName
            ' Both shared result strings are cleared so a later key press cannot reuse this
            ' result; EnterKey_GridList is raised for the other grid handlers.
            Master_F3 = "" : Master_AltM = "" : EnterKey_GridList = True
        End If
        ' Alt+M or Ctrl+M in the alternate-item column opens the item dialog to modify the item
        ' currently named in that cell.
        If Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex = GrdTagByProduct_AltItem And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltItem).Value, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            ' An empty Master_AltM after the dialog means no name came back, and nothing in the
            ' grid is changed.
            If Master_AltM = "" Then Exit Sub
            Me.txtGrid2AltItem.ListBox1.Items.Clear()
            Me.txtGrid2AltItem.ListBox1.Items.Add(Master_AltM)
            Me.txtGrid2AltItem.ListBox1.SelectedIndex = 0
            Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltItem).Value = Master_AltM
            Master_AltM = ""
        End If
        ' Adding an alternate item: this branch writes only the alternate-item cell and leaves
        ' quantity and unit as they are, unlike the column 0 branch.
        If Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex = GrdTagByProduct_AltItem And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub

            Me.txtGrid2AltItem.ListBox1.Items.Clear()
            Me.txtGrid2AltItem.ListBox1.Items.Add(Master_F3)
            Me.txtGrid2AltItem.ListBox1.SelectedIndex = 0
            Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltItem).Value = Master_F3
            Master_F3 = "" : Master_AltM = "" : EnterKey_GridList = True
        End If
        ' Modifying the item in column 0 also resets the quantity to 1 and reloads the unit, since
        ' the edited item may have a different main unit.
        If Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex = 0 And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(0).Value, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtGrid2Item.ListBox1.Items.Clear()
            Me.txtGrid2Item.ListBox1.Items.Add(Master_AltM)
            Me.txtGrid2Item.ListBox1.SelectedIndex = 0
            Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(0).Value = Master_AltM
            Dim udtItem As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Master_AltM, 6))
            Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(1).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(2).Value = udtItem.MainUnitName
            Master_AltM = ""
        End If
        ' Enter on an empty item cell opens the item overlay instead of moving on. Only one branch
        ' of this If/ElseIf chain runs for each key press.
        If Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(0).Value = "" Then
            Me.txtGrid2Item.TextBox1.Text = ""
            Me.txtGrid2Item.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle is measured inside the inner grid, so the grid control's own
            ' Left and Top are added to place the overlay exactly over the cell.
            Me.txtGrid2Item.Left = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
            Me.txtGrid2Item.Top = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
            Me.txtGrid2Item.Width = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
            ' From the second row on, the previous row's item name is passed to the overlay as
            ' TextGridListName.
            If Me.KpGridWByProduct.Grid.CurrentCell.RowIndex > 0 Then Me.txtGrid2Item.TextGridListName = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index - 1).Cells(0).Value
            Me.txtGrid2Item.Visible = True
            Me.txtGrid2Item.Focus()

            Me.txtGrid2Item.TextBox1.Text = ""
            Me.txtGrid2Item.TextBox1.SelectionStart = 1
            ' Typing a space and then a backspace into the focused overlay text box fires its text
            ' handling but leaves the box empty. This is done only on the first row when the list
            ' already has entries.
            If Me.txtGrid2Item.ListBox1.Items.Count > 0 And Me.KpGridWByProduct.Grid.CurrentCell.RowIndex = 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            ElseIf Me.KpGridWByProduct.Grid.CurrentCell.RowIndex > 0 Then
                Me.txtGrid2Item.TextGridListName = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index - 1).Cells(0).Value
            End If
            ' EnterKey_NotValid is raised so the other Enter handlers know this key press has
            ' already been used to open an overlay.
            EnterKey_NotValid = True

        ElseIf Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex = GrdTagByProduct_AltItem And e.KeyCode = Keys.Enter And Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltItem).Value = "" And Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_AltYN).Value = "Y" Then
            Me.txtGrid2AltItem.TextBox1.Text = ""
            Me.txtGrid2AltItem.TextBox1.SelectionStart = 1
            Me.txtGrid2AltItem.Left = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
            Me.txtGrid2AltItem.Top = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
            Me.txtGrid2AltItem.Width = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGrid2AltItem.Visible = True
            Me.txtGrid2AltItem.Focus()
            Me.txtGrid2AltItem.TextBox1.Text = ""
            Me.txtGrid2AltItem.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        ElseIf Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.Enter And Len(Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
            Me.txtGrid2Unit.TextBox1.Text = ""
            Me.txtGrid2Unit.TextBox1.SelectionStart = 1
            Me.txtGrid2Unit.Left = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
            Me.txtGrid2Unit.Top = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
            Me.txtGrid2Unit.Width = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGrid2Unit.Visible = True
            Me.txtGrid2Unit.Focus()
            Me.txtGrid2Unit.TextBox1.Text = ""
            Me.txtGrid2Unit.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        ElseIf Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(1).Value = "" Then
            Me.txtGrid2Qty.TextBox1.Text = ""
            Me.txtGrid2Qty.TextBox1.SelectionStart = 1
            Me.txtGrid2Qty.Left = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Left + KpGridWByProduct.Left
            Me.txtGrid2Qty.Top = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Top + KpGridWByProduct.Top
            Me.txtGrid2Qty.Width = Me.KpGridWByProduct.Grid.GetCellDisplayRectangle(Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex, Me.KpGridWByProduct.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGrid2Qty.Visible = True
            Me.txtGrid2Qty.Focus()
            Me.txtGrid2Qty.TextBox1.Text = ""
            Me.txtGrid2Qty.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        Else
            'enter to left movement 
            Dim LeftCol, CurCol As Integer
            ' Searches right of the current column for the first visible cell. For example, if the
            ' current column is 2, column 3 is hidden and column 4 is visible, CurCol becomes 4.
            ' If no visible cell is found, CurCol stays equal to the current column.
            CurCol = KpGridWByProduct.Grid.CurrentCell.ColumnIndex
            For LeftCol = (KpGridWByProduct.Grid.CurrentCell.ColumnIndex + 1) To (KpGridWByProduct.Grid.ColumnCount - 1)
                If KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(LeftCol).Visible = True Then
                    CurCol = LeftCol
                    Exit For
                End If
            Next
            ' Enter on a YN cell holding "Y" opens the parameter dialog. The row's five parameters
            ' are copied into the shared Bom_Param variables first, so the dialog starts from the
            ' row's current values.
            If Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex = GrdTagByProduct_YN And e.KeyCode = Keys.Enter And Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_YN).Value = "Y" Then
                Bom_Param1 = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param1).Value
                Bom_Param2 = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param2).Value
                Bom_Param3 = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param3).Value
                Bom_Param4 = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param4).Value
                Bom_Param5 = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param5).Value
                EnterKey_NotValid = True
                frmBOMParameter.ItemName = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_ItmName).Value
                frmBOMParameter.ShowDialog()
                frmBOMParameter.Dispose()
                ' After the dialog closes, the selected parameter and all five parameters are read
                ' back from the shared variables into the row.
                Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_SelectedParameter).Value = Bom_SelectedParameter
                Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param1).Value = Bom_Param1
                Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param2).Value = Bom_Param2
                Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param3).Value = Bom_Param3
                Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param4).Value = Bom_Param4
                Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param5).Value = Bom_Param5
            End If
            ' The wastage dialog is offered only when standard wastage is enabled, and it opens on
            ' Enter in the unit column.
            If GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage = True Then
                If Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex = GrdTagByProduct_Unit And e.KeyCode = Keys.Enter Then
                    ' The row's wastage quantity and unit go into the shared variables before the
                    ' dialog and are written back afterwards, so closing without changes leaves
                    ' the cells as they were.
                    Bom_WastageQty = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageQty).Value
                    Bom_WastageUnit = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageUnit).Value
                    frmBOMWastage.ItemName = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_ItmName).Value
                    frmBOMWastage.ShowDialog()
                    frmBOMWastage.Dispose()

                    Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageQty).Value = Bom_WastageQty
                    Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_WastageUnit).Value = Bom_WastageUnit
                End If
            End If

            If e.KeyCode = Keys.Enter Then
                ' The cursor moves right when a visible column was found to the right; otherwise
                ' it moves to column 0 of the next row. For example, from column 75 with visible
                ' column 76 found, CurCol is 76 (above 75) and the cursor moves right; from column
                ' 75 with nothing visible to the right, CurCol stays 75 and the cursor goes to the
                ' next row.
                If (Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> CurCol And Me.KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> 75) Or (CurCol > 75) Then
                    Me.KpGridWByProduct.Grid.CurrentCell = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(LeftCol)
                Else
                    Me.KpGridWByProduct.Grid.CurrentCell = Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the Yes/No overlay writes the chosen list text into the row's YN cell and hides the
    ''' overlay.
    ''' </summary>
    Private Sub ListYesNo1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo1.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim LeftCol, CurCol As Integer
            CurCol = KpGridWByProduct.Grid.CurrentCell.ColumnIndex
            LeftCol = 0
            ' Finds the first visible column right of the current one; LeftCol stays 0 when there
            ' is none.
            For i As Integer = (KpGridWByProduct.Grid.CurrentCell.ColumnIndex + 1) To (KpGridWByProduct.Grid.ColumnCount - 1)
                If KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    LeftCol = i
                    Exit For
                End If
            Next
            Dim udtItem As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_ItmName).Value, 6))

            ' Both flags are raised so the grid's own Enter handling treats this Enter as already
            ' handled by the list.
            EnterKey_GridList = True
            EnterKey_NotValid = True
            ' The list's selected text is copied into the overlay text box first, and that text is
            ' what the YN cell receives.
            Me.ListYesNo1.TextBox1.Text = Me.ListYesNo1.ListBox1.Text
            Me.KpGridWByProduct.Grid.Rows(Me.KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_YN).Value = Me.ListYesNo1.TextBox1.Text
            ' DoEvents lets pending window messages, such as the repaint of the updated cell, be
            ' processed before and after the overlay is hidden.
            Application.DoEvents()
            Me.ListYesNo1.Visible = False
            Application.DoEvents()

        End If
    End Sub

End Class
