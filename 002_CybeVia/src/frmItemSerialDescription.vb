''' <summary>
''' Lets the user set how many serial-number description captions items carry and edit the caption
''' text, then stores both. On load the count from
''' ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber goes into txtDescription, whose change
''' handler sizes the one-column grid, and the saved captions from ItemSerialConfigDes then fill the
''' rows in order. Typing in a cell opens the floating KpTextBox1 over it, and Enter writes the text
''' back and moves down a row, ending on the Save button. Saving writes the count to Config column
''' v15 for master code 5 and rewrites the caption table; Escape closes and F2 saves.
''' </summary>
Public Class frmItemSerialDescription

    Public Sub New()
        InitializeComponent()
        AddHandler txtDescription.Text_Change, AddressOf txtDescription_Text_Change
    End Sub

    ' The number of descriptions typed in the box sets the number of caption rows in the grid.
    Private Sub txtDescription_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        KpGridW1.Grid.RowCount = Val(txtDescription.TextBox1.Text)
    End Sub

    Private Sub frmItemSerialDescription_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 runs the same save path as the button, which also closes the form.
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)

    End Sub

    Private Sub frmItemSerialDescription_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intRow As Integer
        txtDescription.Focus()
        KpGridW1.Grid.ColumnCount = 1
        KpGridW1.Grid.Columns(0).Name = "Description"
        KpGridW1.Grid.Columns(0).Width = 290
        KpGridW1.Grid.Height = 227
        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.RowCount = Val(txtDescription.TextBox1.Text)
        ' Setting the text raises Text_Change, which resizes the grid to the stored count, so the
        ' rows exist before the loop below writes captions into them by index.
        txtDescription.TextBox1.Text = ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber

        intRow = 0
        Dim RsItemDet As ADODB.Recordset
        RsItemDet = C_EQ.RunSqlQueryExecute("select * from ItemSerialConfigDes", 1, 0, "")
        Do While Not RsItemDet.EOF
            KpGridW1.Grid.Rows(intRow).Cells(0).Value = RsItemDet.Fields("Captions").Value
            intRow += 1
            RsItemDet.MoveNext()
        Loop
        RsItemDet.Close()
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' A new cell taking focus hides any open editor so its text is not left showing over a
        ' different cell.
        GridValueValid = False
        KpTextBox1.Visible = False
    End Sub

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.Enter Then
            ' On the last row Enter moves to Save instead of past the end: with 3 rows at index 2,
            ' 2 + 1 >= 3.
            If KpGridW1.Grid.CurrentRow.Index + 1 >= KpGridW1.Grid.RowCount Then
                cmdSave.Focus()
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell() = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If

    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab and Enter are left for navigation; their Keys values 9 and 13 match the character
        ' codes that Asc returns.
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Tab Or Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            KpTextBox1.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so the grid control's own position is
            ' added to place the editor over the cell on the form.
            KpTextBox1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpTextBox1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpTextBox1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpTextBox1.Visible = True
            KpTextBox1.Focus()
            ' The editor starts with the key that opened it so the first typed character is kept,
            ' and the caret goes after it.
            KpTextBox1.TextBox1.Text = e.KeyChar
            KpTextBox1.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

    End Sub

    Private Sub KpTextBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox1.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' Suppressing the key press stops Enter from also reaching the editor as a typed
            ' character.
            e.SuppressKeyPress = True
            KpTextBox1.Visible = False
            KpGridW1.Grid.CurrentCell() = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = KpTextBox1.TextBox1.Text
            KpTextBox1.Visible = False
            KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentRow.Index + 1 = KpGridW1.Grid.RowCount Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell() = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            ' Lets pending focus and paint messages run before the handler returns.
            Application.DoEvents()

        End If

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim udtMis As udtConfigMisc
        Dim RsSaveConfmis As ADODB.Recordset
        Dim strSql As String
        Dim intI As Integer

        ' CInt raises an error on non-numeric text, whereas the grid sizing uses Val, which yields
        ' 0 for such text.
        ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber = CInt(txtDescription.TextBox1.Text)
        udtMis.MasterCode = 5
        udtMis.MasterType = 5
        strSql = ""
        strSql = " "
        RsSaveConfmis = New ADODB.Recordset
        ' Column v15 of the Config row with master code 5 holds the description count.
        strSql = "UPDATE Config SET  MasterCode = 5 , MasterType = 5 ,[v15]=" & ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber & "  where mastercode =  5 "

        RsSaveConfmis = C_EQ.RunSqlQueryExecute(strSql, 1, 0, "")

        ' The captions are replaced as a whole: all rows are deleted, then the grid is inserted
        ' again.
        RsSaveConfmis = C_EQ.RunSqlQueryExecute("Delete from  ItemSerialConfigDes", 1, 0, "")
        For intI = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Saving stops at the first empty cell, so with captions in rows 0, 1 and 3 only the
            ' first two are stored.
            If KpGridW1.Grid.Rows(intI).Cells(0).Value = Nothing Then Exit For
            ' Appending "" turns the cell value into a string, and single quotes are doubled so
            ' the text stays inside the SQL literal.
            RsSaveConfmis = C_EQ.RunSqlQueryExecute("Insert into  ItemSerialConfigDes VALUES ('" & Replace(KpGridW1.Grid.Rows(intI).Cells(0).Value & "", "'", "''") & "' )", 1, 0, "")
        Next intI
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox1.Load

    End Sub

End Class
