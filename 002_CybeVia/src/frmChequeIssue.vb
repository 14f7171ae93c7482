''' <summary>
''' A cheque issue entry form that fills a 128-row, five-column grid (date, voucher number, account,
''' amount, short narration) and offers account names from master1 rows with mastertype 2 in a
''' pop-up list. Grid events move the cursor one column right at a time and wrap from the narration
''' column to the date of the next row. In the account column, typing or Enter places the pop-up
''' list over the cell, and Enter inside the list writes the chosen name into the cell and hides the
''' list. The GridValueValid flag is cleared whenever a grid cell gets focus and set again when the
''' grid raises RowColValid.
''' </summary>
Public Class frmChequeIssue

    Private Sub frmChequeIssue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmChequeIssue_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim objRs As New ADODB.Recordset
        Dim sSQLnow As String
        Dim Row As DataGridViewRow

        sSQLnow = "Select name from master1 where mastertype=2 order by name"
        objRs = C_EQ.RunSqlQueryReturn(sSQLnow)
        ' With no matching rows the list stays empty, and the recordset is still closed below.
        If objRs.RecordCount > 0 Then
            Do While Not objRs.EOF
                KpListDefault3.ListBox1.Items.Add(objRs.Fields("name").Value)
                objRs.MoveNext()
            Loop

        End If
        objRs.Close()


        ' The column count must exist before the columns are named and sized, and every handler
        ' below relies on these indices 0 to 4.
        KpGridV1.Grid.ColumnCount = 5

        KpGridV1.Grid.Columns(0).Name = "Date"
        KpGridV1.Grid.Columns(1).Name = "Vch. No."
        KpGridV1.Grid.Columns(2).Name = "Account"
        KpGridV1.Grid.Columns(3).Name = "Amount (Rs.)"
        KpGridV1.Grid.Columns(4).Name = "Short Narration"

        ' Column 2 (Account) gets no Grd_Nature entry here, because its value is written from the
        ' pop-up list.
        KpGridV1.Grd_Nature(0) = 4
        KpGridV1.Grd_Nature(1) = 5
        KpGridV1.Grd_Nature(3) = 1
        KpGridV1.Grd_Nature(4) = 5

        ' The columns sum to 100+100+250+150+250 = 850, which leaves 85 of the 935 width for the
        ' row headers and scroll bar.
        KpGridV1.Width = 935
        KpGridV1.Grid.Columns(0).Width = 100
        KpGridV1.Grid.Columns(1).Width = 100
        KpGridV1.Grid.Columns(2).Width = 250
        KpGridV1.Grid.Columns(3).Width = 150
        KpGridV1.Grid.Columns(4).Width = 250
        KpGridV1.Grid.RowCount = 128

        KpGridV1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        ' Row headers are numbered from 1, so row index 0 shows "1" and index 127 shows "128".
        For Each Row In KpGridV1.Grid.Rows
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
        Next

    End Sub

    Private Sub KpGridV1_RowColEnter2(sender As Object) Handles KpGridV1.RowColEnter2
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 0 Then
            ' An empty date cell is filled with RepFilterStartDate() before the cursor leaves it.
            ' A typed date is kept.
            If Len(KpGridV1.Grid.CurrentCell.Value) = 0 Then
                KpGridV1.Grid.CurrentCell.Value = RepFilterStartDate()
            End If
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1)
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = 1 Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2)
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = 2 Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3)
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = 3 Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(4)
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = 4 Then
            ' On the last row, 127 < 127 is false, so the cursor stays in the narration cell
            ' instead of moving past the grid.
            If KpGridV1.Grid.CurrentRow.Index < KpGridV1.Grid.RowCount - 1 Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        End If
    End Sub

    Private Sub KpGridV1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        ' Tab (9) and Enter (13) return early so that navigation keys never open the list.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then Exit Sub
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 2 Then
            KpListDefault3.TextBox1.Text = ""
            KpListDefault3.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so the grid's Left and Top are added to
            ' place the list over the cell in form coordinates.
            KpListDefault3.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            KpListDefault3.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            KpListDefault3.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            KpListDefault3.Visible = True
            KpListDefault3.Focus()
            ' The typed key becomes the list's starting text, and the caret is placed after that
            ' one character.
            KpListDefault3.TextBox1.Text = e.KeyChar
            KpListDefault3.TextBox1.SelectionStart = 1
        End If
    End Sub

    Private Sub KpGridV1_RowColKeyDown(sender As Object, e As KeyEventArgs) Handles KpGridV1.RowColKeyDown
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.Enter Then
            KpListDefault3.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            KpListDefault3.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            KpListDefault3.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ' DoEvents lets the move and the show take effect before focus is given to the list.
            System.Windows.Forms.Application.DoEvents()
            KpListDefault3.Visible = True
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
            KpListDefault3.Focus()
            KpListDefault3.TextBox1.Text = ""
            KpListDefault3.TextBox1.SelectionStart = 1
            ' A space is sent to the now-focused list text box, and EnterKey_NotValid is raised.
            SendKeys.Send(" ")
            EnterKey_NotValid = True
        End If
    End Sub


    Private Sub KpListDefault3_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles KpListDefault3.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The current list selection becomes the text. If nothing is selected, an empty string
            ' is written to the cell.
            KpListDefault3.TextBox1.Text = KpListDefault3.ListBox1.Text
            ' Column 2 of the current row is targeted explicitly, so the name always lands in the
            ' Account column.
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2)
            KpGridV1.Grid.CurrentCell.Value = KpListDefault3.TextBox1.Text
            KpListDefault3.Visible = False
            KpGridV1.Focus()
            KpListDefault3.ListBox1.Text = ""
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub KpGridV1_RowColValid(sender As Object) Handles KpGridV1.RowColValid
        GridValueValid = True
    End Sub

    Private Sub KpGridV1_Grid_CellGotFocus(sender As Object, e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus

        ' Each cell entry starts with GridValueValid false, until RowColValid sets it again.
        GridValueValid = False
        KpListDefault3.Visible = False
    End Sub


    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub
End Class
