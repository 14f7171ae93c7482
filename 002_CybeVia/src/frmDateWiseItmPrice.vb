''' <summary>
''' Sets up a price-entry screen: on load it fills a list with three unit choices and builds an
''' empty 11-column, 366-row grid with sale columns first, then purchase columns. Escape or F2
''' closes the form.
''' </summary>
Public Class frmDateWiseItmPrice

    ''' <summary>
    ''' The two key checks are independent, so either Escape or F2 on its own closes the form.
    ''' </summary>
    Private Sub frmDateWiseItmPrice_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
        If e.KeyCode = Keys.F2 Then
            Close()
        End If
    End Sub

    Private Sub frmDateWiseItmPrice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Items go in at indexes 0, 1 and 2 in this order, so a selected index of 1 means "Alt
        ' Unit".
        KpListDefault1.ListBox1.Items.Add("Main Unit")
        KpListDefault1.ListBox1.Items.Add("Alt Unit")
        KpListDefault1.ListBox1.Items.Add("Sub Unit")

        ' ColumnCount must be set before the Columns(0) to Columns(10) lookups below, since
        ' indexing past the count throws.
        KpGridW1.Grid.ColumnCount = 11
        KpGridW1.Grid.RowCount = 366


        ' Columns 0 to 6 cover the sale side and columns 7 to 10 the purchase side.
        KpGridW1.Grid.Columns(0).Name = "Date"
        KpGridW1.Grid.Columns(1).Name = "Unit For Sale"
        KpGridW1.Grid.Columns(2).Name = "Sale Price"
        KpGridW1.Grid.Columns(3).Name = "MRP"
        KpGridW1.Grid.Columns(4).Name = "Min Sale Price"
        KpGridW1.Grid.Columns(5).Name = "Sale Discount"
        KpGridW1.Grid.Columns(6).Name = "Sale Markup"

        KpGridW1.Grid.Columns(7).Name = "Unit For Purchase"
        KpGridW1.Grid.Columns(8).Name = "Purchase Price"
        KpGridW1.Grid.Columns(9).Name = "Purchase Discount"
        KpGridW1.Grid.Columns(10).Name = "Purchase Markup"

        ' Date and unit columns get 100 pixels and every price-type column gets 150.
        KpGridW1.Grid.Columns(0).Width = 100
        KpGridW1.Grid.Columns(1).Width = 100
        KpGridW1.Grid.Columns(2).Width = 150
        KpGridW1.Grid.Columns(3).Width = 150
        KpGridW1.Grid.Columns(4).Width = 150
        KpGridW1.Grid.Columns(5).Width = 150
        KpGridW1.Grid.Columns(6).Width = 150
        KpGridW1.Grid.Columns(7).Width = 100
        KpGridW1.Grid.Columns(8).Width = 150
        KpGridW1.Grid.Columns(9).Width = 150
        KpGridW1.Grid.Columns(10).Width = 150

        ' Text columns (date and units) sit left and numeric columns sit right.
        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' This runs after RowCount is set, so every row gets a 1-based header: Index 0 shows "1"
        ' and Index 365 shows "366".
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
    End Sub
End Class
