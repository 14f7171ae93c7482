' Drives keyboard entry for two grids on the price-list form, GridParameter and GridMRP. Enter in
' a grid, or in a floating number editor over a grid, moves the current cell to the next visible
' column of the same row. If there is none, it wraps to column 0 of the next row. On the last row
' some handlers move focus to a save button (cmdSaveTab4 or cmdSaveTab5). For GridMRP, typing a
' character in the MRP column or one of the three sale-price columns lays txtMRPNumber over that
' cell with the key as its first character, and Enter in the editor writes the KPCurrencyFormat
' result back before advancing.
Imports System.Data.SqlClient
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when GridParameter raises RowColEnter with a KeyEventArgs. Only Enter (key code 13)
    ''' does anything, and F9 returns at once.
    ''' </summary>
    Private Sub GridParameter_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridParameter.RowColEnter

        Dim CntCol, PreColIndex, CurColIndex As Integer

        If e.KeyCode = Keys.F9 Then Exit Sub

        If e.KeyCode = 13 Then
            PreColIndex = GridParameter.Grid.CurrentCell.ColumnIndex
            CurColIndex = PreColIndex
            ' Scans rightward from the column after the current one for the first cell in this row
            ' whose Visible is True. PreColIndex stays at the current column if every later column
            ' is hidden or the current column is the last.
            For CntCol = GridParameter.Grid.CurrentCell.ColumnIndex + 1 To GridParameter.Grid.ColumnCount - 1
                If GridParameter.Grid.Rows(GridParameter.Grid.CurrentRow.Index).Cells(CntCol).Visible = True Then
                    PreColIndex = CntCol : Exit For
                End If
            Next

            ' A later visible column was found and (the current column is not 75 or the found
            ' column is past 75). Otherwise Enter wraps to column 0 of the next row.
            If GridParameter.Grid.CurrentCell.ColumnIndex <> PreColIndex And (GridParameter.Grid.CurrentCell.ColumnIndex <> 75 _
            Or PreColIndex > 75) Then
                ' PreColIndex holds the visible column the loop found, or the current column if
                ' none was found. Example: from column 2, with column 3 hidden and
                ' column 4 visible, Enter lands on column 4.
                GridParameter.Grid.CurrentCell = GridParameter.Grid.Rows(GridParameter.Grid.CurrentRow.Index).Cells(PreColIndex)
            Else
                ' The current row is the last row, so there is nothing to wrap to and focus goes
                ' to cmdSaveTab4 instead of a cell.
                If GridParameter.Grid.CurrentRow.Index + 1 = GridParameter.Grid.RowCount Then
                    cmdSaveTab4.Focus() : Exit Sub
                Else
                    ' Wraps to row index plus one, column 0. Example: Enter on row 2 with no later
                    ' visible column lands on row 3, column 0; the visibility of column 0 is not
                    ' checked.
                    GridParameter.Grid.CurrentCell _
                    = GridParameter.Grid.Rows(GridParameter.Grid.CurrentRow.Index + 1).Cells(0) : Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter handler for a number editor over GridParameter. It repeats the column scan of
    ''' GridParameter_RowColEnter, sets the form-level Enter flags, and returns focus to the grid
    ''' before moving the cell.
    ''' </summary>
    Private Sub txtParamNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim CntCol, PreColIndex, CurColIndex As Integer

        If e.KeyCode = Keys.Return Then
            PreColIndex = GridParameter.Grid.CurrentCell.ColumnIndex
            For CntCol = GridParameter.Grid.CurrentCell.ColumnIndex + 1 To GridParameter.Grid.ColumnCount - 1
                If GridParameter.Grid.Rows(GridParameter.Grid.CurrentRow.Index).Cells(CntCol).Visible = True Then
                    PreColIndex = CntCol : Exit For
                End If
            Next

            ' Both flags are set before the Focus call and the current-cell assignment, so they
            ' already hold True when any handler triggered by those steps runs.
            EnterKey_NotValid = True : EnterKey_GridList = True
            ' Suppressing the key press also cancels the matching KeyPress, so the Enter character
            ' is not passed on to the editor's text box.
            e.SuppressKeyPress = True

            GridParameter.Focus()
            ' And binds tighter than Or in Visual Basic, so this reads as (current <> found And
            ' current <> 75) Or found > 75, a different grouping from GridParameter_RowColEnter.
            ' The target cell is taken from CntCol, which equals PreColIndex whenever the loop
            ' stopped on a visible column. Example: from column 75 with column 76 visible, the
            ' first part is False but 76 > 75 is True, so the cell moves to column 76.
            If GridParameter.Grid.CurrentCell.ColumnIndex <> PreColIndex And GridParameter.Grid.CurrentCell.ColumnIndex <> 75 _
            Or PreColIndex > 75 Then
                GridParameter.Grid.CurrentCell = GridParameter.Grid.Rows(GridParameter.Grid.CurrentRow.Index).Cells(CntCol)
                GridParameter.Focus()
            Else
                ' On the last row, focus goes to cmdSaveTab4 and the method returns before
                ' DoEvents. Otherwise it selects column 0 of the next row and refocuses the grid.
                If GridParameter.Grid.CurrentRow.Index + 1 = GridParameter.Grid.RowCount Then
                    cmdSaveTab4.Focus() : Exit Sub
                Else
                    GridParameter.Grid.CurrentCell _
                    = GridParameter.Grid.Rows(GridParameter.Grid.CurrentRow.Index + 1).Cells(0) : GridParameter.Focus()
                End If
            End If
            ' Processes pending window messages so that the focus and current-cell changes are
            ' handled before the handler returns.
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Same logic as txtParamNumber_Text_KeyDown, for a second editor over GridParameter. A change
    ''' to the navigation rule has to be made in both editors and in the RowColEnter handlers.
    ''' </summary>
    Private Sub txtParamDisMark_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim CntCol, PreColIndex, CurColIndex As Integer

        If e.KeyCode = Keys.Return Then
            PreColIndex = GridParameter.Grid.CurrentCell.ColumnIndex
            For CntCol = GridParameter.Grid.CurrentCell.ColumnIndex + 1 To GridParameter.Grid.ColumnCount - 1
                If GridParameter.Grid.Rows(GridParameter.Grid.CurrentRow.Index).Cells(CntCol).Visible = True Then
                    PreColIndex = CntCol : Exit For
                End If
            Next

            EnterKey_NotValid = True : EnterKey_GridList = True
            e.SuppressKeyPress = True

            GridParameter.Focus()
            If GridParameter.Grid.CurrentCell.ColumnIndex <> PreColIndex And GridParameter.Grid.CurrentCell.ColumnIndex <> 75 _
            Or PreColIndex > 75 Then
                GridParameter.Grid.CurrentCell = GridParameter.Grid.Rows(GridParameter.Grid.CurrentRow.Index).Cells(CntCol)
                GridParameter.Focus()
            Else
                If GridParameter.Grid.CurrentRow.Index + 1 = GridParameter.Grid.RowCount Then
                    cmdSaveTab4.Focus() : Exit Sub
                Else
                    GridParameter.Grid.CurrentCell _
                    = GridParameter.Grid.Rows(GridParameter.Grid.CurrentRow.Index + 1).Cells(0) : GridParameter.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Each time a GridMRP cell gains focus, the value is marked not valid, the floating editor is
    ''' hidden and the selection is painted silver. GridMRP_Grid_CellLostFocus sets the selection
    ''' colour back to white.
    ''' </summary>
    Private Sub GridMRP_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridMRP.Grid_CellGotFocus

        GridValueValid = False

        txtMRPNumber.Visible = False

        GridMRP.Grid.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Silver

        Application.DoEvents()

    End Sub

    Private Sub GridMRP_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridMRP.Grid_CellLostFocus

        GridMRP.Grid.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White

    End Sub

    ''' <summary>
    ''' Opens txtMRPNumber over the current cell when a character is typed in the MRP column or one
    ''' of the three sale-price columns. The four blocks are the same apart from the column constant
    ''' they test, and other columns get no editor.
    ''' </summary>
    Private Sub GridMRP_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridMRP.RowColKeyPress

        ' Tab (9) and Enter (13) are left to the navigation handlers and do not open the editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then Exit Sub

        If GridMRP.Grid.CurrentCell.ColumnIndex = GrdTag_M_MRP Then
            txtMRPNumber.TextBox1.SelectionStart = 1

            ' GetCellDisplayRectangle is measured inside the grid, so GridMRP.Left and GridMRP.Top
            ' are added to shift the editor by the grid control's own position. Example: a cell at
            ' 40,20 with GridMRP at 10,100 puts the editor at 50,120, as wide as the cell.
            txtMRPNumber.Left = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Left + GridMRP.Left
            txtMRPNumber.Top = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Top + GridMRP.Top
            txtMRPNumber.Width = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Width

            txtMRPNumber.Visible = True
            txtMRPNumber.Focus()
            ' The editor starts with the typed character as its text and the caret at position 1,
            ' after it, so the keystroke that opened the editor becomes its first character.
            txtMRPNumber.TextBox1.Text = e.KeyChar : txtMRPNumber.TextBox1.SelectionStart = 1
            ' Sets the same flag that txtMRPNumber_Text_KeyDown sets when Enter is pressed in the
            ' editor.
            EnterKey_NotValid = True

        End If

        If GridMRP.Grid.CurrentCell.ColumnIndex = GrdTag_M_SalePrice1 Then
            txtMRPNumber.TextBox1.SelectionStart = 1

            txtMRPNumber.Left = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Left + GridMRP.Left
            txtMRPNumber.Top = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Top + GridMRP.Top
            txtMRPNumber.Width = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Width

            txtMRPNumber.Visible = True
            txtMRPNumber.Focus()
            txtMRPNumber.TextBox1.Text = e.KeyChar : txtMRPNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        End If

        If GridMRP.Grid.CurrentCell.ColumnIndex = GrdTag_M_SalePrice2 Then
            txtMRPNumber.TextBox1.SelectionStart = 1

            txtMRPNumber.Left = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Left + GridMRP.Left
            txtMRPNumber.Top = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Top + GridMRP.Top
            txtMRPNumber.Width = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Width

            txtMRPNumber.Visible = True
            txtMRPNumber.Focus()
            txtMRPNumber.TextBox1.Text = e.KeyChar : txtMRPNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        End If

        If GridMRP.Grid.CurrentCell.ColumnIndex = GrdTag_M_SalePrice3 Then
            txtMRPNumber.TextBox1.SelectionStart = 1

            txtMRPNumber.Left = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Left + GridMRP.Left
            txtMRPNumber.Top = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Top + GridMRP.Top
            txtMRPNumber.Width = GridMRP.Grid.GetCellDisplayRectangle(GridMRP.Grid.CurrentCell.ColumnIndex, GridMRP.Grid.CurrentCell.RowIndex, False).Width

            txtMRPNumber.Visible = True
            txtMRPNumber.Focus()
            txtMRPNumber.TextBox1.Text = e.KeyChar : txtMRPNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        End If

    End Sub

    ''' <summary>
    ''' GridMRP counterpart of GridParameter_RowColEnter, using the And/Or grouping described in
    ''' txtParamNumber_Text_KeyDown. On the last row it only returns and does not focus a save
    ''' button.
    ''' </summary>
    Private Sub GridMRP_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridMRP.RowColEnter

        Dim CntCol, PreColIndex, CurColIndex As Integer

        If e.KeyCode = Keys.F9 Then Exit Sub

        If e.KeyCode = 13 Then
            PreColIndex = GridMRP.Grid.CurrentCell.ColumnIndex
            CurColIndex = PreColIndex
            For CntCol = GridMRP.Grid.CurrentCell.ColumnIndex + 1 To GridMRP.Grid.ColumnCount - 1
                If GridMRP.Grid.Rows(GridMRP.Grid.CurrentRow.Index).Cells(CntCol).Visible = True Then
                    PreColIndex = CntCol : Exit For
                End If
            Next

            If GridMRP.Grid.CurrentCell.ColumnIndex <> PreColIndex And GridMRP.Grid.CurrentCell.ColumnIndex <> 75 _
            Or PreColIndex > 75 Then
                GridMRP.Grid.CurrentCell = GridMRP.Grid.Rows(GridMRP.Grid.CurrentRow.Index).Cells(CntCol)
            Else
                If GridMRP.Grid.CurrentRow.Index + 1 = GridMRP.Grid.RowCount Then
                    Exit Sub
                Else
                    GridMRP.Grid.CurrentCell _
                    = GridMRP.Grid.Rows(GridMRP.Grid.CurrentRow.Index + 1).Cells(0) : Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits the editor's text to GridMRP and then advances. It follows the GridParameter editors
    ''' but adds a write-back step, and its last-row target is cmdSaveTab5.
    ''' </summary>
    Private Sub txtMRPNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMRPNumber.Text_KeyDown

        Dim CntCol, PreColIndex, CurColIndex As Integer

        If e.KeyCode = Keys.Return Then
            PreColIndex = GridMRP.Grid.CurrentCell.ColumnIndex
            For CntCol = GridMRP.Grid.CurrentCell.ColumnIndex + 1 To GridMRP.Grid.ColumnCount - 1
                If GridMRP.Grid.Rows(GridMRP.Grid.CurrentRow.Index).Cells(CntCol).Visible = True Then
                    PreColIndex = CntCol : Exit For
                End If
            Next

            EnterKey_NotValid = True : EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtMRPNumber.Visible = False

            ' Each of the four editable columns stores KPCurrencyFormat(text, 2). If the current
            ' column is none of them, nothing is written and the cursor still advances.
            If GridMRP.Grid.CurrentCell.ColumnIndex = GrdTag_M_MRP Then
                GridMRP.Grid.CurrentCell.Value = KPCurrencyFormat(txtMRPNumber.TextBox1.Text, 2)
            ElseIf GridMRP.Grid.CurrentCell.ColumnIndex = GrdTag_M_SalePrice1 Then
                GridMRP.Grid.CurrentCell.Value = KPCurrencyFormat(txtMRPNumber.TextBox1.Text, 2)
            ElseIf GridMRP.Grid.CurrentCell.ColumnIndex = GrdTag_M_SalePrice2 Then
                GridMRP.Grid.CurrentCell.Value = KPCurrencyFormat(txtMRPNumber.TextBox1.Text, 2)
            ElseIf GridMRP.Grid.CurrentCell.ColumnIndex = GrdTag_M_SalePrice3 Then
                GridMRP.Grid.CurrentCell.Value = KPCurrencyFormat(txtMRPNumber.TextBox1.Text, 2)
            End If

            txtMRPNumber.Visible = False
            ' Focus returns to the grid before the cell is moved, because the editor that held
            ' focus has just been hidden.
            GridMRP.Focus()
            If GridMRP.Grid.CurrentCell.ColumnIndex <> PreColIndex And GridMRP.Grid.CurrentCell.ColumnIndex <> 75 _
            Or PreColIndex > 75 Then
                GridMRP.Grid.CurrentCell = GridMRP.Grid.Rows(GridMRP.Grid.CurrentRow.Index).Cells(CntCol)
                GridMRP.Focus()
            Else
                ' On the last row, focus goes to cmdSaveTab5 and DoEvents is skipped. Otherwise
                ' column 0 of the next row is selected.
                If GridMRP.Grid.CurrentRow.Index + 1 = GridMRP.Grid.RowCount Then
                    cmdSaveTab5.Focus() : Exit Sub
                Else
                    GridMRP.Grid.CurrentCell _
                    = GridMRP.Grid.Rows(GridMRP.Grid.CurrentRow.Index + 1).Cells(0) : GridMRP.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

End Class
