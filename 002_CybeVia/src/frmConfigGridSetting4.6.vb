' Lets the user reorder and hide the columns of KpGridV1 by editing KpGridV2, where each row
' stands for one column: cell 0 caption, 1 width, 2 position, 3 visible flag, 4 field name, with
' cells 5 and 6 carried along. Hiding a row hides the matching column and records its caption and
' field name in ListBox1 and ListBox2. Moving up or down swaps the current row with the nearest
' visible neighbour and pushes the first tmpGrdIndex rows onto KpGridV1's columns. It then calls
' T1 and rebuilds those rows from the columns, so cell 2 is renumbered 0, 1, 2 and so on, and
' finally calls grdCal.
Partial Public Class frmConfigGridSetting4
    Inherits System.Windows.Forms.Form

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The row index doubles as the column index in KpGridV1, so row n and column n must
        ' describe the same column.
        Dim index As Integer = KpGridV2.Grid.CurrentRow.Index
        KpGridV2.Grid.Rows(index).Visible = False
        KpGridV1.Grid.Columns(index).Visible = False
        ' Clearing the visible flag in cell 3 keeps the hide in force when a later up or down move
        ' copies cell 3 back into the column's Visible.
        KpGridV2.Grid.Rows(index).Cells(3).Value = False
        ListBox1.Items.Add(KpGridV2.Grid.Rows(index).Cells(0).Value)
        ListBox2.Items.Add(KpGridV2.Grid.Rows(index).Cells(4).Value)
        GridVisibleSetting()
    End Sub
    Private Sub GridVisibleSetting()
        Dim i As Integer
        ' Any error, for example a row with no column at the same index, jumps to ErrLn, which
        ' ends the method silently and leaves the later columns unchanged.
        On Error GoTo ErrLn
        For i = 0 To KpGridV2.Grid.Rows.Count - 1
            ' Only pairs whose Tags are equal are synced; a mismatched pair keeps its current
            ' column visibility.
            If KpGridV2.Grid.Rows(i).Tag = KpGridV1.Grid.Columns(i).Tag Then
                KpGridV1.Grid.Columns(i).Visible = KpGridV2.Grid.Rows(i).Visible
            End If
        Next
