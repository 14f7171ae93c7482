Imports System.Data.SqlClient
''' <summary>
''' User control wrapping the DataGridView Grid together with floating editors: TextBox1 for typed
''' values, txtLst with ListBox1, txtLstMaster with ListMaster, and txtRefList with RefList. Each
''' column's code in Grd_Nature decides how an editor filters keys, formats text and fills its list.
''' On Enter, an editor writes its text into Grid.Rows(GRow).Cells(GCol) and hides itself. Most
''' editors then raise RowColEnter2 so the host form can react to the committed cell.
''' </summary>
Public Class KPGridV

    Public Master_F3New As Boolean
#Region "events"
    Public Event Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event RowColF9(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' Raised after TextBox1, txtLst or txtLstMaster commits a cell on Enter, and by TextBox1 on F9
    ''' or Alt+R. txtRefList commits without raising it.
    ''' </summary>
    Public Event RowColEnter2(ByVal sender As Object)
    Public Event RowColValid(ByVal sender As Object)
    Public Event RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public tmpPendingAmt As Double
    Public tmpPendingDuedate As String
#End Region

    ''' <summary>
    ''' Runs after InitializeComponent has built the child controls, so Grid exists when its
    ''' KeyPress and KeyDown are attached to DataGridView1_KeyPress and DataGridView1_KeyDown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Grid.KeyPress, AddressOf DataGridView1_KeyPress
        AddHandler Grid.KeyDown, AddressOf DataGridView1_KeyDown
    End Sub

    Private Sub KPGridV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

    End Sub

    ''' <summary>
    ''' Setting Me.Width raises Resize, which then makes Grid 5 pixels narrower than the control.
    ''' The grid is padded to at least 20 rows: a grid holding 5 rows grows to 20, and one holding
    ''' 25 is left alone.
    ''' </summary>
    Private Sub KP_GridView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Color.Transparent
        Me.Width = Grid.Width
        Grid.Font = New Font("Tahoma", 9, FontStyle.Bold)
        ' 195 on all three channels gives a light grey for both header strips.
        Grid.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(195, Byte), Integer))
        Grid.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(195, Byte), Integer))
        Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Grid.DefaultCellStyle.SelectionForeColor = Color.Black
        If Grid.RowCount < 20 Then
            Grid.RowCount = 20
        End If
    End Sub

    ''' <summary>
    ''' GCol and GRow name the cell that every floating editor writes back to.
    ''' DataGridView1_CellMouseUp sets them from the current cell on any non-right click.
    ''' </summary>
    Private oneTimeGridResize As Boolean
    Private GCol As Integer
    Private GRow As Integer
    ''' <summary>
    ''' Row chosen by the last right-click. The context menu labels and
    ''' ContextMenuStrip1_ItemClicked both build their text from it.
    ''' </summary>
    Private rowIndex As Integer = 0
    Private colIndex As Integer = 0
    ''' <summary>
    ''' Holds a per-column code indexed by column index, with slots 0 to 150. Codes handled here: 1
    ''' and 2 take numeric input formatted on Enter, 3 uses ListBox1, 4 goes through ChkDate, 5 is
    ''' re-cased, and 6 takes C or D. Codes 7, 8, 9, 10, 12 and 15 fetch lists into ListMaster, and
    ''' 14 uses RefList.
    ''' </summary>
    Public Grd_Nature(150) As Integer
    Public Grd_TextChr(150) As Integer

    Private Sub Grid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles Grid.CellBeginEdit

    End Sub

    Private Sub Grid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellClick

    End Sub

    Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentCellChanged

    End Sub
    Public GrdDateChange As Boolean
    Public FirstTimeSurpressKey As Boolean
    Public GrdVchtype As Long
    ''' <summary>
    ''' Set True whenever TextBox1 commits a value on Enter; nothing in this class resets it.
    ''' </summary>
    Public GrdRecalculate As Boolean
    ''' <summary>
    ''' Enter commits: the text is normalised by column code, stored in the cell at GRow/GCol, then
    ''' the box is cleared, hidden and RowColEnter2 raised. F9 and Alt+R only raise the event,
    ''' leaving the cell untouched.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then

            If Grd_Nature(GCol) = 2 Or Grd_Nature(GCol) = 1 Then
                ' Val reads only the leading number, so "12.5x" passes 12.5 and text with no
                ' leading digits passes 0 to KPCurrencyFormat with 2.
                TextBox1.Text = KPCurrencyFormat(Val(TextBox1.Text), 2)
            ElseIf Grd_Nature(GCol) = 4 Then
                If Not ChkDate(TextBox1.Text, True) Then
                    TextBox1.Text = LastCheckDate
                    TextBox1.Focus()
                Else
                    TextBox1.Text = LastCheckDate
                End If
            ElseIf Grd_Nature(GCol) = 6 Then

            End If
            Grid.Rows(GRow).Cells(GCol).Value = TextBox1.Text
            Application.DoEvents()
            TextBox1.Text = ""
            TextBox1.Visible = False
            Application.DoEvents()
            GrdRecalculate = True
            RaiseEvent RowColEnter2(sender)
        ElseIf e.KeyCode = Keys.F9 Or (e.Alt And e.KeyCode = Keys.R) Then
            RaiseEvent RowColEnter2(sender)
        End If
    End Sub

    Private Sub Grid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick

    End Sub
    ''' <summary>
    ''' Filters each keystroke by the column code before it reaches the text. Enter is swallowed
    ''' here because TextBox1_KeyDown does the commit.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True

        ElseIf Grd_Nature(GCol) = 2 Then
            ' IsNumeric on a single character passes only digits. Digits, '.', and backspace get
            ' through; every other key is marked handled.
            If IsNumeric(e.KeyChar) = True Or e.KeyChar = "." Then
            ElseIf Asc(e.KeyChar) = 8 Then
            Else
                e.Handled = True
                TextBox1.Focus()
            End If
        ElseIf Grd_Nature(GCol) = 1 Then
            If IsNumeric(e.KeyChar) = True Or e.KeyChar = "." Then
            ElseIf Asc(e.KeyChar) = 8 Then
            Else
                e.Handled = True
                TextBox1.Focus()
            End If
        ElseIf Grd_Nature(GCol) = 5 Then
            ' Runs before the pressed key is inserted. When "b" is typed after "a",
            ' UppercaseFirstLetter sees "a", and the new letter only joins the re-cased text on
            ' the next keystroke.
            TextBox1.Text = UppercaseFirstLetter(TextBox1.Text)
            TextBox1.SelectionStart = TextBox1.Text.Length
        ElseIf Grd_Nature(GCol) = 4 Then
            ' Escape leaves without marking the key handled. Digits, '.', '-', '/' and backspace
            ' are accepted for this code.
            If Asc(e.KeyChar) = 27 Then
                Exit Sub
            End If
            If IsNumeric(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = "/" Or Asc(e.KeyChar) = 8 Then
            ElseIf Asc(e.KeyChar) = 8 Then
            Else
                e.Handled = True
                TextBox1.Focus()
            End If
        ElseIf Grd_Nature(GCol) = 6 Then
            If Asc(e.KeyChar) = 27 Then
                Exit Sub
            End If
            ' Clearing first means the box holds one letter at most: typing d after C leaves "D".
            If e.KeyChar = "c" Or e.KeyChar = "d" Or e.KeyChar = "C" Or e.KeyChar = "D" Then
                TextBox1.Clear()
                e.KeyChar = UCase(e.KeyChar)
                TextBox1.Select(TextBox1.Text.Length, 0)
            ElseIf Asc(e.KeyChar) = 8 Then
            Else
                e.Handled = True
                TextBox1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Header-row clicks (RowIndex -1) are ignored. A right-click selects the row, stores it in
    ''' rowIndex, moves the current cell to column 1 (so the grid needs at least two columns), and
    ''' opens the menu. Any other button records the current cell into GCol/GRow.
    ''' </summary>
    Private Sub DataGridView1_CellMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Grid.CellMouseUp
        If e.RowIndex = -1 Then Exit Sub

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Grid.Rows(e.RowIndex).Selected = True
            rowIndex = e.RowIndex
            Grid.CurrentCell = Grid.Rows(e.RowIndex).Cells(1)

            ContextMenuStrip1.Show(Grid, e.Location)

            ' Labels use the 1-based number shown in the row header.
            ContextMenuStrip1.Items(0).Text = "Delete Row (No. " & (e.RowIndex + 1) & ")"
            ' ContextMenuStrip1_ItemClicked identifies the choice by rebuilding these exact
            ' strings from rowIndex, so both places must keep the same wording.
            ContextMenuStrip1.Items(1).Text = "Insert Row (No. " & (e.RowIndex + 1) & ")"
            ContextMenuStrip1.Show(System.Windows.Forms.Cursor.Position)

        Else

            GCol = Grid.CurrentCell.ColumnIndex
            GRow = Grid.CurrentCell.RowIndex
        End If
    End Sub

    ''' <summary>
    ''' The clicked item is recognised by its label text, and the grid's new-row placeholder is
    ''' excluded from both actions. Delete keeps the row count fixed; Insert adds one row.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        If Not Grid.Rows(rowIndex).IsNewRow And e.ClickedItem.Text = "Delete Row (No. " & (Me.rowIndex + 1) & ")" Then


            ' Removing row rowIndex and then appending a blank row at the end keeps the total
            ' unchanged: 20 rows stay 20. The current cell lands on the row that followed the
            ' deleted one.
            Grid.Rows.RemoveAt(rowIndex)
            Grid.Rows.Insert(Grid.Rows.Count)
            Grid.CurrentCell = Grid.Rows(rowIndex).Cells(0)

            ' Any floating editor left open would point at a row that has shifted, so all of them
            ' are hidden.
            txtLstMaster.Visible = False
            ListMaster.Visible = False
            txtLst.Visible = False
            ListBox1.Visible = False
            TextBox1.Visible = False

            ' NOTE: This resets the row number if it is changed due to deleting of the row in between
            For Each row As DataGridViewRow In Grid.Rows
                ' After deleting row 3, the old row 4 now shows "3".
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next

        ElseIf Not Grid.Rows(rowIndex).IsNewRow And e.ClickedItem.Text = "Insert Row (No. " & (Me.rowIndex + 1) & ")" Then

            ' The clicked row and all rows below it move down one place. The new blank row takes
            ' the clicked number.
            Grid.Rows.Insert(rowIndex)
            Grid.CurrentCell = Grid.Rows(rowIndex).Cells(0)

            ' NOTE: This resets the row number if it is changed due to inserting of the row in between
            For Each row As DataGridViewRow In Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Keeps the grid filling the control, less 5 pixels of width and 1 of height.
    ''' </summary>
    Private Sub KPGridView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Grid.Width = Me.Width - 5
        Me.Grid.Height = Me.Height - 1
    End Sub

    ''' <summary>
    ''' Forwards the grid's focus loss to the host as Grid_CellLostFocus.
    ''' </summary>
    Private Sub Grid_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.LostFocus
        RaiseEvent Grid_CellLostFocus(sender, e)
    End Sub

    ''' <summary>
    ''' Up and Down step the ListBox1 selection, copying the item into txtLst with the caret at the
    ''' end. When the list is hidden they become Shift+Tab and Tab, moving focus instead. Enter
    ''' commits to the cell at GRow/GCol and returns focus to the grid.
    ''' </summary>
    Private Sub txtLst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLst.KeyDown
        If e.KeyCode = Keys.Up And ListBox1.Visible Then
            If ListBox1.SelectedIndex > 0 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex - 1
                txtLst.Text = ListBox1.Text
                txtLst.SelectionStart = Len(txtLst.Text)
            End If
        ElseIf e.KeyCode = Keys.Up And Not ListBox1.Visible Then
            SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Down And ListBox1.Visible Then

            If ListBox1.SelectedIndex < ListBox1.Items.Count - 1 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex + 1

                txtLst.Text = ListBox1.Text

                txtLst.SelectionStart = Len(txtLst.Text)
            End If
        ElseIf e.KeyCode = Keys.Down And Not ListBox1.Visible Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

        If e.KeyCode = Keys.Enter Then
            If Grd_Nature(GCol) = 3 Then
                txtLst.Text = txtLst.Text
                ListBox1.Visible = False
                txtLst.Text = ListBox1.Text
            End If
            Grid.Rows(GRow).Cells(GCol).Value = txtLst.Text
            ' The current cell moves only when GCol is the last column: with 5 columns and GCol 4,
            ' it goes to column 0 of the next row. Otherwise it stays where it is.
            If Grid.Columns.Count > GCol + 1 Then
            ElseIf Grid.Rows.Count > GRow + 1 Then
                Grid.CurrentCell = Grid.Rows(GRow + 1).Cells(0)
            End If
            RaiseEvent RowColEnter2(sender)
            txtLst.Text = ""
            txtLst.Visible = False
            Grid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Restricts typing to prefixes of ListBox1 items. FindString matches case-insensitively from
    ''' the start of each item and picks the first match. So with "Gift" and "Gifty" listed, "Gif"
    ''' plus "t" selects "Gift".
    ''' </summary>
    Private Sub txtLst_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLst.KeyPress
        If Asc(e.KeyChar) = 13 Then        ' Enter key pressed
            Exit Sub
        End If


        If txtLst.SelectionStart = 0 Then
            txtLst.Text = ""
        End If

        ' The above two lines of code are necessary 
        ' Otherwise if I press backspace, the new character will occupy the back spaced position.

        If e.KeyChar <> Chr(8) Then
            ' Find the character typed until now (Error due to words with same starting letters - Gift, Gifty)
            ListBox1.SelectedIndex = ListBox1.FindString(txtLst.Text.Trim + e.KeyChar)

            ' If the index is -1, then the typed character is pressed in error, so do not allow it to be entered
            If ListBox1.SelectedIndex = -1 Then
                e.KeyChar = ""
            End If
        Else
            ' Backspace has not yet removed its character at this point, so the search uses the
            ' text as it was before the key.
            ListBox1.SelectedIndex = ListBox1.FindString(txtLst.Text.Trim)
        End If
    End Sub

    Private Sub txtLst_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLst.KeyUp
        ' Runs after the key has changed the text, so the selection follows the final text,
        ' including after backspace.
        ListBox1.SelectedIndex = ListBox1.FindString(txtLst.Text.Trim)
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub

    ''' <summary>
    ''' An empty box shows ListMaster at once. Otherwise ListMaster.Text is set to the current text
    ''' before the list is refetched for the column's category. Code 15 reads the code of
    ''' Grid.CurrentCell's column rather than GCol, so it depends on the current cell matching GCol.
    ''' </summary>
    Private Sub txtLstMaster_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLstMaster.GotFocus
        refreshTest = False
        txtLstMaster.SelectionStart = 0
        txtLstMaster.BackColor = Color.Silver
        If Len(txtLstMaster.Text) = 0 Then
            ListMaster.Visible = True
        Else
            ListMaster.Text = txtLstMaster.Text
        End If
        If Grd_Nature(GCol) = 7 Then
            fetchListFY(ListMaster, txtLstMaster.Text, "RefGrp", 0, 0)
        ElseIf Grd_Nature(GCol) = 8 Then
            fetchListFY(ListMaster, txtLstMaster.Text, "Item", 0, 0)
        ElseIf Grd_Nature(GCol) = 9 Then
            fetchListFY(ListMaster, txtLstMaster.Text, "Unit", 0, 0)
        ElseIf Grd_Nature(GCol) = 10 Then
            fetchListFY(ListMaster, txtLstMaster.Text, "Account", 0, 0)
        ElseIf Grd_Nature(Grid.CurrentCell.ColumnIndex) = 15 Then
            fetchListFY(ListMaster, txtLstMaster.Text, "BSundry", 0, 0)
        ElseIf Grd_Nature(GCol) = 12 Then
            fetchListFY(ListMaster, txtLstMaster.Text, "BankCashAcc", 0, 0)
        End If
        txtLstMaster.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' F3 on code 10 opens frmAccount, and on any code other than 8 it opens frmF3DefaultMaster
    ''' with code 115. Only the account path clears Master_F3 beforehand. A non-empty Master_F3
    ''' afterwards becomes the sole selected list entry and the text, then both globals are cleared.
    ''' Code 8 opens nothing but still reaches the Master_F3 check.
    ''' </summary>
    Private Sub txtLstMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLstMaster.KeyDown
        If e.KeyCode = Keys.F3 Then
            If Grd_Nature(GCol) = 10 Then
                frmAccount.Master_F3New = True
                Master_F3 = ""
                Master_AltM = ""
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()
            ElseIf Grd_Nature(GCol) <> 8 Then
                frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
                frmF3DefaultMaster.CreateF3MasterCode = 115
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
            End If
            If Master_F3 = "" Then Exit Sub
            ListMaster.Items.Clear()
            ListMaster.Items.Add(Master_F3)
            ListMaster.SelectedIndex = 0
            ListMaster.Text = Master_F3
            txtLstMaster.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        ' Unlike txtLst, moving the selection here does not copy the item into the text box; Enter
        ' does that for the six master codes.
        If e.KeyCode = Keys.Up And ListMaster.Visible Then
            If ListMaster.SelectedIndex > 0 Then
                ListMaster.SelectedIndex = ListMaster.SelectedIndex - 1
            End If
        ElseIf e.KeyCode = Keys.Up And Not ListMaster.Visible Then
            SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Down And ListMaster.Visible Then
            If ListMaster.SelectedIndex < ListMaster.Items.Count - 1 Then
                ListMaster.SelectedIndex = ListMaster.SelectedIndex + 1
            End If
        ElseIf e.KeyCode = Keys.Down And Not ListMaster.Visible Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

        If e.KeyCode = Keys.Enter Then
            If Grd_Nature(GCol) = 7 Or Grd_Nature(GCol) = 8 Or Grd_Nature(GCol) = 10 Or Grd_Nature(GCol) = 12 Or Grd_Nature(GCol) = 9 Or Grd_Nature(GCol) = 15 Then
                ListMaster.Visible = False
                txtLstMaster.Text = ListMaster.Text
            End If
            ' The list is emptied after the write, so each later focus or keystroke refetches
            ' through fetchListFY.
            Grid.Rows(GRow).Cells(GCol).Value = txtLstMaster.Text
            txtLstMaster.Text = ""
            ListMaster.Items.Clear()
            ListMaster.Text = ""
            txtLstMaster.Visible = False
            Grid.Focus()
            Application.DoEvents()
            RaiseEvent RowColEnter2(sender)
        End If
    End Sub

    ''' <summary>
    ''' Enter takes the list's selection and is marked handled. Backspace with the caret at position
    ''' 0 (Keys.Back equals 8) moves focus back with Shift+Tab.
    ''' </summary>
    Private Sub txtLstMaster_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLstMaster.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ListMaster.Visible = False
            txtLstMaster.Text = ListMaster.Text
            e.Handled = True
            Exit Sub
        End If

        If Asc(e.KeyChar) = Keys.Back And txtLstMaster.SelectionStart.ToString = "0" Then
            SendKeys.Send("+{TAB}")
            Exit Sub
        End If

        If Not Asc(e.KeyChar) = Keys.Enter Then
            ListMaster.Visible = True
            ' Gives the list room to show: a control 100 pixels tall grows to 135, while 136 or
            ' taller is left alone.
            If Me.Height < 136 Then
                Me.Height = 135
            End If
        End If
        If txtLstMaster.SelectionStart = 0 Then
            txtLstMaster.Text = ""
        End If
        ' The above two lines of code are necessary for the ListMaster to work
        ' Otherwise if I press backspace, the new character will occupy the back spaced position.


        If Grd_Nature(GCol) = 7 Then
            fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "RefGrp", Asc(e.KeyChar), 0)
        ElseIf Grd_Nature(GCol) = 8 Then
            fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "Item", Asc(e.KeyChar), 0)
        ElseIf Grd_Nature(GCol) = 9 Then
            fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "Unit", Asc(e.KeyChar), 0)
        ElseIf Grd_Nature(GCol) = 10 Then
            fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "Account", Asc(e.KeyChar), 0)
        ElseIf Grd_Nature(Grid.CurrentCell.ColumnIndex) = 15 Then
            fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "BSundry", Asc(e.KeyChar), 0)
        ElseIf Grd_Nature(GCol) = 12 Then
            fetchListFY(ListMaster, txtLstMaster.Text & e.KeyChar, "BankCashAcc", Asc(e.KeyChar), 0)
        End If
        ' With no match the key is dropped and the list is refetched from the current text under
        ' the column's own list.
        If ListMaster.SelectedIndex = -1 Then
            e.KeyChar = ""
            If Grd_Nature(GCol) = 8 Then
                fetchListFY(ListMaster, txtLstMaster.Text, "Item", Asc(e.KeyChar), 0)
            ElseIf Grd_Nature(GCol) = 9 Then
                fetchListFY(ListMaster, txtLstMaster.Text, "Unit", Asc(e.KeyChar), 0)
            ElseIf Grd_Nature(GCol) = 10 Then
                fetchListFY(ListMaster, txtLstMaster.Text, "Account", Asc(e.KeyChar), 0)
            ElseIf Grd_Nature(Grid.CurrentCell.ColumnIndex) = 15 Then
                fetchListFY(ListMaster, txtLstMaster.Text, "BSundry", Asc(e.KeyChar), 0)
            ElseIf Grd_Nature(GCol) = 12 Then
                fetchListFY(ListMaster, txtLstMaster.Text, "BankCashAcc", Asc(e.KeyChar), 0)
            Else
                fetchListFY(ListMaster, txtLstMaster.Text, "RefGrp", Asc(e.KeyChar), 0)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returning to the grid closes the master editor and its list before the host receives
    ''' Grid_CellGotFocus.
    ''' </summary>
    Private Sub Grid_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.GotFocus
        txtLstMaster.Visible = False
        ListMaster.Visible = False
        RaiseEvent Grid_CellGotFocus(sender, e)
    End Sub

    ''' <summary>
    ''' Same navigation as txtLst_KeyDown, except only the first 52 characters of a RefList item,
    ''' trimmed, go into the box. For a 60-character item, characters 53 to 60 are dropped.
    ''' </summary>
    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyDown
        If e.KeyCode = Keys.Up And RefList.Visible Then
            If RefList.SelectedIndex > 0 Then
                RefList.SelectedIndex = RefList.SelectedIndex - 1
                txtRefList.Text = Trim(Mid(RefList.Text, 1, 52))
                txtRefList.SelectionStart = Len(txtRefList.Text)
            End If
        ElseIf e.KeyCode = Keys.Up And Not RefList.Visible Then
            SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Down And RefList.Visible Then

            If RefList.SelectedIndex < RefList.Items.Count - 1 Then
                RefList.SelectedIndex = RefList.SelectedIndex + 1

                txtRefList.Text = Trim(Mid(RefList.Text, 1, 52))

                txtRefList.SelectionStart = Len(txtRefList.Text)
            End If
        ElseIf e.KeyCode = Keys.Down And Not RefList.Visible Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

        If e.KeyCode = Keys.Enter Then
            If Grd_Nature(GCol) = 14 Then
                txtRefList.Text = Mid(RefList.Text, 1, 52)
                RefList.Visible = False
                txtRefList.Text = Trim(Mid(RefList.Text, 1, 52))
            End If
            ' Unlike txtLst, Enter here always advances: to GCol + 1 on the same row, or to column
            ' 0 of the next row from the last column. No RowColEnter2 is raised.
            Grid.Rows(GRow).Cells(GCol).Value = txtRefList.Text
            If Grid.Columns.Count > GCol + 1 Then
                Grid.CurrentCell = Grid.Rows(GRow).Cells(GCol + 1)
            ElseIf Grid.Rows.Count > GRow + 1 Then
                Grid.CurrentCell = Grid.Rows(GRow + 1).Cells(0)
            End If
            txtRefList.Text = ""
            txtRefList.Visible = False
            Grid.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Same prefix restriction as txtLst_KeyPress, but the text is not trimmed before FindString. A
    ''' trailing space therefore has to match the item text too.
    ''' </summary>
    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        If Asc(e.KeyChar) = 13 Then        ' Enter key pressed
            Exit Sub
        End If


        If txtRefList.SelectionStart = 0 Then
            txtRefList.Text = ""
        End If

        ' The above two lines of code are necessary 
        ' Otherwise if I press backspace, the new character will occupy the back spaced position.

        If e.KeyChar <> Chr(8) Then
            ' Find the character typed until now (Error due to words with same starting letters - Gift, Gifty)
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text + e.KeyChar)

            ' If the index is -1, then the typed character is pressed in error, so do not allow it to be entered
            If RefList.SelectedIndex = -1 Then
                e.KeyChar = ""
            End If
        Else
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
        End If
    End Sub

    Private Sub txtRefList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyUp
        ' Re-selects from the text after the key has been applied, so backspace is reflected in
        ' the selection.
        RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
    End Sub

    Private Sub Grid_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.MouseCaptureChanged

    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub txtLstMaster_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLstMaster.TextChanged

    End Sub

End Class
