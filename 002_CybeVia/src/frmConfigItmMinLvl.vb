''' <summary>
''' Shows a four-column grid of stock levels (minimum, reorder and maximum) for each material
''' centre, but only while the material-wise field holds "Y". Otherwise the grid is hidden and
''' emptied. Load builds the columns on an empty grid, and the text-change handler sizes the rows
''' from CountMCName before LoadMCMasterq fills in the names. Save and the label click both just
''' close the form.
''' </summary>
Public Class frmConfigItmMinLvl

    ''' <summary>
    ''' These column indexes are used for every Columns and Grd_Nature lookup, and they must match
    ''' the 0 to 3 order used for the widths in Load.
    ''' </summary>
    Dim GrdTag_MCName As Integer = 0
    Dim GrdTag_MinLvl As Integer = 1
    Dim GrdTag_ReOdrLvl As Integer = 2
    Dim GrdTag_MaxLvl As Integer = 3

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Val gives 0 for text that isn't numeric, so "abc" moves the form to the left edge, while
        ' "120px" gives 120.
        Me.Left = Val(TextBox1.Text)
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Me.Top = Val(TextBox2.Text)
    End Sub

    Private Sub frmConfigItmMinLvl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 200
        Me.Top = 330

        KpGridView1.Grid.ColumnCount = 4
        KpGridView1.Grid.Columns(GrdTag_MCName).Name = "Material Center"
        KpGridView1.Grid.Columns(GrdTag_MinLvl).Name = "Minimum"
        KpGridView1.Grid.Columns(GrdTag_ReOdrLvl).Name = "Reorder"
        KpGridView1.Grid.Columns(GrdTag_MaxLvl).Name = "Maximum"

        KpGridView1.Grid.Columns(GrdTag_MCName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridView1.Grd_Nature(GrdTag_MCName) = 11
        KpGridView1.Grid.Columns(GrdTag_MinLvl).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridView1.Grd_Nature(GrdTag_MinLvl) = 1
        KpGridView1.Grid.Columns(GrdTag_ReOdrLvl).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridView1.Grd_Nature(GrdTag_ReOdrLvl) = 1
        KpGridView1.Grid.Columns(GrdTag_MaxLvl).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridView1.Grd_Nature(GrdTag_MaxLvl) = 1

        KpGridView1.Width = 620
        KpGridView1.Grid.Columns(0).Width = 215
        KpGridView1.Grid.Columns(1).Width = 110
        KpGridView1.Grid.Columns(2).Width = 110
        KpGridView1.Grid.Columns(3).Width = 110

        ' The grid starts with no rows, so this header-numbering loop does nothing at load.
        KpGridView1.Grid.RowCount = 0

        For Each oRow As DataGridViewRow In KpGridView1.Grid.Rows
            oRow.HeaderCell.Value = String.Format("{0}", oRow.Index + 1)
        Next

    End Sub

    ' Material centres are the masters of type 11: their count sizes the grid, and LoadMCMasterq
    ' writes their names, in name order, into the Material Center column.
    Private Function CountMCName() As Long
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("select count(*) from master1 where mastertype=11", 1)
        ' Appending "" turns a null count into an empty string, which Val reads as 0, so the grid
        ' gets zero rows.
        Return Val(Rs.Fields(0).Value & "")
    End Function

    Private Sub LoadMCMasterq()
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("select name from master1 where mastertype=11 order by name", 1)
        Dim i As Integer = 0
        ' The loop stops at whichever runs out first, so if the count and the names disagree,
        ' spare rows stay blank and extra names are dropped.
        Do While Not Rs.EOF And i < KpGridView1.Grid.RowCount
            KpGridView1.Grid.Rows(i).Cells(GrdTag_MCName).Value = Rs.Fields("name").Value & ""
            i += 1
            Rs.MoveNext()
        Loop
    End Sub

    Private Sub txtMaterialWise_Load(sender As Object, e As EventArgs) Handles txtMaterialWise.Load

    End Sub

    Private Sub txtMaterialWise_Text_Change(sender As Object, e As EventArgs) Handles txtMaterialWise.Text_Change
        ' Only an exact uppercase "Y" shows the grid; "y" or empty text hides it.
        If txtMaterialWise.TextBox1.Text = "Y" Then
            KpGridView1.Visible = True
            Application.DoEvents()
            ' The row count must be set first, because LoadMCMasterq writes only into rows that
            ' already exist.
            KpGridView1.Grid.RowCount = Val(CountMCName)
            LoadMCMasterq()
            Application.DoEvents()
            For Each oRow As DataGridViewRow In KpGridView1.Grid.Rows
                oRow.HeaderCell.Value = String.Format("{0}", oRow.Index + 1)
            Next
        Else
            KpGridView1.Visible = False
            Application.DoEvents()
            ' Removing every row discards any levels typed in, so switching back to "Y" reloads
            ' the names with empty level cells.
            KpGridView1.Grid.RowCount = Val(0)
            Application.DoEvents()
            KpGridView1.Focus()
            Application.DoEvents()
        End If
    End Sub
End Class
