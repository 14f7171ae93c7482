' Overlays edit controls on the packing-items grid and writes what the user types back into its
' cells. A keypress in the grid picks an editor by the current column: the ListMaster lookup for
' the name column, txtNumber for numeric columns, or txtNarration for narration. The chosen editor
' is placed over the cell and seeded with the typed character. Pressing Enter in txtNumber may
' first check the stock balance. It then formats the value into the cell, runs
' GridCellEditCalculate for that column, moves the cursor to the next visible column or the next
' row, hides the overlay and runs RecalculateGrid.
Imports GALRAZO.MasterService

Partial Public Class frmPackingItems
    Inherits System.Windows.Forms.Form

#Region "Grid Variable ?"

#End Region

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (character code 9) opens no editor, so tabbing only moves between cells.
        If Asc(e.KeyChar) = 9 Then Exit Sub
        ' The branches are tested in order, so when the units match, the unit-equality checks
        ' below stop AltQty and SubQty from reaching the numeric-editor branch.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle is relative to the grid, so adding the grid's own Left and
            ' Top places the overlay over the cell. For example, a cell at Left 120 in a grid at
            ' Left 10 gives an overlay Left of 130.
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ' Seeding with the typed key makes the first keystroke the first character of the
            ' entry, so it is not lost when focus moves. SelectionStart 1 puts the caret after it.
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1

            ' Sending a space and then a backspace to the focused lookup leaves its text as the
            ' seeded character, but passes that text through two real keyboard edits.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty)) Then
            Exit Sub
        ElseIf ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty)) Then
            Exit Sub
        ElseIf ((KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainPrice)) Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf ((KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU)) Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalPer) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalAmt) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup) Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then
            txtNarration.TextBox1.SelectionStart = 1
            txtNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNarration.Visible = True
            txtNarration.Focus()
            txtNarration.TextBox1.Text = e.KeyChar
            txtNarration.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        Else
        End If
    End Sub

    ''' <summary>
    ''' Commits a txtNumber entry into the current cell on Enter, then advances the cursor. The next
    ''' visible column is found before the key is checked, so oldIndex and i are ready for the
    ''' navigation step at the end.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' Escape leaves both the overlay and the grid untouched.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        Dim oldIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim i As Integer
        ' After this loop, i holds the found column if one exists. Otherwise i equals ColumnCount
        ' and oldIndex keeps the current column.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                oldIndex = i
                Exit For
            End If
        Next
        ' Only Enter commits; any other key does nothing in this handler.
        If e.KeyCode = Keys.Enter Then
            ' Val returns 0 for empty or non-numeric text, so such an entry commits as "0.00".
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If
            ' The balance is fetched on every Enter for the row's item, with its name converted to
            ' a code, before the column-specific check below.
            getBal = C_MS.GetStk_BalanceBudle(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6, 0), MCCode, Dated, tmpVchCode, 0, 0)
            ' Only voucher type 9 on the main quantity column warns. It warns when the stock
            ' balance is already negative or the entry exceeds the main balance, for example 12
            ' entered against a MainStkBalance of 10.
            If VchType = 9 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And (getBal.StkBalance < 0 Or CDbl(txtNumber.TextBox1.Text) > getBal.MainStkBalance) Then
                ' YesNoClick is reset to 0, so if the dialog leaves it unchanged the entry counts
                ' as declined.
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & "  is going negative. Would you like to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                ' On decline, the overlay is cleared and shown again on the same cell so the user
                ' can re-enter. Nothing is written to the cell.
                If YesNoClick = 0 Then
                    KpGridW1.Focus()
                    txtNumber.TextBox1.Text = ""
                    txtNumber.TextBox1.SelectionStart = 1
                    txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtNumber.Visible = True
                    txtNumber.Focus()
                    Exit Sub
                End If
            End If

            ' Quantity columns round to their configured decimals, and the other columns to two
            ' places. CurrentCell is still the edited cell here, so these writes must run before
            ' the cursor moves.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainPrice Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalPer Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalAmt Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ' GridCellEditCalculate receives the edited column before CurrentCell changes.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)

            ' Marking Enter as handled and suppressed stops it from reaching other handlers and
            ' moving the grid a second time.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' And binds tighter than Or. The cursor stays in the row when a later visible column
            ' was found and the current column isn't 75, or when that column lies past 75. For
            ' example, editing column 3 with column 4 hidden and column 5 visible gives oldIndex
            ' 5, so the cursor moves to column 5.
            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = oldIndex And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 75 Or oldIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' Otherwise the cursor goes to the first cell of the next row; on the last row it
                ' stays on the current cell.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
                KpGridW1.Focus()
            End If
            ' The overlay is hidden only after the cell is written and the cursor has moved, and
            ' then the whole grid is recalculated.
            txtNumber.Visible = False
            RecalculateGrid()
        Else
        End If
    End Sub

End Class
