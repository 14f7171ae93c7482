''' <summary>
''' Hosts a DataGridView named Grid plus four overlay editors: TextBox1 for typed values, txtLst
''' with ListBox1, txtLstMaster with ListMaster, and txtRefList with RefList. Each column's
''' Grd_Nature code picks the input filter, formatting or pick-list a cell gets. GCol and GRow hold
''' the target cell, set by a left mouse-up or by entering a list-type column. On Enter, an editor
''' writes its text into Grid.Rows(GRow).Cells(GCol), moves the current cell right or to the next
''' row, then hides itself. Key and focus activity is passed to the host form through the public
''' Grid_* events.
''' </summary>
Public Class KPGridView
    Public Master_F3New As Boolean
    Public Event Grid_CellChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Grid_CellkeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Grid_TextKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    ''' <summary>
    ''' Coordinates of the cell the overlay editors write into. GCol is set on a left mouse-up and
    ''' when the current cell moves into a nature 7, 8, 10, 12 or 14 column; GRow is set only on a
    ''' left mouse-up.
    ''' </summary>
    Dim GCol As Integer, GRow As Integer
    ''' <summary>
    ''' Row last right-clicked. ContextMenuStrip1_ItemClicked rebuilds the menu captions from it, so
    ''' it must still match the row the menu was opened for.
    ''' </summary>
    Dim rowIndex As Integer = 0
    Dim colIndex As Integer = 0
    ''' <summary>
    ''' Per-column behaviour code, indexed by column index, with slots 0 to 150. Codes handled here:
    ''' 1 and 2 numeric, 3 combo, 4 date, 5 proper case, 6 D/C, 7, 8, 10 and 12 master lists, and 14
    ''' reference list. The default 0 gets no special handling. A column index above 150 raises an
    ''' index error wherever it is looked up.
    ''' </summary>
    Public Grd_Nature(150) As Integer
    Public Grd_TextChr(150) As Integer
    Public GrdDateChange As Boolean

    Public Sub New()
        InitializeComponent()
        ' Attached after InitializeComponent because Grid is only created there.
        AddHandler Grid.KeyPress, AddressOf DataGridView1_KeyPress
        AddHandler Grid.KeyDown, AddressOf DataGridView1_KeyDown
    End Sub

    Private Sub KPGridView_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.GotFocus

    End Sub

    Private Sub KPGridView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
        End If
    End Sub


    Private Sub KP_GridView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Setting Width raises Resize when the value changes, and KPGridView_Resize then makes
        ' Grid 5 px narrower than the control. For example, a 600 px grid makes the control 600
        ' and leaves the grid at 595.
        Me.Width = Grid.Width
        Grid.Font = New Font("Tahoma", 9, FontStyle.Bold)
        Grid.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        Grid.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Grid.DefaultCellStyle.SelectionForeColor = Color.Black
        ' The grid starts with five empty rows. The row delete path keeps this count steady by
        ' appending a row for each one removed.
        Grid.RowCount = 5
    End Sub
    Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentCellChanged
        ' Any error here, such as CurrentRow being Nothing while the grid is emptied, jumps to er
        ' and ends silently, so Grid_CellChanged is not raised.
        On Error GoTo er
        ' A DarkGray background marks a cell to pass over. An Enter keystroke is queued to
        ' whatever control has focus, so the cursor moves on instead of stopping there.
        If Grid.Rows(Grid.CurrentRow.Index).Cells(Grid.CurrentCell.ColumnIndex).Style.BackColor = Color.DarkGray Then
            SendKeys.Send("{enter}")
        End If
        ' Entering a master-list column preloads ListMaster with that category, filtered by the
        ' current txtLstMaster text. It also records GCol so the txtLstMaster handlers later pick
        ' the same category.
        If Grd_Nature(Grid.CurrentCell.ColumnIndex) = 7 Or Grd_Nature(Grid.CurrentCell.ColumnIndex) = 8 Or Grd_Nature(Grid.CurrentCell.ColumnIndex) = 10 Or Grd_Nature(Grid.CurrentCell.ColumnIndex) = 12 Then
            If Grd_Nature(Grid.CurrentCell.ColumnIndex) = 7 Then
                GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "RefGrp")
            ElseIf Grd_Nature(Grid.CurrentCell.ColumnIndex) = 8 Then
                GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "Item")
            ElseIf Grd_Nature(Grid.CurrentCell.ColumnIndex) = 10 Then
                GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "Account")
            ElseIf Grd_Nature(Grid.CurrentCell.ColumnIndex) = 12 Then
                GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "BankCashAcc")
            End If
            ListMaster.Width = txtLstMaster.Width
            GCol = Grid.CurrentCell.ColumnIndex
        End If
        ' Reference-list columns stretch RefList to the grid width. GCol is recorded for
        ' txtRefList, but GRow is left as it was.
        If Grd_Nature(Grid.CurrentCell.ColumnIndex) = 14 Then

            RefList.Width = Grid.Width
            GCol = Grid.CurrentCell.ColumnIndex
        End If
        RaiseEvent Grid_CellChanged(sender, e)
        Exit Sub
