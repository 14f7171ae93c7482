' Prepares the deactivate-master screen on load. Four choice lists get their entries with the
' first one selected and shown, and the grid is set to three empty columns with the master type
' list focused.
Partial Public Class frmMasterBlockDeactive
    ' Fills the master type list with the types SetupGrid_Master knows, the status filter and the
    ' Y/N list of column 1, and sets the grid's columns: name, deactivated Y/N (b44), remark (t99).
    Private Sub frmMasterBlockDeactive_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        KpBackScreen1.frm = Me
        KpBackScreen1.lblTitle.Text = "Deactivate Master"
        ' Each list's selection and text are both set to the first entry so they agree from the
        ' start.
        For Each L As KeyValuePair(Of KPListDefault, String()) In New Dictionary(Of KPListDefault, String()) From {
                {KpListDefault1, {"Account", "Account Group", "Item", "Item Group", "Material Center", "Material Center Group", "Unit", "Unit Conversion", "Bill Sundry", "Sale Type", "Purchase Type", "Tax Category", "Account Category", "Account Category Group", "Item Category", "Item Category Group", "Std.Narration", "TDS Category", "Salesman", "Discount Structure", "Markup Structure", "Contact", "Contact Group", "Currency", "State", "City", "Country", "Transport", "Bin"}},
                {KpListDefault2, {"All", "Activated", "Deactivated"}},
                {KpListDefault3, {"All"}},
                {ListYesNo, {"Y", "N"}}}
            ' Items are cleared first so a repeated load does not add them twice.
            L.Key.ListBox1.Items.Clear()
            L.Key.ListBox1.Items.AddRange(L.Value)
            L.Key.ListBox1.SelectedIndex = 0
            L.Key.TextBox1.Text = L.Value(0)
        Next
        ' The Y/N list and name box stay hidden at load.
        ListYesNo.Visible = False
        txtName.Visible = False
        KpGridW1.Grid.ColumnCount = 3
        KpGridW1.Grid.Columns(0).Name = "Name"
        KpGridW1.Grid.Columns(1).Name = "Deactivate (Y/N)"
        KpGridW1.Grid.Columns(2).Name = "Remark"
        KpGridW1.Grid.Columns(0).Width = 300
        KpGridW1.Grid.Columns(1).Width = 110
        KpGridW1.Grid.Columns(2).Width = 300
        ' The grid starts with no rows.
        KpGridW1.Grid.RowCount = 0
        KpListDefault1.Focus()
    End Sub
End Class
