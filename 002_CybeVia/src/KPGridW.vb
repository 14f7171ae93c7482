' A user control that wraps a DataGridView named Grid, styles it on load, pads it to 999 rows and
' re-raises grid activity as its own events for the hosting form. A mouse-up on a row header
' records the target row in GRow and shows a context menu. The menu's click handler then deletes
' or inserts at GRow, so the mouse-up must come before the item click. Delete and insert each add
' one row and remove another, so the row count stays the same. After either action the handler
' renumbers every row header and raises Row_DeleteRow or Row_InsertRow.
Partial Public Class KPGridW


    ''' <summary>
    ''' Shadows hides any same-named member of the base control. It is raised from Grid's GotFocus
    ''' handler after the selection colour has been switched.
    ''' </summary>
    Public Shadows Event Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Shadows Event Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event ValidateDelete(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public CantDelete As Boolean = False
    Public Event RowCol_CellLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Row_InsertRow(ByVal sender As Object)
    Public Event Row_DeleteRow(ByVal sender As Object)
    Public Event Row_RepeatRow(ByVal sender As Object)
    Public Event Grid_CellValueChange(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    ''' <summary>
    ''' GRow is the row the context-menu actions work on. It is set on the latest mouse-up over a
    ''' row header.
    ''' </summary>
    Dim GCol, GRow As Integer

    Public Sub New()
        InitializeComponent()
        AddHandler Grid.KeyPress, AddressOf Grid_KeyPress
        AddHandler Grid.KeyDown, AddressOf Grid_KeyDown
    End Sub


    ''' <summary>
    ''' Keeps the grid filling the control, one pixel shorter than its height.
    ''' </summary>
    Private Sub KPGridView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Grid.Width = Me.Width
        Grid.Height = (Me.Height - 1)

    End Sub


    ''' <summary>
    ''' rowIndex records the row last right-clicked.
    ''' </summary>
    Dim rowIndex As Integer = 0
    Dim colIndex As Integer = 0
    Private Sub Grid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick

    End Sub


    Private Sub KPGridW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Width = Grid.Width
        Grid.Font = New System.Drawing.Font("Tahoma", 9, System.Drawing.FontStyle.Bold)

        Grid.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(195, 195, 195)
        Grid.RowHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(195, 195, 195)

        Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Grid.DefaultCellStyle.SelectionForeColor = Color.Black
        ' A grid with fewer than 20 rows is padded to 999 blank rows, so an empty grid gets 999
        ' rows. A grid with 20 or more rows keeps its count.
        If Grid.RowCount < 20 Then Grid.RowCount = 999

    End Sub

    '------------------------------------------------------------------------------------------
    Private Sub DataGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Grid.CellMouseUp
        ' Only row-header clicks continue: RowIndex -1 is the column-header row and ColumnIndex -1
        ' is the row-header column.
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex <> -1 Then Exit Sub

        ' The menu is rebuilt on every mouse-up, so whether XLS appears follows the current user
        ' state. Each Tag holds the fixed command key, because the item Text later gains a row
        ' number.
        ContextMenuStrip1.Items.Clear()

        ContextMenuStrip1.Items.Add("Delete Row")
        ContextMenuStrip1.Items.Item(0).Tag = "Delete Row"
        ContextMenuStrip1.Items.Add("Insert Row")
        ContextMenuStrip1.Items.Item(1).Tag = "Insert Row"

        ' The XLS export item is added only for one specific user name or when the testing flag is
        ' set.
        If CompInfo.CurrentUser = "devuser@01" Or CompInfo.TestingUser = True Then
            ContextMenuStrip1.Items.Add("XLS")
            ContextMenuStrip1.Items.Item(2).Tag = "XLS"

        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Grid.Rows(e.RowIndex).Selected = True
            rowIndex = e.RowIndex
            ' Cell 1 is checked last, so it wins when visible; otherwise cell 0 becomes current.
            If Grid.Rows(e.RowIndex).Cells(0).Visible Then Grid.CurrentCell = Grid.Rows(e.RowIndex).Cells(0)
            If Grid.Rows(e.RowIndex).Cells(1).Visible Then Grid.CurrentCell = Grid.Rows(e.RowIndex).Cells(1)
            ContextMenuStrip1.Show(Grid, e.Location)

            ' A right-click on row index 4, for example, shows "Delete Row (No. 5)".
            ContextMenuStrip1.Items(0).Text = "Delete Row " & "(No. " & e.RowIndex + 1 & ")"
            ContextMenuStrip1.Items(1).Text = "Insert Row " & "(No. " & e.RowIndex + 1 & ")"

            GRow = Grid.CurrentCell.RowIndex

            ContextMenuStrip1.Show(Cursor.Position)

        Else
            ' For other buttons, both the current column and row are recorded.
            GCol = Grid.CurrentCell.ColumnIndex
            GRow = Grid.CurrentCell.RowIndex
        End If

    End Sub

    Private Sub Grid_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.GotFocus

        Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        RaiseEvent Grid_CellGotFocus(sender, e)

    End Sub
    Private Sub Grid_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.LostFocus
        ' The selection shows silver while the grid has focus and white when it loses focus.
        Grid.DefaultCellStyle.SelectionBackColor = Color.White


        RaiseEvent Grid_CellLostFocus(sender, e)

    End Sub

    Private Sub Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseDoubleClick


    End Sub

    Private Sub Grid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseDown

    End Sub

    Private Sub Grid_ColumnHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Grid.ColumnHeaderMouseDoubleClick


    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick


    End Sub

    Private Sub ContextMenuStrip1_ItemClicked1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked

        ' The Tag is used rather than the Text, since the Text carries the row number.
        Dim SItemName As String = e.ClickedItem.Tag

        Try
            Select Case SItemName
                Case "Delete Row"
                    Dim _udtConfigInventory As MasterStuctures.udtConfigInventory
                    _udtConfigInventory = MasterStuctures.LoadConfigInventry(1)
                    ' Removing GRow and then appending a blank row keeps the count fixed. With 999
                    ' rows, deleting row 4 leaves 998, and the append brings it back to 999 with
                    ' an empty last row.
                    Grid.Rows.RemoveAt(GRow)
                    Grid.Rows.Insert(Grid.Rows.Count, New Object() {})

                    ' All header numbers are rewritten, 1-based, because every row below the
                    ' change has shifted index.
                    For Each objRow As DataGridViewRow In Grid.Rows
                        objRow.HeaderCell.Value = String.Format("{0}", objRow.Index + 1)
                    Next

                    ' The first visible column in GRow is found, defaulting to 0, because
                    ' DataGridView refuses a hidden cell as CurrentCell.
                    Dim visibleColIndex As Integer = 0
                    For i = 0 To Grid.ColumnCount
                        If Grid.Rows(GRow).Cells(i).Visible = True Then
                            visibleColIndex = i
                            Exit For
                        End If
                    Next

                    Grid.CurrentCell = Grid.Rows(GRow).Cells(visibleColIndex)

                    ' Raised only after the grid has been rearranged and the current cell placed.
                    RaiseEvent Row_DeleteRow(sender)

                Case "Insert Row"

                    ' One blank row is inserted at GRow and the last row dropped, so the count
                    ' holds and the old last row's contents are discarded.
                    Grid.Rows.Insert(GRow, 1)
                    Grid.Rows.RemoveAt(Grid.Rows.Count - 1)

                    For Each objRow As DataGridViewRow In Grid.Rows
                        objRow.HeaderCell.Value = String.Format("{0}", objRow.Index + 1)
                    Next
                    Dim visibleColIndex As Integer = 0
                    For i = 0 To Grid.ColumnCount
                        If Grid.Rows(GRow).Cells(i).Visible = True Then
                            visibleColIndex = i
                            Exit For
                        End If
                    Next
                    Grid.CurrentCell = Grid.Rows(GRow).Cells(visibleColIndex)
                    RaiseEvent Row_InsertRow(sender)


                Case "XLS"
                    ' The whole control is passed to the export routine.
                    ExportGridToXLS(Me)

            End Select
        Catch ex As Exception
            ' Any failure in a menu action is shown in a message box titled with the command name.
            MessageBox.Show(ex.Message, SItemName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub Grid_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellLeave

    End Sub

    Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentCellChanged
        ' While the F9GridRefesh flag is set, current-cell changes are not forwarded, so the host
        ' does not react during a refresh.
        If GlobalConstant.F9GridRefesh = True Then Exit Sub
        RaiseEvent RowCol_CellLeave(sender, e)

    End Sub

    Private Sub Grid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellValueChanged
        ' Value changes are forwarded to the host only when the testing flag is set.
        If CompInfo.TestingUser = True Then

            RaiseEvent Grid_CellValueChange(sender, e)
        End If
    End Sub

    Private Sub Grid_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellValidated

    End Sub

End Class
