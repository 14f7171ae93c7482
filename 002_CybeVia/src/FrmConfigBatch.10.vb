' Handles keys in a batch-description list that edits cells of a grid, removes batch detail
' records when a grid row is deleted, and centres the form once shown. F3 or Alt+C opens a modal
' add dialog whose master code follows the list's load type. Enter writes the list choice into the
' current grid cell and moves to the next visible column, the next row, or the save button.
Imports System.ComponentModel

Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

    Private Sub txtDescList_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDescList.Text_KeyDown
        ' d starts as the current column and becomes the first visible column to its right, if
        ' there is one.
        Dim d, Column As Int32
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmF3DefaultMaster.Master_F3New = True
            frmF3DefaultMaster.lblTitle.Text = "Batch Description Master - Add"
            ' The twenty description list types map in order to codes 132 to 151, so
            ' BatchDescription_5 gives 136; any other list type leaves CreateF3MasterCode
            ' unchanged.
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_1 Then frmF3DefaultMaster.CreateF3MasterCode = 132
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_2 Then frmF3DefaultMaster.CreateF3MasterCode = 133
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_3 Then frmF3DefaultMaster.CreateF3MasterCode = 134
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_4 Then frmF3DefaultMaster.CreateF3MasterCode = 135
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_5 Then frmF3DefaultMaster.CreateF3MasterCode = 136
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_6 Then frmF3DefaultMaster.CreateF3MasterCode = 137
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_7 Then frmF3DefaultMaster.CreateF3MasterCode = 138
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_8 Then frmF3DefaultMaster.CreateF3MasterCode = 139
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_9 Then frmF3DefaultMaster.CreateF3MasterCode = 140
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_10 Then frmF3DefaultMaster.CreateF3MasterCode = 141

            If txtDescList.ListLoadType = ListLoadType.BatchDescription_11 Then frmF3DefaultMaster.CreateF3MasterCode = 142
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_12 Then frmF3DefaultMaster.CreateF3MasterCode = 143
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_13 Then frmF3DefaultMaster.CreateF3MasterCode = 144
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_14 Then frmF3DefaultMaster.CreateF3MasterCode = 145
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_15 Then frmF3DefaultMaster.CreateF3MasterCode = 146
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_16 Then frmF3DefaultMaster.CreateF3MasterCode = 147
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_17 Then frmF3DefaultMaster.CreateF3MasterCode = 148
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_18 Then frmF3DefaultMaster.CreateF3MasterCode = 149
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_19 Then frmF3DefaultMaster.CreateF3MasterCode = 150
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_20 Then frmF3DefaultMaster.CreateF3MasterCode = 151

            ' The dialog runs modally with this form as owner and is disposed once it closes.
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
        End If
        ' Escape leaves without touching the grid or the list.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled and suppressed keeps Enter from being processed as an
            ' ordinary keystroke.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            d = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Visibility is checked only on cells of the current row; if no later column is
            ' visible, d keeps the current index.
            For Column = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Column).Visible = True Then
                    d = Column
                    Exit For
                End If
            Next
            ' The list selection is copied into the text box and then into the grid cell before
            ' the list is hidden.
            txtDescList.TextBox1.Text = txtDescList.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = txtDescList.TextBox1.Text
            txtDescList.Visible = False
            KpGridW1.Focus()
            ' DoEvents processes queued window messages, such as those from the focus change,
            ' before the current cell is checked.
            Application.DoEvents() : Application.DoEvents()
            ' And binds tighter than Or, so the jump happens when the cell is neither d nor column
            ' 85, or whenever d exceeds 85; from column 3 with column 5 visible, d is 5 and the
            ' cell moves there.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> d And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or d > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(d)
                KpGridW1.Focus()
                Exit Sub
            End If

            ' On the last row, focus goes to cmdSave instead of moving to another row.
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
                Exit Sub
            Else
                ' Otherwise the cursor wraps to the first cell of the next row, and
                ' AutoGeneratenumber runs only when structureName_Code is positive.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                If structureName_Code > 0 Then AutoGeneratenumber(structureName_Code, StartingNumber)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        ' The SrNo matched is the grid row index; the update then shifts later rows down, so
        ' deleting index 2 turns SrNo 3 into 2 and 4 into 3, and sets their ItemSrno to 1.
        C_EQ.RunTmpSqlQueryExecute("delete from  BatchDetails  where ItemSrno = 1 and SrNo = " & KpGridW1.Grid.CurrentRow.Index, 1)
        C_EQ.RunTmpSqlQueryReturn("UPDATE BatchDetails SET  ItemSrno = 1, SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index, 1)
    End Sub

    Private Sub FrmConfigBatch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Centres the form in the primary screen's working area; a 1920-wide area and an 800-wide
        ' form give x = 960 - 400 = 560.
        Me.Location = New Point(((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2)), (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))
    End Sub

    Private Sub txtDateB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateB.Load

    End Sub


End Class