Exit Sub
ErrLn:

    End Sub
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Dim i As Integer


        Dim intFlag As Integer
        Dim index As Integer
        Dim tmp1 As String = Nothing
        Dim tmp2 As Integer
        Dim tmp3 As String = Nothing
        Dim tmp4 As Boolean
        Dim tmp5 As Double

        Dim typ As String
        Dim ar As String
        ' Rows 0 and 1 cannot move up; the grid just takes focus back.
        If KpGridV2.Grid.CurrentRow.Index <= 1 Then
            KpGridV2.Grid.Focus()
            Exit Sub
        End If

        index = KpGridV2.Grid.CurrentRow.Index
        ' All seven cells of the current row are saved first, because the row above overwrites
        ' them before the saved values are written back into it.
        tmp1 = KpGridV2.Grid.Rows(index).Cells(0).Value
        tmp5 = KpGridV2.Grid.Rows(index).Cells(1).Value ' width
        tmp2 = KpGridV2.Grid.Rows(index).Cells(2).Value
        tmp4 = KpGridV2.Grid.Rows(index).Cells(3).Value
        tmp3 = KpGridV2.Grid.Rows(index).Cells(4).Value
        typ = KpGridV2.Grid.Rows(index).Cells(5).Value
        ar = KpGridV2.Grid.Rows(index).Cells(6).Value

        ' Walks upward past hidden rows to the nearest visible one, at most tmpGrdIndex - 1 steps.
        ' For example, at index 5 with row 4 hidden and row 3 visible, the loop stops at intFlag 2
        ' and rows 5 and 3 are swapped.
        For intFlag = 1 To tmpGrdIndex - 1
            ' No visible row above, so nothing changes.
            If index - intFlag < 0 Then Exit Sub
            If KpGridV2.Grid.Rows(index - intFlag).Visible = True Then Exit For
        Next
        ' If the loop ran out without Exit For, intFlag equals tmpGrdIndex, so this check catches
        ' a target above row 0.
        If index - intFlag < 0 Then Exit Sub
        ' After a rebuild only the first row holds position 0 in cell 2, so no row is swapped with
        ' it.
        If KpGridV2.Grid.Rows(index - intFlag).Cells(2).Value = 0 Then Exit Sub
        KpGridV2.Grid.Rows(index).Cells(0).Value = KpGridV2.Grid.Rows(index - intFlag).Cells(0).Value
        KpGridV2.Grid.Rows(index).Cells(1).Value = KpGridV2.Grid.Rows(index - intFlag).Cells(1).Value
        KpGridV2.Grid.Rows(index).Cells(2).Value = KpGridV2.Grid.Rows(index - intFlag).Cells(2).Value
        KpGridV2.Grid.Rows(index).Cells(3).Value = KpGridV2.Grid.Rows(index - intFlag).Cells(3).Value
        KpGridV2.Grid.Rows(index).Cells(4).Value = KpGridV2.Grid.Rows(index - intFlag).Cells(4).Value
        KpGridV2.Grid.Rows(index).Cells(5).Value = KpGridV2.Grid.Rows(index - intFlag).Cells(5).Value
        KpGridV2.Grid.Rows(index).Cells(6).Value = KpGridV2.Grid.Rows(index - intFlag).Cells(6).Value
        ' Moving the current cell to the target row keeps the moved row selected, so repeated
        ' clicks keep moving the same row.
        KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(index - intFlag).Cells(0)
        KpGridV2.Grid.Rows(index - intFlag).Cells(0).Value = tmp1
        KpGridV2.Grid.Rows(index - intFlag).Cells(1).Value = tmp5
        KpGridV2.Grid.Rows(index - intFlag).Cells(2).Value = tmp2
        KpGridV2.Grid.Rows(index - intFlag).Cells(3).Value = tmp4
        KpGridV2.Grid.Rows(index - intFlag).Cells(4).Value = tmp3
        KpGridV2.Grid.Rows(index - intFlag).Cells(5).Value = typ
        KpGridV2.Grid.Rows(index - intFlag).Cells(6).Value = ar

        ' Pushes caption, width, visibility and field name of the first tmpGrdIndex rows onto the
        ' columns with the same index; cells 2, 5 and 6 are not pushed.
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value 'caption
            KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value 'width
            KpGridV1.Grid.Columns(i).Visible = KpGridV2.Grid.Rows(i).Cells(3).Value 'visible
            KpGridV1.Grid.Columns(i).Tag = KpGridV2.Grid.Rows(i).Cells(4).Value ' field name
        Next


        'updating temp grid
        T1()
        Dim ik As Integer = 0
        ' Rebuilds the rows from the columns and sets cell 2 to the row's own index, so positions
        ' read 0, 1, 2 in order after the swap; cells 5 and 6 are left as swapped.
        For i = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(ik).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(ik).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(ik).Cells(2).Value = i
            ' Row visibility follows column visibility, so a hidden column's row stays out of the
            ' up and down search.
            KpGridV2.Grid.Rows(ik).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(ik).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(ik).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            ik = ik + 1
        Next
        grdCal()
    End Sub
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Dim i As Integer


        Dim intFlag As Integer
        Dim index As Integer
        Dim tmp1 As String = Nothing
        Dim tmp2 As Integer
        Dim tmp3 As String = Nothing
        Dim tmp4 As Boolean
        Dim tmp5 As Double
        Dim typ As String
        Dim ar As String
        ' Row 0 cannot move down; the grid just takes focus back.
        If KpGridV2.Grid.CurrentRow.Index = 0 Then KpGridV2.Grid.Focus() : Exit Sub
        index = KpGridV2.Grid.CurrentRow.Index
        tmp1 = KpGridV2.Grid.Rows(index).Cells(0).Value
        tmp5 = KpGridV2.Grid.Rows(index).Cells(1).Value ' width
        tmp2 = KpGridV2.Grid.Rows(index).Cells(2).Value
        tmp4 = KpGridV2.Grid.Rows(index).Cells(3).Value
        tmp3 = KpGridV2.Grid.Rows(index).Cells(4).Value
        typ = KpGridV2.Grid.Rows(index).Cells(5).Value
        ar = KpGridV2.Grid.Rows(index).Cells(6).Value
        If KpGridV2.Grid.CurrentRow.Index = KpGridV2.Grid.RowCount Then KpGridV2.Grid.Focus() : Exit Sub

        ' Walks downward past hidden rows to the nearest visible one, and returns without change
        ' when it reaches the row count, meaning no row lies below.
        For intFlag = 1 To tmpGrdIndex - 1
            If index + intFlag = KpGridV2.Grid.RowCount Then Exit Sub
            If KpGridV2.Grid.Rows(index + intFlag).Visible = True Then Exit For
        Next
        ' Same guard as in cmdUp_Click: a target row holding position 0 in cell 2 is never
        ' swapped.
        If KpGridV2.Grid.Rows(index + intFlag).Cells(2).Value = 0 Then Exit Sub
        KpGridV2.Grid.Rows(index).Cells(0).Value = KpGridV2.Grid.Rows(index + intFlag).Cells(0).Value
        KpGridV2.Grid.Rows(index).Cells(1).Value = KpGridV2.Grid.Rows(index + intFlag).Cells(1).Value
        KpGridV2.Grid.Rows(index).Cells(2).Value = KpGridV2.Grid.Rows(index + intFlag).Cells(2).Value
        KpGridV2.Grid.Rows(index).Cells(3).Value = KpGridV2.Grid.Rows(index + intFlag).Cells(3).Value
        KpGridV2.Grid.Rows(index).Cells(4).Value = KpGridV2.Grid.Rows(index + intFlag).Cells(4).Value
        KpGridV2.Grid.Rows(index).Cells(5).Value = KpGridV2.Grid.Rows(index + intFlag).Cells(5).Value
        KpGridV2.Grid.Rows(index).Cells(6).Value = KpGridV2.Grid.Rows(index + intFlag).Cells(6).Value
        KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(index + intFlag).Cells(0)
        KpGridV2.Grid.Rows(index + intFlag).Cells(0).Value = tmp1
        KpGridV2.Grid.Rows(index + intFlag).Cells(1).Value = tmp5
        KpGridV2.Grid.Rows(index + intFlag).Cells(2).Value = tmp2
        KpGridV2.Grid.Rows(index + intFlag).Cells(3).Value = tmp4
        KpGridV2.Grid.Rows(index + intFlag).Cells(4).Value = tmp3
        KpGridV2.Grid.Rows(index + intFlag).Cells(5).Value = typ
        KpGridV2.Grid.Rows(index + intFlag).Cells(6).Value = ar


        ' Same push to KpGridV1 and rebuild as in cmdUp_Click, so both moves leave the two grids
        ' in the same shape.
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value 'caption
            KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value 'width
            KpGridV1.Grid.Columns(i).Visible = KpGridV2.Grid.Rows(i).Cells(3).Value 'visible
            KpGridV1.Grid.Columns(i).Tag = KpGridV2.Grid.Rows(i).Cells(4).Value ' field name
        Next

        'updating temp grid
        T1()
        Dim ik As Integer = 0
        For i = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(ik).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(ik).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(ik).Cells(2).Value = i
            KpGridV2.Grid.Rows(ik).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(ik).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(ik).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            ik = ik + 1
        Next
        grdCal()
    End Sub

End Class
