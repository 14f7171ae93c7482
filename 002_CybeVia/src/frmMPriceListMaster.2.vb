' Sets up the price list form on load and moves the grid cursor on Enter.
Partial Class frmMPriceListMaster
    Private Sub frmMPriceListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetGrid()
        txtPriceName.Visible = False
        txtMarkup.Visible = False
        txtDate.TextBox1.Text = Format(Date.Today, "dd-MMM-yyyy")
        txtDate.Enabled = EnableDateWiseItemPricing
        ' The default date goes through the same validation routine used for the date box.
        txtDate_Text_Validate(txtDate)
    End Sub

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode <> Windows.Forms.Keys.Enter OrElse KpGridW1.Grid.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = KpGridW1.Grid.CurrentCell.RowIndex
        ' Enter moves to the next visible column of the row. After the last visible one it moves
        ' to the first cell of the next row, and on the last row it stays put.
        For i As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(r).Cells(i)
                Exit Sub
            End If
        Next
        If r < KpGridW1.Grid.RowCount - 1 Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(r + 1).Cells(0)
    End Sub
End Class