er:
    End Sub

    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click
    End Sub

    'Grid Text Key Down
    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        Dim i, j As Integer
        If e.KeyCode = Keys.Enter Then
            ' Nature 2 is reformatted as currency with two decimals. Val reads only the leading
            ' number, so "12.5x" becomes 12.5 before formatting.
            If Grd_Nature(GCol) = 2 Then
                TextBox1.Text = GlobalConstant.KPCurrencyFormat(Val(TextBox1.Text), 2)
            ElseIf Grd_Nature(GCol) = 4 Then
                ' On a failed date check, the box is refilled with CompInfo.LastCheckDate and
                ' keeps focus. The handler returns early, so nothing is written to the cell and no
                ' navigation happens.
                If CompInfo.ChkDate(TextBox1.Text, True) = False Then
                    TextBox1.Text = CompInfo.LastCheckDate
                    TextBox1.Focus()
                    Exit Sub
                Else
                    TextBox1.Text = CompInfo.LastCheckDate
                End If
            ElseIf Grd_Nature(GCol) = 6 Then
            End If
            ' Written before Grid_CellkeyDown is raised, so the host sees the committed value.
            Grid.Rows(GRow).Cells(GCol).Value = TextBox1.Text

            RaiseEvent Grid_CellkeyDown(sender, e)
            'jump to next visible column
            For i = GCol + 1 To Grid.Columns.Count - 1
                If Grid.Columns.Item(i).Visible = True Then
                    Exit For
                End If
            Next
            'jump to next visible row
            For j = GRow + 1 To Grid.Rows.Count - 1
                If Grid.Rows.Item(j).Visible = True Then
                    Exit For
                End If
            Next

            ' Prefer moving right to the next visible column. Otherwise wrap to column 0 of row j,
            ' but only when at least one row exists below GRow.
            If Grid.Columns.Count > GCol + 1 And Grid.Columns.Count <> i Then
                Grid.CurrentCell = Grid.Rows(GRow).Cells(i)
            ElseIf Grid.Rows.Count > GRow + 1 Then
                Grid.CurrentCell = Grid.Rows(j).Cells(0)
            End If
            TextBox1.Text = ""
            TextBox1.Visible = False

        Else
            ' Keys other than Enter are left to the host to handle.
            RaiseEvent Grid_TextKeyDown(sender, e)
        End If


    End Sub

    Private Sub Grid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick

    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        ' Enter is swallowed here because committing happens in TextBox1_KeyDown; this stops the
        ' character from reaching the box.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
        ElseIf Grd_Nature(GCol) = 2 Then
            ' Keys.Back is 8, the same code as the backspace character, so Asc can be compared to
            ' it directly. Natures 1 and 2 accept digits, "." and backspace; any other key is
            ' dropped and a message is shown.
            If IsNumeric(e.KeyChar) Or e.KeyChar = "." Then
            ElseIf Asc(e.KeyChar) = Keys.Back Then
            Else
                e.Handled = True
                MsgBox("Sorry Only Digits Allowed!!", MsgBoxStyle.Information, "Verify")
                TextBox1.Focus()
            End If
        ElseIf Grd_Nature(GCol) = 1 Then
            If IsNumeric(e.KeyChar) Or e.KeyChar = "." Then
            ElseIf Asc(e.KeyChar) = Keys.Back Then
            Else
                e.Handled = True
                MsgBox("Sorry Only Digits Allowed!!", MsgBoxStyle.Information, "Verify")
                TextBox1.Focus()
            End If

        ElseIf Grd_Nature(GCol) = 5 Then
            ' Runs before the typed character is inserted. It recases only the existing text, so
            ' the newest letter stays as typed until the next keystroke. The caret is then put
            ' back at the end.
            TextBox1.Text = StrConv(TextBox1.Text, VbStrConv.ProperCase)
            TextBox1.SelectionStart = TextBox1.Text.Length
        ElseIf Grd_Nature(GCol) = 4 Then
            If Asc(e.KeyChar) = Keys.Escape Then
                Exit Sub
            ElseIf IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = "/" Or Asc(e.KeyChar) = Keys.Back Then
            ElseIf Asc(e.KeyChar) = Keys.Back Then
            Else
                e.Handled = True
                MsgBox("Sorry Only Digits Allowed!!", MsgBoxStyle.Information, "Verify")
                TextBox1.Focus()
            End If
        ElseIf Grd_Nature(GCol) = 6 Then
            If Asc(e.KeyChar) = Keys.Escape Then
                Exit Sub
            ElseIf e.KeyChar = "c" Or e.KeyChar = "d" Or e.KeyChar = "C" Or e.KeyChar = "D" Then
                TextBox1.Clear()
                e.KeyChar = UCase(e.KeyChar)
                TextBox1.Select(TextBox1.Text.Length, 0)
            ElseIf Asc(e.KeyChar) = Keys.Back Then
            Else
                e.Handled = True
                MsgBox("Sorry Only D OR C  Allowed!!", MsgBoxStyle.Information, "Verify")
                TextBox1.Focus()
            End If

        End If

    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick
    End Sub

    Private Sub DataGridView1_CellMouseUp_1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Grid.CellMouseUp
        ' RowIndex -1 is the column header row, which has no menu or target cell.
        If e.RowIndex = -1 Then
            Exit Sub
        ElseIf e.Button = MouseButtons.Right Then

            ' Select the row
            Grid.Rows(e.RowIndex).Selected = True
            ' Save current row index
            rowIndex = e.RowIndex
            ' Needs at least two columns, since it selects the cell in column 1 of the clicked
            ' row.
            Grid.CurrentCell = Grid.Rows(e.RowIndex).Cells(1)
            ContextMenuStrip1.Show(Grid, e.Location)
            ' The menu shows the 1-based number of the row header.
            ContextMenuStrip1.Items(0).Text = "Delete Row (No. " & (e.RowIndex + 1) & ")"
            ContextMenuStrip1.Items(1).Text = "Insert Row (No. " & (e.RowIndex + 1) & ")"
            ContextMenuStrip1.Show(Cursor.Position)
        Else
            ' Save current cell coords

            GCol = Grid.CurrentCell.ColumnIndex
            ' The clicked cell has already become current by mouse-up, so its coordinates become
            ' the editors' target.
            GRow = Grid.CurrentCell.RowIndex

        End If
    End Sub

    ''' <summary>
    ''' The clicked item is recognised by comparing its caption with text rebuilt from rowIndex. The
    ''' new-row placeholder cannot be deleted or inserted before.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        ' Retrieve saved row index

        If Not Grid.Rows(rowIndex).IsNewRow And e.ClickedItem.Text = "Delete Row (No. " & (rowIndex + 1) & ")" Then
            Grid.Rows.RemoveAt(rowIndex)
            ' An empty row is appended for each one removed, so the row count stays the same. For
            ' example, deleting row 2 of 5 still leaves 5 rows.
            Grid.Rows.Insert(Grid.Rows.Count)
            Grid.CurrentCell = Grid.Rows(rowIndex).Cells(0)
            ' All editors are hidden because the cell they were targeting may have shifted to
            ' another row.
            txtLstMaster.Visible = False
            ListMaster.Visible = False
            txtLst.Visible = False
            ListBox1.Visible = False
            TextBox1.Visible = False

            'Rearrange the Header 
            For Each row As DataGridViewRow In Grid.Rows
                ' Row header numbers are recomputed as 1-based indexes, so they stay consecutive
                ' after the shift.
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next

        ElseIf Not Grid.Rows(rowIndex).IsNewRow And e.ClickedItem.Text = "Insert Row (No. " & (rowIndex + 1) & ")" Then

            ' The blank row goes in at the clicked position, pushing that row and those below it
            ' down by one; the total grows by one.
            Grid.Rows.Insert(rowIndex)
            Grid.CurrentCell = Grid.Rows(rowIndex).Cells(0)
            'Rearrange the Header 
            For Each row As DataGridViewRow In Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
        Else

        End If
    End Sub

    Private Sub KPGridView_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LostFocus

    End Sub

    Private Sub KPGridView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' The grid is kept 5 px narrower and 1 px shorter than the control.
        Grid.Width = Me.Width - 5
        Grid.Height = Me.Height - 1

    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
    End Sub

    Private Sub Grid_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid.LostFocus
        RaiseEvent Grid_CellLostFocus(sender, e)
    End Sub

    Private Sub Grid_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.Leave

    End Sub

    Private Sub txtLst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLst.KeyDown
        ' While ListBox1 is open, Up and Down move its selection, copy the item into txtLst and
        ' put the caret at the end. While it is closed, they move focus back or forward with
        ' Shift+Tab or Tab.
        If e.KeyCode = Keys.Up And ListBox1.Visible = True Then
            If ListBox1.SelectedIndex > 0 Then
                ListBox1.SelectedIndex -= 1
                txtLst.Text = ListBox1.Text
                txtLst.SelectionStart = Len(txtLst.Text)
            End If
        ElseIf e.KeyCode = Keys.Up And ListBox1.Visible = False Then
            SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Down And ListBox1.Visible = True Then
            If ListBox1.SelectedIndex < ListBox1.Items.Count - 1 Then
                ListBox1.SelectedIndex += 1
                txtLst.Text = ListBox1.Text
                txtLst.SelectionStart = Len(txtLst.Text)
            End If

        ElseIf e.KeyCode = Keys.Down And ListBox1.Visible = False Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

        If e.KeyCode = Keys.Enter Then
            'Nature -> 3 = Combo
            If Grd_Nature(GCol) = 3 Then
                txtLst.Text = txtLst.Text
                ListBox1.Visible = False
                txtLst.Text = ListBox1.Text
            End If
            Grid.Rows(GRow).Cells(GCol).Value = txtLst.Text
            'Traversing process
            If Grid.Columns.Count > GCol + 1 Then
                Grid.CurrentCell = Grid.Rows(GRow).Cells(GCol + 1)
            ElseIf Grid.Rows.Count > GRow + 1 Then
                Grid.CurrentCell = Grid.Rows(GRow + 1).Cells(0)
            End If
            txtLst.Text = ""
            txtLst.Visible = False
            Grid.Focus()
        End If

        ' Raised for every key, including after an Enter commit. The only exception is Up with the
        ' list closed, which returned earlier.
        RaiseEvent Grid_CellkeyDown(sender, e)
    End Sub

    Private Sub txtLst_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLst.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        ' With the caret at position 0, typing replaces the whole text instead of inserting at the
        ' front.
        If txtLst.SelectionStart = 0 Then txtLst.Text = ""
        If e.KeyChar <> vbBack Then
            ' FindString returns the first item that starts with the text. If no item matches, the
            ' key is turned into ChrW(0) and dropped, so the box only ever holds a prefix of a
            ' list item. For example, with "Cash" listed, "C" is accepted but "Cx" is not.
            ListBox1.SelectedIndex = ListBox1.FindString(txtLst.Text.Trim & e.KeyChar)
            If ListBox1.SelectedIndex = -1 Then e.KeyChar = ChrW(0)
        Else
            ' Backspace reselects using the text as it is before the deletion. KeyUp then
            ' resynchronises the selection with the shortened text.
            ListBox1.SelectedIndex = ListBox1.FindString(txtLst.Text.Trim)
        End If
    End Sub

    Private Sub txtLst_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLst.KeyUp
        ListBox1.SelectedIndex = ListBox1.FindString(txtLst.Text.Trim)
        If e.KeyCode = Keys.Enter Then

        End If
    End Sub

    Private Sub txtLst_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLst.TextChanged
    End Sub

    Private Sub txtLstMaster_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLstMaster.GotFocus
        ' The silver background marks the active editor. An empty box opens the list straight
        ' away; otherwise the box text is pushed into ListMaster.
        CompInfo.refreshTest = False
        txtLstMaster.SelectionStart = 0
        txtLstMaster.BackColor = Color.Silver
        If Len(txtLstMaster.Text) = 0 Then
            ListMaster.Visible = True
        Else
            ListMaster.Text = txtLstMaster.Text
        End If
        ' The list is reloaded for the column's category with the current text and zero for both
        ' extra arguments, the same values used when no key is involved.
        If Grd_Nature(GCol) = 7 Then
            GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "RefGrp", 0, 0)
        ElseIf Grd_Nature(GCol) = 8 Then
            GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "Item", 0, 0)
        ElseIf Grd_Nature(GCol) = 10 Then
            GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "Account", 0, 0)
        ElseIf Grd_Nature(GCol) = 12 Then
            GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "BankCashAcc", 0, 0)
        End If
        txtLstMaster.SelectionStart = 0
    End Sub

    Private Sub txtLstMaster_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLstMaster.KeyDown

        If e.KeyCode = Keys.F3 Then
            ' F3 opens a create dialog: the account form for nature 10, otherwise the reference
            ' group form with code 115. Master_F3 is read after the dialog closes.
            If Grd_Nature(GCol) = 10 Then
                frmAccount.Master_F3New = True
                Master_F3 = ""
                Master_AltM = ""
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()
            Else
                frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
                frmF3DefaultMaster.CreateF3MasterCode = 115
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
            End If

            ' An empty Master_F3 means nothing to use, and the handler returns without raising
            ' Grid_CellkeyDown.
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is narrowed to the single returned entry. The shared Master_F3 and
            ' Master_AltM are then cleared so the next F3 starts empty.
            ListMaster.Items.Clear()
            ListMaster.Items.Add(Master_F3)
            ListMaster.SelectedIndex = 0
            ListMaster.Text = Master_F3
            txtLstMaster.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        ' Here Up and Down only move the selection; the text is copied from ListMaster when Enter
        ' is pressed.
        If e.KeyCode = Keys.Up And ListMaster.Visible = True Then
            If ListMaster.SelectedIndex > 0 Then
                ListMaster.SelectedIndex -= 1
            End If
        ElseIf e.KeyCode = Keys.Up And ListMaster.Visible = False Then
            SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Down And ListMaster.Visible = True Then
            If ListMaster.SelectedIndex < ListMaster.Items.Count - 1 Then
                ListMaster.SelectedIndex += 1
            End If

        ElseIf e.KeyCode = Keys.Down And ListMaster.Visible = False Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

        If e.KeyCode = Keys.Enter Then
            If Grd_Nature(GCol) = 7 Or Grd_Nature(GCol) = 8 Or Grd_Nature(GCol) = 10 Or Grd_Nature(GCol) = 12 Then
                '7 refgrp
                '8 item
                '9 unit
                '10 account
                ListMaster.Visible = False
                ' The committed value is the highlighted list entry, which may differ from what
                ' was typed.
                txtLstMaster.Text = ListMaster.Text
            End If
            Grid.Rows(GRow).Cells(GCol).Value = txtLstMaster.Text

            'Traversing process
            If Grid.Columns.Count > GCol + 1 Then
                Grid.CurrentCell = Grid.Rows(GRow).Cells(GCol + 1)
            ElseIf Grid.Rows.Count > GRow + 1 Then
                Grid.CurrentCell = Grid.Rows(GRow + 1).Cells(0)
            End If
            txtLstMaster.Text = ""
            ListMaster.Items.Clear()
            ListMaster.Text = ""
            txtLstMaster.Visible = False
            Grid.Focus()
            ' Pending window messages, such as the focus change and the hide, are processed before
            ' the host sees Grid_CellkeyDown.
            Application.DoEvents()
        End If
        RaiseEvent Grid_CellkeyDown(sender, e)
    End Sub

    Private Sub txtLstMaster_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLstMaster.KeyPress

        If Asc(e.KeyChar) = 13 Then
            ListMaster.Visible = False
            txtLstMaster.Text = ListMaster.Text
            e.Handled = True
            Exit Sub
        ElseIf (Asc(e.KeyChar) = 8 And (txtLstMaster.SelectionStart.ToString = "0")) Then
            SendKeys.Send("+{TAB}")
            Exit Sub
        End If
        If Asc(e.KeyChar) <> 13 Then
            ListMaster.Visible = True
            ' While typing, the control is kept at least 135 px tall so the list has room. For
            ' example, a height of 100 becomes 135, and 135 is left as it is.
            If Me.Height < 136 Then
                Me.Height = 135
            End If
        End If
        If txtLstMaster.SelectionStart = 0 Then txtLstMaster.Text = ""

        If Grd_Nature(GCol) = 7 Then
            ' The list is refetched using the text plus the pending character, so it already
            ' reflects the key being typed. The key's code is also passed along.
            GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "RefGrp", Asc(e.KeyChar), 0)
        ElseIf Grd_Nature(GCol) = 8 Then
            GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "Item", Asc(e.KeyChar), 0)
        ElseIf Grd_Nature(GCol) = 10 Then
            GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "Account", Asc(e.KeyChar), 0)
        ElseIf Grd_Nature(GCol) = 12 Then
            GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "BankCashAcc", Asc(e.KeyChar), 0)
        End If


        ' If the refetch leaves nothing selected, the keystroke is discarded and the list is
        ' reloaded for the text without it. Nature 7, and any other code, falls to RefGrp.
        If ListMaster.SelectedIndex = -1 Then
            e.KeyChar = ChrW(0)
            If Grd_Nature(GCol) = 8 Then
                GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "Item", Asc(e.KeyChar), 0)
            ElseIf Grd_Nature(GCol) = 10 Then
                GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "Account", Asc(e.KeyChar), 0)
            ElseIf Grd_Nature(GCol) = 12 Then
                GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "BankCashAcc", Asc(e.KeyChar), 0)
            Else
                GlobalConstant.fetchListFY(ListMaster, txtLstMaster.Text, "RefGrp", Asc(e.KeyChar), 0)
            End If
        End If

    End Sub

    Private Sub txtLstMaster_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLstMaster.LostFocus
    End Sub

    Private Sub txtLstMaster_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLstMaster.TextChanged
    End Sub

    Private Sub Grid_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.GotFocus
        RaiseEvent Grid_CellGotFocus(sender, e)
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
    End Sub

    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyDown
        ' RefList entries are cut to their first 52 characters and trimmed before being shown in
        ' txtRefList. Up and Down work as in txtLst_KeyDown.
        If e.KeyCode = Keys.Up And RefList.Visible = True Then
            If RefList.SelectedIndex > 0 Then
                RefList.SelectedIndex -= 1
                txtRefList.Text = Trim(Mid(RefList.Text, 1, 52))
                txtRefList.SelectionStart = Len(txtRefList.Text)
            End If
        ElseIf e.KeyCode = Keys.Up And RefList.Visible = False Then
            SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Down And RefList.Visible = True Then
            If RefList.SelectedIndex < RefList.Items.Count - 1 Then
                RefList.SelectedIndex += 1
                txtRefList.Text = Trim(Mid(RefList.Text, 1, 52))
                txtRefList.SelectionStart = Len(txtRefList.Text)
            End If

        ElseIf e.KeyCode = Keys.Down And RefList.Visible = False Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

        If e.KeyCode = Keys.Enter Then
            If Grd_Nature(GCol) = 14 Then
                ' For nature 14, the committed text is the selected RefList entry, cut to 52
                ' characters and trimmed.
                txtRefList.Text = Mid(RefList.Text, 1, 52)
                RefList.Visible = False
                txtRefList.Text = Trim(Mid(RefList.Text, 1, 52))
            End If
            Grid.Rows(GRow).Cells(GCol).Value = txtRefList.Text
            'Traversing process
            If Grid.Columns.Count > GCol + 1 Then
                Grid.CurrentCell = Grid.Rows(GRow).Cells(GCol + 1)
            ElseIf Grid.Rows.Count > GRow + 1 Then
                Grid.CurrentCell = Grid.Rows(GRow + 1).Cells(0)
            End If
            txtRefList.Text = ""
            txtRefList.Visible = False
            Grid.Focus()
        End If
        RaiseEvent Grid_CellkeyDown(sender, e)
    End Sub

    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        If txtRefList.SelectionStart = 0 Then txtRefList.Text = ""
        If e.KeyChar <> vbBack Then
            ' The same prefix filtering as txtLst_KeyPress, except the box text is not trimmed
            ' before matching.
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text & e.KeyChar)
            If RefList.SelectedIndex = -1 Then e.KeyChar = ChrW(0)
        Else
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
        End If
    End Sub


    Private Sub txtRefList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyUp
        ' Resynchronises the RefList selection after each key changes the text.
        RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged
    End Sub
End Class
