' Drives keyboard editing for the price-list form's grids. The MRP tab's Up/Down buttons switch
' between picking an item and date and working in GridMRP. The serial-number, batch and parameter
' grids share one editing pattern. A printable key typed on an editable column opens a floating
' textbox (txtSrNumber, txtBatchNumber or txtBatchDisMark) over the current cell, seeded with that
' key, and Enter in that box writes its text back to the cell. Enter, whether pressed in the grid
' or in a box, moves to the next visible cell in the row, else to column 0 of the next row, else
' from the last row to that grid's save button. Every handler sets flags on the shared CompInfo
' object, and cell focus events recolor the selection and hide any open box.
Option Explicit On
Imports BarcodeLib
Imports System.IO.Ports
Imports System.Data.SqlClient
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

#Region "Dynamic Tax Settings"

#End Region

    ''' <summary>
    ''' Returns the MRP tab to selection mode: the grid is locked and the item list and date box are
    ''' unlocked. The button then swaps places with cmdTab5Down, so exactly one of the two is
    ''' visible at a time.
    ''' </summary>
    Private Sub cmdTab5Up_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTab5Up.Click

        GridMRP.Enabled = False
        cmdTab5Down.Visible = True
        LstItemName5.Enabled = True
        txtDate5.Enabled = True
        cmdTab5Up.Visible = False

        ' Focus goes to the item list so the user can pick a different item straight away.
        LstItemName5.Focus()

        ' Emptying the grid means stale rows from the last load are never shown; cmdTab5Down_Click
        ' reloads them.
        GridMRP.Grid.RowCount = 0
    End Sub

    ''' <summary>
    ''' Enters grid mode for the MRP tab, the reverse of cmdTab5Up_Click.
    ''' </summary>
    Private Sub cmdTab5Down_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTab5Down.Click

        GridMRP.Enabled = True
        ' The grid is filled before the item list and date box are disabled, while the current
        ' selection is still in place.
        Grid_MRPLoad_Tab5()
        LstItemName5.Enabled = False
        txtDate5.Enabled = False
        cmdTab5Up.Visible = True
        cmdTab5Down.Visible = False

    End Sub

    ''' <summary>
    ''' Runs whenever a serial-grid cell takes focus. Any overlay box still showing is hidden, so
    ''' moving to another cell discards its unsaved text rather than writing it back.
    ''' </summary>
    Private Sub GridSerialNo_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSerialNo.Grid_CellGotFocus
        CompInfo.GridValueValid = False

        txtSrNumber.Visible = False
        ' Silver selection while the grid has focus and white in CellLostFocus, so the highlighted
        ' cell only stands out when the grid is active.
        GridSerialNo.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ' Pending window messages are processed so the hidden box and the new colour are painted
        ' before the handler returns.
        Application.DoEvents()
    End Sub

    Private Sub GridSerialNo_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSerialNo.Grid_CellLostFocus
        GridSerialNo.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Turns a typed character on one of the four price columns into an inline edit. The overlay
    ''' box is placed over the cell and receives the keystroke, so the grid cell itself is never
    ''' edited directly.
    ''' </summary>
    Private Sub GridSerialNo_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridSerialNo.RowColKeyPress

        ' Tab (9) and carriage return (13) are left for the grid's own navigation in RowColEnter;
        ' only other characters start an edit.
        If (Asc(e.KeyChar) = 9) Or (Asc(e.KeyChar) = 13) Then

        Else
            ' The four column checks are separate Ifs rather than ElseIf, but their bodies are
            ' identical, so only the column match decides whether the box opens.
            If GridSerialNo.Grid.CurrentCell.ColumnIndex = GrdTag_S_MRP Then
                txtSrNumber.TextBox1.SelectionStart = 1
                ' GetCellDisplayRectangle gives the cell's position inside the inner grid. Adding
                ' the wrapper control's Left and Top shifts it into the coordinates the box is
                ' placed in, and the width is matched to the column.
                txtSrNumber.Left = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Left + GridSerialNo.Left
                txtSrNumber.Top = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Top + GridSerialNo.Top
                txtSrNumber.Width = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Width
                txtSrNumber.Visible = True
                txtSrNumber.Focus()
                ' The first keystroke is kept as the box's initial text. Typing "5" on an MRP cell
                ' opens the box already showing "5".
                txtSrNumber.TextBox1.Text = e.KeyChar
                ' This puts the caret after the seeded character so the next keystroke appends
                ' ("5" then "0" gives "50") instead of landing before it.
                txtSrNumber.TextBox1.SelectionStart = 1
                ' Sets the shared CompInfo flag on each branch that opens the box.
                CompInfo.EnterKey_NotValid = True

            End If

            ' The same overlay steps are repeated for SalePrice1.
            If GridSerialNo.Grid.CurrentCell.ColumnIndex = GrdTag_S_SalePrice1 Then
                txtSrNumber.TextBox1.SelectionStart = 1
                txtSrNumber.Left = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Left + GridSerialNo.Left
                txtSrNumber.Top = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Top + GridSerialNo.Top
                txtSrNumber.Width = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Width
                txtSrNumber.Visible = True
                txtSrNumber.Focus()
                txtSrNumber.TextBox1.Text = e.KeyChar
                txtSrNumber.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            End If

            ' Same overlay steps for SalePrice2.
            If GridSerialNo.Grid.CurrentCell.ColumnIndex = GrdTag_S_SalePrice2 Then
                txtSrNumber.TextBox1.SelectionStart = 1
                txtSrNumber.Left = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Left + GridSerialNo.Left
                txtSrNumber.Top = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Top + GridSerialNo.Top
                txtSrNumber.Width = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Width
                txtSrNumber.Visible = True
                txtSrNumber.Focus()
                txtSrNumber.TextBox1.Text = e.KeyChar
                txtSrNumber.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            End If

            ' Same overlay steps for SalePrice3.
            If GridSerialNo.Grid.CurrentCell.ColumnIndex = GrdTag_S_SalePrice3 Then
                txtSrNumber.TextBox1.SelectionStart = 1
                txtSrNumber.Left = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Left + GridSerialNo.Left
                txtSrNumber.Top = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Top + GridSerialNo.Top
                txtSrNumber.Width = GridSerialNo.Grid.GetCellDisplayRectangle(GridSerialNo.Grid.CurrentCell.ColumnIndex, GridSerialNo.Grid.CurrentCell.RowIndex, False).Width
                txtSrNumber.Visible = True
                txtSrNumber.Focus()
                txtSrNumber.TextBox1.Text = e.KeyChar
                txtSrNumber.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            End If

        End If
    End Sub

    ''' <summary>
    ''' Handles keys reaching the serial grid as a whole. Enter is turned into "advance" rather than
    ''' the grid's default move down a row.
    ''' </summary>
    Private Sub GridSerialNo_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridSerialNo.RowColEnter

        ' F9 gets an empty branch, so it causes no navigation here.
        If e.KeyCode = Keys.F9 Then

        Else
            If e.KeyCode = Keys.Enter Then
                Dim Tempx As Integer
                Dim Tempi As Integer
                Dim TabTo As Integer

                Tempi = GridSerialNo.Grid.CurrentCell.ColumnIndex
                Tempx = Tempi
                ' This scans rightward for the first visible cell in the current row. When one is
                ' found, Exit For leaves TabTo equal to Tempi. When none is found, the loop runs
                ' out and Tempi keeps the current column. Example with 6 columns: from column 2
                ' with column 3 hidden and 4 visible, Tempi and TabTo become 4. From column 5 the
                ' loop never runs, so Tempi stays 5.
                For TabTo = GridSerialNo.Grid.CurrentCell.ColumnIndex + 1 To GridSerialNo.Grid.ColumnCount - 1
                    If GridSerialNo.Grid.Rows(GridSerialNo.Grid.CurrentRow.Index).Cells(TabTo).Visible = True Then
                        Tempi = TabTo
                        Exit For
                    End If
                Next


                ' Focus stays in the row only when a later visible cell is found And (current
                ' column is not 75 Or found column > 75). Example: on column 75 with column 76
                ' visible, Tempi is 76 > 75, so focus moves to 76.
                If Not (GridSerialNo.Grid.CurrentCell.ColumnIndex = Tempi) _
                    And (Not (GridSerialNo.Grid.CurrentCell.ColumnIndex = 75) Or Tempi > 75) Then
                    ' TabTo is only used on this branch, where it always equals the found column.
                    GridSerialNo.Grid.CurrentCell = GridSerialNo.Grid.Rows(GridSerialNo.Grid.CurrentRow.Index).Cells(TabTo)
                Else
                    ' From the last row there is no next row to wrap to, so Enter hands focus to
                    ' the serial tab's save button.
                    If GridSerialNo.Grid.CurrentRow.Index + 1 = GridSerialNo.Grid.RowCount Then
                        cmdSaveTab2.Focus()
                    Else
                        ' Wraps to column 0 of the next row, which is taken even if that column is
                        ' hidden.
                        GridSerialNo.Grid.CurrentCell = GridSerialNo.Grid.Rows(GridSerialNo.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Commits the serial grid's overlay box when Enter is pressed in it. Other keys pass through
    ''' to the box untouched.
    ''' </summary>
    Private Sub txtSrNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSrNumber.Text_KeyDown

        If e.KeyCode = Keys.Enter Then

            Dim Tempi As Integer
            Dim TabTo As Integer

            ' The next visible column is found before anything changes, with the same search as
            ' GridSerialNo_RowColEnter, so both paths advance identically.
            Tempi = GridSerialNo.Grid.CurrentCell.ColumnIndex
            For TabTo = (GridSerialNo.Grid.CurrentCell.ColumnIndex + 1) To GridSerialNo.Grid.ColumnCount - 1
                If GridSerialNo.Grid.Rows(GridSerialNo.Grid.CurrentRow.Index).Cells(TabTo).Visible = True Then
                    Tempi = TabTo
                    Exit For
                End If
            Next

            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            ' Suppressing the key stops Enter from also being handled as a keystroke by the box
            ' itself.
            e.SuppressKeyPress = True

            txtSrNumber.Visible = False

            ' Only the four price columns receive a value. The text goes through KPCurrencyFormat
            ' with argument 2 before it is stored, so the cell holds that function's result rather
            ' than the raw typed text.
            If GridSerialNo.Grid.CurrentCell.ColumnIndex = GrdTag_S_MRP Then
                GridSerialNo.Grid.CurrentCell.Value = KPCurrencyFormat(txtSrNumber.TextBox1.Text, 2)
            ElseIf GridSerialNo.Grid.CurrentCell.ColumnIndex = GrdTag_S_SalePrice1 Then
                GridSerialNo.Grid.CurrentCell.Value = KPCurrencyFormat(txtSrNumber.TextBox1.Text, 2)
            ElseIf GridSerialNo.Grid.CurrentCell.ColumnIndex = GrdTag_S_SalePrice2 Then
                GridSerialNo.Grid.CurrentCell.Value = KPCurrencyFormat(txtSrNumber.TextBox1.Text, 2)
            ElseIf GridSerialNo.Grid.CurrentCell.ColumnIndex = GrdTag_S_SalePrice3 Then
                GridSerialNo.Grid.CurrentCell.Value = KPCurrencyFormat(txtSrNumber.TextBox1.Text, 2)
            End If

            txtSrNumber.Visible = False

            ' Focus returns to the grid before the current cell moves. The second Focus call after
            ' each move keeps it there once the selection has changed.
            GridSerialNo.Focus()

            ' The same advance rule as RowColEnter, using the Tempi and TabTo found before the
            ' value was written.
            If Not (GridSerialNo.Grid.CurrentCell.ColumnIndex = Tempi) _
                And (Not (GridSerialNo.Grid.CurrentCell.ColumnIndex = 75) Or Tempi > 75) Then

                GridSerialNo.Grid.CurrentCell = GridSerialNo.Grid.Rows(GridSerialNo.Grid.CurrentRow.Index).Cells(TabTo)
                GridSerialNo.Focus()
            Else
                If GridSerialNo.Grid.CurrentRow.Index + 1 = GridSerialNo.Grid.RowCount Then
                    cmdSaveTab2.Focus()
                Else
                    GridSerialNo.Grid.CurrentCell = GridSerialNo.Grid.Rows(GridSerialNo.Grid.CurrentRow.Index + 1).Cells(0)
                    GridSerialNo.Focus()
                End If
            End If

            ' Lets the grid repaint the stored value and new selection before the key event
            ' finishes.
            Application.DoEvents()

        End If
    End Sub


    ''' <summary>
    ''' Batch-grid counterpart of the serial-grid focus handler. Both overlay boxes are hidden,
    ''' because either may be open over a batch cell.
    ''' </summary>
    Private Sub GridBatch_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridBatch.Grid_CellGotFocus
        CompInfo.GridValueValid = False

        txtBatchNumber.Visible = False
        txtBatchDisMark.Visible = False
        GridBatch.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Restores the white selection colour when the batch grid loses focus.
    ''' </summary>
    Private Sub GridBatch_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridBatch.Grid_CellLostFocus
        GridBatch.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Same inline-edit pattern as GridSerialNo_RowColKeyPress, with two overlay boxes. The four
    ''' price columns use txtBatchNumber, while discount and markup use txtBatchDisMark, so the
    ''' Enter handler that later commits the edit depends on which column was typed in.
    ''' </summary>
    Private Sub GridBatch_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridBatch.RowColKeyPress

        If (Asc(e.KeyChar) = 9) Or (Asc(e.KeyChar) = 13) Then

        Else
            ' Tab and Enter are excluded by the outer test; each column check below repeats the
            ' same placement steps.
            If GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_MRP Then
                txtBatchNumber.TextBox1.SelectionStart = 1
                txtBatchNumber.Left = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Left + GridBatch.Left
                txtBatchNumber.Top = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Top + GridBatch.Top
                txtBatchNumber.Width = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Width
                txtBatchNumber.Visible = True
                txtBatchNumber.Focus()
                txtBatchNumber.TextBox1.Text = e.KeyChar
                txtBatchNumber.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            End If

            If GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_SalePrice1 Then
                txtBatchNumber.TextBox1.SelectionStart = 1
                txtBatchNumber.Left = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Left + GridBatch.Left
                txtBatchNumber.Top = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Top + GridBatch.Top
                txtBatchNumber.Width = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Width
                txtBatchNumber.Visible = True
                txtBatchNumber.Focus()
                txtBatchNumber.TextBox1.Text = e.KeyChar
                txtBatchNumber.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            End If

            If GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_SalePrice2 Then
                txtBatchNumber.TextBox1.SelectionStart = 1
                txtBatchNumber.Left = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Left + GridBatch.Left
                txtBatchNumber.Top = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Top + GridBatch.Top
                txtBatchNumber.Width = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Width
                txtBatchNumber.Visible = True
                txtBatchNumber.Focus()
                txtBatchNumber.TextBox1.Text = e.KeyChar
                txtBatchNumber.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            End If

            If GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_SalePrice3 Then
                txtBatchNumber.TextBox1.SelectionStart = 1
                txtBatchNumber.Left = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Left + GridBatch.Left
                txtBatchNumber.Top = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Top + GridBatch.Top
                txtBatchNumber.Width = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Width
                txtBatchNumber.Visible = True
                txtBatchNumber.Focus()
                txtBatchNumber.TextBox1.Text = e.KeyChar
                txtBatchNumber.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            End If

            ' Discount and markup get their own box so their text is stored without currency
            ' formatting (see txtBatchDisMark_Text_KeyDown).
            If GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_CompoundDiscount Then
                txtBatchDisMark.TextBox1.SelectionStart = 1
                txtBatchDisMark.Left = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Left + GridBatch.Left
                txtBatchDisMark.Top = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Top + GridBatch.Top
                txtBatchDisMark.Width = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Width
                txtBatchDisMark.Visible = True
                txtBatchDisMark.Focus()
                txtBatchDisMark.TextBox1.Text = e.KeyChar
                txtBatchDisMark.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            End If

            If GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_CompoundMarkup Then
                txtBatchDisMark.TextBox1.SelectionStart = 1
                txtBatchDisMark.Left = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Left + GridBatch.Left
                txtBatchDisMark.Top = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Top + GridBatch.Top
                txtBatchDisMark.Width = GridBatch.Grid.GetCellDisplayRectangle(GridBatch.Grid.CurrentCell.ColumnIndex, GridBatch.Grid.CurrentCell.RowIndex, False).Width
                txtBatchDisMark.Visible = True
                txtBatchDisMark.Focus()
                txtBatchDisMark.TextBox1.Text = e.KeyChar
                txtBatchDisMark.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter navigation for the batch grid. It is identical to the serial grid's except that the
    ''' last row leads to cmdSaveTab3.
    ''' </summary>
    Private Sub GridBatch_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridBatch.RowColEnter

        If e.KeyCode = Keys.F9 Then

        Else
            If e.KeyCode = Keys.Enter Then
                Dim Tempx As Integer
                Dim Tempi As Integer
                Dim TabTo As Integer

                Tempi = GridBatch.Grid.CurrentCell.ColumnIndex
                Tempx = Tempi
                ' This scan leaves Tempi on the first later visible column, or on the current
                ' column when none exists; in the second case TabTo ends one past the last column
                ' index.
                For TabTo = GridBatch.Grid.CurrentCell.ColumnIndex + 1 To GridBatch.Grid.ColumnCount - 1
                    If GridBatch.Grid.Rows(GridBatch.Grid.CurrentRow.Index).Cells(TabTo).Visible = True Then
                        Tempi = TabTo
                        Exit For
                    End If
                Next


                ' Later visible cell found And (current column is not 75 Or found column > 75);
                ' otherwise go to the next row or the save button.
                If Not (GridBatch.Grid.CurrentCell.ColumnIndex = Tempi) _
                    And (Not (GridBatch.Grid.CurrentCell.ColumnIndex = 75) Or Tempi > 75) Then
                    GridBatch.Grid.CurrentCell = GridBatch.Grid.Rows(GridBatch.Grid.CurrentRow.Index).Cells(TabTo)
                Else
                    ' Last row reached, so focus moves to the batch tab's save button instead of
                    ' wrapping.
                    If GridBatch.Grid.CurrentRow.Index + 1 = GridBatch.Grid.RowCount Then
                        cmdSaveTab3.Focus()
                    Else
                        GridBatch.Grid.CurrentCell = GridBatch.Grid.Rows(GridBatch.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Commits txtBatchNumber on Enter. It follows the same sequence as txtSrNumber_Text_KeyDown:
    ''' find the next column, set flags, store the formatted price, then advance.
    ''' </summary>
    Private Sub txtBatchNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBatchNumber.Text_KeyDown

        If e.KeyCode = Keys.Enter Then

            Dim Tempi As Integer
            Dim TabTo As Integer

            ' The target column is computed before the cell value changes, while CurrentCell is
            ' still the edited cell.
            Tempi = GridBatch.Grid.CurrentCell.ColumnIndex
            For TabTo = (GridBatch.Grid.CurrentCell.ColumnIndex + 1) To GridBatch.Grid.ColumnCount - 1
                If GridBatch.Grid.Rows(GridBatch.Grid.CurrentRow.Index).Cells(TabTo).Visible = True Then
                    Tempi = TabTo
                    Exit For
                End If
            Next

            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            e.SuppressKeyPress = True

            txtBatchNumber.Visible = False

            ' Only the MRP and three sale-price columns are written, which are the columns that
            ' open this box.
            If GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_MRP Then
                GridBatch.Grid.CurrentCell.Value = KPCurrencyFormat(txtBatchNumber.TextBox1.Text, 2)
            ElseIf GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_SalePrice1 Then
                GridBatch.Grid.CurrentCell.Value = KPCurrencyFormat(txtBatchNumber.TextBox1.Text, 2)
            ElseIf GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_SalePrice2 Then
                GridBatch.Grid.CurrentCell.Value = KPCurrencyFormat(txtBatchNumber.TextBox1.Text, 2)
            ElseIf GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_SalePrice3 Then
                GridBatch.Grid.CurrentCell.Value = KPCurrencyFormat(txtBatchNumber.TextBox1.Text, 2)
            End If

            txtBatchNumber.Visible = False

            GridBatch.Focus()

            If Not (GridBatch.Grid.CurrentCell.ColumnIndex = Tempi) _
                And (Not (GridBatch.Grid.CurrentCell.ColumnIndex = 75) Or Tempi > 75) Then

                GridBatch.Grid.CurrentCell = GridBatch.Grid.Rows(GridBatch.Grid.CurrentRow.Index).Cells(TabTo)
                GridBatch.Focus()
            Else
                ' Enter on the last row ends on cmdSaveTab3 rather than wrapping.
                If GridBatch.Grid.CurrentRow.Index + 1 = GridBatch.Grid.RowCount Then
                    cmdSaveTab3.Focus()
                Else
                    GridBatch.Grid.CurrentCell = GridBatch.Grid.Rows(GridBatch.Grid.CurrentRow.Index + 1).Cells(0)
                    GridBatch.Focus()
                End If
            End If

            Application.DoEvents()

        End If
    End Sub
    ''' <summary>
    ''' Commits txtBatchDisMark on Enter, for the discount and markup columns only.
    ''' </summary>
    Private Sub txtBatchDisMark_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBatchDisMark.Text_KeyDown

        If e.KeyCode = Keys.Enter Then

            Dim Tempi As Integer
            Dim TabTo As Integer

            Tempi = GridBatch.Grid.CurrentCell.ColumnIndex
            For TabTo = (GridBatch.Grid.CurrentCell.ColumnIndex + 1) To GridBatch.Grid.ColumnCount - 1
                If GridBatch.Grid.Rows(GridBatch.Grid.CurrentRow.Index).Cells(TabTo).Visible = True Then
                    Tempi = TabTo
                    Exit For
                End If
            Next

            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            e.SuppressKeyPress = True

            txtBatchDisMark.Visible = False

            ' Unlike the price boxes, the typed text is stored unchanged, with no KPCurrencyFormat
            ' call. Input such as "10+5" reaches the cell exactly as typed.
            If GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_CompoundDiscount Then
                GridBatch.Grid.CurrentCell.Value = txtBatchDisMark.TextBox1.Text
            ElseIf GridBatch.Grid.CurrentCell.ColumnIndex = GrdTag_B_CompoundMarkup Then
                GridBatch.Grid.CurrentCell.Value = txtBatchDisMark.TextBox1.Text
            End If

            txtBatchDisMark.Visible = False

            GridBatch.Focus()

            ' After the value is stored, the usual advance applies: next visible cell, else the
            ' next row's first cell, else cmdSaveTab3.
            If Not (GridBatch.Grid.CurrentCell.ColumnIndex = Tempi) _
                And (Not (GridBatch.Grid.CurrentCell.ColumnIndex = 75) Or Tempi > 75) Then

                GridBatch.Grid.CurrentCell = GridBatch.Grid.Rows(GridBatch.Grid.CurrentRow.Index).Cells(TabTo)
                GridBatch.Focus()
            Else
                If GridBatch.Grid.CurrentRow.Index + 1 = GridBatch.Grid.RowCount Then
                    cmdSaveTab3.Focus()
                Else
                    GridBatch.Grid.CurrentCell = GridBatch.Grid.Rows(GridBatch.Grid.CurrentRow.Index + 1).Cells(0)
                    GridBatch.Focus()
                End If
            End If

            ' Repaints the stored text and the moved selection before returning.
            Application.DoEvents()


        End If
    End Sub

    ''' <summary>
    ''' The parameter grid has no overlay box to hide, so this only resets the shared flag and
    ''' highlights the selection.
    ''' </summary>
    Private Sub GridParameter_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridParameter.Grid_CellGotFocus
        CompInfo.GridValueValid = False


        GridParameter.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Application.DoEvents()
    End Sub

    Private Sub GridParameter_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridParameter.Grid_CellLostFocus
        GridParameter.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' No box is opened here; this handler only sets CompInfo.EnterKey_NotValid. MRP and SalePrice1
    ''' have empty branches and leave the flag unchanged. SalePrice2, SalePrice3, CompoundDiscount
    ''' and CompoundMarkup set it.
    ''' </summary>
    Private Sub GridParameter_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridParameter.RowColKeyPress

        If (Asc(e.KeyChar) = 9) Or (Asc(e.KeyChar) = 13) Then

        Else
            If GridParameter.Grid.CurrentCell.ColumnIndex = GrdTag_P_MRP Then
            End If

            If GridParameter.Grid.CurrentCell.ColumnIndex = GrdTag_P_SalePrice1 Then
            End If

            ' From this column on, each matched column sets the flag.
            If GridParameter.Grid.CurrentCell.ColumnIndex = GrdTag_P_SalePrice2 Then
                CompInfo.EnterKey_NotValid = True

            End If

            If GridParameter.Grid.CurrentCell.ColumnIndex = GrdTag_P_SalePrice3 Then
                CompInfo.EnterKey_NotValid = True

            End If

            ' Discount and markup columns set the same flag as the last two price columns.
            If GridParameter.Grid.CurrentCell.ColumnIndex = GrdTag_P_CompoundDiscount Then
                CompInfo.EnterKey_NotValid = True

            End If

            If GridParameter.Grid.CurrentCell.ColumnIndex = GrdTag_P_CompoundMarkup Then
                CompInfo.EnterKey_NotValid = True

            End If

        End If
    End Sub

End Class
