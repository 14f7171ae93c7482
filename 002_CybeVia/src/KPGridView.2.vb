Partial Class KPGridView
    ' The overlay editor of a column's nature (Grd_Nature): TextBox1 for 1, 2, 4, 5, 6, txtLst with
    ' ListBox1 for 3, txtLstMaster with ListMaster for 7, 8, 10, 12 and txtRefList with RefList
    ' for 14; other natures are not edited here.
    Private Function NatureEditor(Col As Integer, ByRef List As ListBox) As TextBox
        List = Nothing
        Select Case Grd_Nature(Col)
            Case 1, 2, 4, 5, 6 : Return TextBox1
            Case 3 : List = ListBox1 : Return txtLst
            Case 7, 8, 10, 12 : List = ListMaster : Return txtLstMaster
            Case 14 : List = RefList : Return txtRefList
        End Select
        Return Nothing
    End Function

    ' Opens the current cell's editor over the cell holding Text and records the cell (GCol, GRow)
    ' the editor writes back to on Enter. The combo and reference lists open under it; the master
    ' list opens as txtLstMaster gets focus or a key.
    Private Function OpenEditor(Text As String) As TextBox
        If Grid.CurrentCell Is Nothing Then Return Nothing
        Dim List As ListBox = Nothing
        Dim Box As TextBox = NatureEditor(Grid.CurrentCell.ColumnIndex, List)
        If Box Is Nothing Then Return Nothing
        GCol = Grid.CurrentCell.ColumnIndex
        GRow = Grid.CurrentCell.RowIndex
        Dim R As Rectangle = Grid.GetCellDisplayRectangle(GCol, GRow, False)
        Box.SetBounds(Grid.Left + R.Left, Grid.Top + R.Top, R.Width, R.Height)
        Box.Text = Text
        Box.Visible = True
        Box.BringToFront()
        If List IsNot Nothing Then
            List.Left = Box.Left
            List.Top = If(Box.Bottom + List.Height > Height And Box.Top > List.Height, Box.Top - List.Height, Box.Bottom)
            If List IsNot ListMaster Then List.Visible = True
            List.BringToFront()
        End If
        Box.Focus()
        Box.SelectionStart = Len(Box.Text)
        Return Box
    End Function

    ' Enter edits the current cell's value; on a locked (DarkGray) cell, or a column with no
    ' editor, it moves on to the next visible column (column 0 of the next row after the last).
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter Or Grid.CurrentCell Is Nothing Then Exit Sub
        e.Handled = True
        e.SuppressKeyPress = True
        Dim Cell As DataGridViewCell = Grid.CurrentCell
        If Cell.Style.BackColor <> Color.DarkGray AndAlso OpenEditor(Cell.Value & "") IsNot Nothing Then Exit Sub
        For i As Integer = Cell.ColumnIndex + 1 To Grid.ColumnCount - 1
            If Grid.Columns(i).Visible Then Grid.CurrentCell = Grid.Rows(Cell.RowIndex).Cells(i) : Exit Sub
        Next
        If Cell.RowIndex + 1 < Grid.RowCount Then Grid.CurrentCell = Grid.Rows(Cell.RowIndex + 1).Cells(0)
    End Sub

    ' A typed character opens the current cell's editor empty and goes through that editor's own
    ' key rules (digits only, D or C, list matching ...) before it is put in.
    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Or Asc(e.KeyChar) = 8 Then Exit Sub
        If Grid.CurrentCell Is Nothing OrElse Grid.CurrentCell.Style.BackColor = Color.DarkGray Then Exit Sub
        Dim Box As TextBox = OpenEditor("")
        If Box Is Nothing Then Exit Sub
        e.Handled = True
        Dim K As New KeyPressEventArgs(e.KeyChar)
        If Box Is TextBox1 Then
            TextBox1_KeyPress(Box, K)
        ElseIf Box Is txtLst Then
            txtLst_KeyPress(Box, K)
        ElseIf Box Is txtLstMaster Then
            txtLstMaster_KeyPress(Box, K)
        Else
            txtRefList_KeyPress(Box, K)
        End If
        If Not K.Handled And K.KeyChar <> ChrW(0) Then
            Box.SelectedText = K.KeyChar
            Box.SelectionStart = Len(Box.Text)
        End If
    End Sub
End Class
