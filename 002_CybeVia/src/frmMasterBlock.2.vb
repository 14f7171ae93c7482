Partial Public Class frmMasterBlock
    ' Fills the choice lists SetupGrid_Master reads (master type, range, block filter), the Y/N list
    ' of column 1, and the grid's columns: name, blocked Y/N, note, and the hidden voucher types the
    ' block applies to ("-1,-10" for all).
    Private Sub frmMasterBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        KpBackScreen1.frm = Me
        KpBackScreen1.lblTitle.Text = "Block Master"
        For Each L As KeyValuePair(Of KPListDefault, String()) In New Dictionary(Of KPListDefault, String()) From {
                {txtMasterType, {"Account", "Account Group", "Item", "Item Group"}},
                {txtRange, {"All", "One", "Group"}},
                {txtBlockType, {"All", "Blocked", "UnBlocked"}},
                {ListYesNo, {"Y", "N"}}}
            L.Key.ListBox1.Items.Clear()
            L.Key.ListBox1.Items.AddRange(L.Value)
            L.Key.ListBox1.SelectedIndex = 0
            L.Key.TextBox1.Text = L.Value(0)
        Next
        ListYesNo.Visible = False
        txtName.Visible = False
        KpGridW1.Grid.ColumnCount = 4
        KpGridW1.Grid.Columns(0).Name = "Name"
        KpGridW1.Grid.Columns(1).Name = "Block (Y/N)"
        KpGridW1.Grid.Columns(2).Name = "Note"
        KpGridW1.Grid.Columns(3).Visible = False
        KpGridW1.Grid.Columns(0).Width = 300
        KpGridW1.Grid.Columns(1).Width = 90
        KpGridW1.Grid.Columns(2).Width = 300
        KpGridW1.Grid.RowCount = 0
        txtMasterType.Focus()
    End Sub
End Class
