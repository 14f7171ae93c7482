' Handles the Enter key in a grid on a form. On an empty cell in the date, amount, DC or yes/no
' column, it places a matching editor control over that cell, gives it focus and sends it a space.
' On any other Enter, it moves the current cell to the next visible column, or to the first column
' of the next row. Every editor branch also sets the shared CompInfo.EnterKey_NotValid flag and
' suppresses the key.
Imports System
Imports System.Data.SqlClient
Public Class FrmClosingStkValue
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Public mastercode As Long
    Public baldated As String
    ''' <summary>
    ''' Column indexes that choose which editor Enter opens. They are tested in the order date,
    ''' amount, DC, yes/no, so the first match wins if two hold the same index.
    ''' </summary>
    Dim Grd_Date As Integer
    Dim Grd_Amt As Integer
    Dim Grd_DC As Integer
    Dim Grd_YesNo As Integer
    Dim Grd_ColumnCount As Integer

    ''' <summary>
    ''' Reads only Enter. Other keys fall through every branch unchanged.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs)

        ' VB's And does not short-circuit, so Len runs on the cell even when the column differs.
        ' An empty string or Nothing value gives length 0.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Date And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Date).Value) = 0 Then
            ' Suppressing the key stops the grid's own Enter handling, so the current cell stays
            ' put while the editor is shown.
            CompInfo.EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtDate.TextBox1.Text = ""
            txtDate.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so adding the grid's Left and Top
            ' converts it to the parent's coordinates. For example, a cell at 40,20 in a grid at
            ' 10,100 puts the editor at 50,120.
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            txtDate.TextBox1.Text = ""
            txtDate.TextBox1.SelectionStart = 1
            ' The space is queued to whichever control has focus, which here is the editor just
            ' shown.
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Amt And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Amt).Value) = 0 Then
            CompInfo.EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_DC And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_DC).Value) = 0 Then
            CompInfo.EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtOpDrCr.TextBox1.Text = ""
            txtOpDrCr.TextBox1.SelectionStart = 1
            txtOpDrCr.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtOpDrCr.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtOpDrCr.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtOpDrCr.Visible = True
            txtOpDrCr.Focus()
            txtOpDrCr.TextBox1.Text = ""
            txtOpDrCr.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_YesNo And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_YesNo).Value) = 0 Then
            CompInfo.EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtYesNo.TextBox1.Text = ""
            txtYesNo.TextBox1.SelectionStart = 1
            txtYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtYesNo.Visible = True
            txtYesNo.Focus()
            txtYesNo.TextBox1.Text = ""
            txtYesNo.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf e.KeyCode = Keys.Enter Then
            Dim rCurrent_Column As Integer
            Dim rColIdx As Integer
            Dim LastValIndex As Integer
            rCurrent_Column = KpGridW1.Grid.CurrentCell.ColumnIndex
            rColIdx = rCurrent_Column

            ' Scans rightward for the first visible cell in the row. If none is found, rColIdx
            ' keeps the current column.
            For LastValIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(LastValIndex).Visible = True Then
                    rColIdx = LastValIndex
                    Exit For
                End If
            Next
            ' And binds tighter than Or, so this reads (moved and not at 75) or rColIdx > 75. For
            ' example, from column 3 with column 5 next visible, focus goes to 5. With no visible
            ' cell to the right, it goes to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> rColIdx And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or rColIdx > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(rColIdx)
            Else
                ' On the last row there is no next row, so the current cell does not change.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
        End If
    End Sub

End Class
