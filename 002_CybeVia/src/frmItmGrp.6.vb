' Handles keyboard editing for the item group form. A keypress on the grid places a floating text
' box or list over the current cell, seeded with the typed character. Enter in that editor writes
' the value back and moves to the next cell or row. Column 1 holds the row's type, which decides
' whether column 2 (Numeric) or column 3 (Text, edited with the Yes/No list) is edited next, and
' the type handler clears or defaults the other cells; each editor hides itself when it loses
' focus. The account and reference group fields open a master form modally on F3/Alt+C to add or
' Alt+M/Ctrl+M to modify, then read the result back from the shared Master_F3 or Master_AltM
' values and clear them.
Imports GALRAZO

Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires for a key typed on a grid cell, so typing over a cell feels like typing into it. Which
    ''' editor opens depends on the column and, for columns 2 and 3, on the row's type in column 1;
    ''' other cells get no editor.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any runtime error, such as there being no current cell, jumps to the end label and the
        ' keypress is silently dropped.
        On Error GoTo ErrGrid
        Dim rect As Rectangle

        If Asc(e.KeyChar) = Keys.Tab Then
            Exit Sub
        End If

        ' Enter and Escape keep the grid's own handling and open no editor.
        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Or Asc(e.KeyChar) = Keys.Escape Then
            GoTo SkipAllControls
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            ' The same text box switches to numbers only for column 2, so proper case must be set
            ' again each time column 0 is edited.
            txtNameGrid.TextLoadType = TextLoadType.ProperCase
            txtNameGrid.TextBox1.Text = ""
            txtNameGrid.TextBox1.SelectionStart = 1
            'Change the Location of the TextBox to Current Cell 
            rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            ' The cell rectangle is relative to the grid, so KpGridW1's Left and Top are added to
            ' place the editor over the cell on the form.
            txtNameGrid.Left = rect.Left + KpGridW1.Left
            txtNameGrid.Top = rect.Top + KpGridW1.Top
            txtNameGrid.Width = rect.Width
            txtNameGrid.Visible = True                                  'Make Text Box as Visible
            txtNameGrid.Focus()
            ' Text is set after Focus so the typed key becomes the editor's content;
            ' SelectionStart 1 puts the caret after that character, ready for the next key.
            txtNameGrid.TextBox1.Text = e.KeyChar                     'Set the Current Key to TextBox
            txtNameGrid.TextBox1.SelectionStart = 1                  'Move the Cursor to First
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            ListType.TextBox1.Text = ""
            ListType.TextBox1.SelectionStart = 1
            rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            ListType.Left = rect.Left + KpGridW1.Left
            ListType.Top = rect.Top + KpGridW1.Top
            ListType.Width = rect.Width
            ListType.Visible = True                                  'Make Text Box as Visible
            ListType.Focus()
            ListType.TextBox1.Text = e.KeyChar                     'Set the Current Key to TextBox
            ListType.TextBox1.SelectionStart = 1                  'Move the Cursor to First
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = 2) And (KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric") Then
            txtNameGrid.TextLoadType = TextLoadType.NumbericOnly
            txtNameGrid.TextBox1.Text = ""
            txtNameGrid.TextBox1.SelectionStart = 1
            rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtNameGrid.Left = rect.Left + KpGridW1.Left
            txtNameGrid.Top = rect.Top + KpGridW1.Top
            txtNameGrid.Width = rect.Width
            txtNameGrid.Visible = True                                  'Make Text Box as Visible
            txtNameGrid.Focus()
            ' Val turns the key into a number, so the digit 7 gives "7" while a letter gives "0".
            Me.txtNameGrid.TextBox1.Text = Val(e.KeyChar)                     'Set the Current Key to TextBox
            txtNameGrid.TextBox1.SelectionStart = 1                  'Move the Cursor to First
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = 3) And (KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Text") Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
            rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            ListYesNo.Left = rect.Left + KpGridW1.Left
            ListYesNo.Top = rect.Top + KpGridW1.Top
            ListYesNo.Width = rect.Width
            ListYesNo.Visible = True                                  'Make Text Box as Visible
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = e.KeyChar                     'Set the Current Key to TextBox
            ListYesNo.TextBox1.SelectionStart = 1
        End If
' The normal flow and the error path both end here with no further action.
GoTo SkipAllControls:
ErrGrid:
SkipAllControls:
    End Sub

    ''' <summary>
    ''' On Enter, commits the shared text box's value into the current cell and moves on; other keys
    ''' are left to the text box.
    ''' </summary>
    Private Sub txtNameGrid_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameGrid.Text_KeyDown
        Dim i As Integer
        If e.KeyCode = Keys.Enter Then
            ' The shared flag is set before the empty check, so it is raised even when the entry
            ' is rejected.
            EnterKey_NotValid = True
            ' An empty entry is not written; the editor stays open and the cell keeps its old
            ' value.
            If txtNameGrid.TextBox1.Text = "" Then
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell.Value = txtNameGrid.TextBox1.Text
            Dim CCol, xStart As Integer
            CCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            xStart = CCol
            ' Finds the first visible column to the right of the current one; if none is visible,
            ' CCol stays equal to the current column. Example: editing column 0 with column 1
            ' visible gives CCol = 1.
            For i = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    CCol = i
                    Exit For
                End If
            Next i
            ' Reached only on Enter, so this branch always runs.
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or e.KeyCode = Keys.Enter Then
                ' In a Numeric row, a next visible column of 3 means column 2 was just entered.
                ' Column 3 belongs to Text rows, so the move skips it and goes to the next row's
                ' first cell, or to Save on the last row.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And CCol = 3 Then
                    If Not KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        ' Leaving by Save skips the hide below; the editor's LostFocus handler
                        ' hides it instead.
                        cmdSave.Focus()
                        Exit Sub
                    End If
                    txtNameGrid.Visible = False                  'Don't allowing Not Valid Values, if Not Valid don't move 
                    KpGridW1.Focus()       'Focus to Grid
                    Application.DoEvents()                          'Doing all Remaining events
                    Exit Sub
                End If
                ' Moves right to CCol when a later visible column was found, unless the current
                ' column is 76; otherwise it goes to column 0 of the next row. A CCol above 76
                ' always moves right.
                If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = CCol And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 76) Or CCol > 76 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CCol)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If

            ' Hiding the editor and returning focus to the grid ends the edit; DoEvents lets the
            ' grid process the cell change before the handler returns.
            txtNameGrid.Visible = False                  'Don't allowing Not Valid Values, if Not Valid don't move 
            KpGridW1.Focus()       'Focus to Grid
            Application.DoEvents()                          'Doing all Remaining events
        End If
    End Sub

    ''' <summary>
    ''' Hides without writing the text, so clicking away discards an unfinished entry.
    ''' </summary>
    Private Sub txtNameGrid_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNameGrid.Text_LostFocus
        txtNameGrid.Visible = False
    End Sub

    ''' <summary>
    ''' On Enter, writes the chosen type into column 1, then moves to the cell that type makes
    ''' editable and fills a default when that cell is empty.
    ''' </summary>
    Private Sub ListType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Both shared flags are set before the value is written, for code elsewhere that reads
            ' them.
            EnterKey_GridList = True
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell.Value = ListType.ListBox1.Text
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or e.KeyCode = Keys.Enter Then
                ' Text: focus goes to column 3; if it is empty it becomes "No" and column 2 is
                ' cleared, so a new Text row starts as No with no number.
                If ListType.ListBox1.Text = "Text" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "" Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "No"
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    End If
                ElseIf ListType.ListBox1.Text = "Numeric" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "" Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "0"
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    End If
                ElseIf ListType.ListBox1.Text = "Date" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If Not KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    End If
                ElseIf ListType.ListBox1.Text = "Yes/No" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If Not KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    End If
                End If
            End If
            ' Reached for Text and Numeric, and for Date or Yes/No when a next row exists; the
            ' list hides and the grid keeps the new current cell.
            ListType.Visible = False                  'Don't allowing Not Valid Values, if Not Valid don't move 
            KpGridW1.Focus()       'Focus to Grid
            Application.DoEvents()                          'Doing all Remaining events
        End If
    End Sub

    ''' <summary>
    ''' Also runs when Save takes focus from the last row, so the list never stays shown over the
    ''' grid.
    ''' </summary>
    Private Sub ListType_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListType.Text_LostFocus
        ListType.Visible = False
    End Sub

    ''' <summary>
    ''' On Enter, writes the chosen Yes/No value into the current cell and moves to column 0 of the
    ''' next row, or to Save on the last row.
    ''' </summary>
    Private Sub ListYesNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell.Value = ListYesNo.ListBox1.Text
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()                         'Set Focus
                ' Marks the key as handled so the grid does not act on the same Enter after focus
                ' moves to it.
                e.Handled = True                         'Key Event is as Handled
            End If
            ListYesNo.Visible = False                  'Don't allowing Not Valid Values, if Not Valid don't move 
            KpGridW1.Focus()       'Focus to Grid
            Application.DoEvents()                          'Doing all Remaining events
        End If
    End Sub

    Private Sub ListYesNo_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListYesNo.Text_LostFocus
        ListYesNo.Visible = False
    End Sub

    ''' <summary>
    ''' No work is done when the type list loads.
    ''' </summary>
    Private Sub ListType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListType.Load

    End Sub

    Private Sub txtBillRefGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBillRefGrp.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the reference group master to add an entry; Alt+M or Ctrl+M opens it on
    ''' the entry named in the field. The result comes back through the shared Master_F3 or
    ''' Master_AltM.
    ''' </summary>
    Private Sub txtBillRefGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBillRefGrp.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmF3DefaultMaster.Master_F3New = True
            ' Cleared before the dialog so that an empty value afterwards means nothing was added.
            Master_F3 = ""
            frmF3DefaultMaster.KpBackScreen1.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 115
            ' ShowDialog blocks until the master form closes, so Master_F3 is read only after the
            ' user finishes; the form is then disposed.
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' An empty Master_F3 leaves the field unchanged.
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced by the single new name, which is selected, so the field shows
            ' exactly the added entry.
            txtBillRefGrp.ListBox1.Items.Clear()
            txtBillRefGrp.ListBox1.Items.Add(Master_F3)
            txtBillRefGrp.ListBox1.SelectedIndex = 0
            txtBillRefGrp.TextBox1.Text = Master_F3
            ' Both shared values are cleared so a later dialog does not pick up this result.
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmF3DefaultMaster.KpBackScreen1.lblTitle.Text = "Reference Group Master - Modify"
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' The field's text is turned into a code using the same value 115 passed when adding,
            ' and the dialog opens on that record.
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtBillRefGrp.TextBox1.Text, 115, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' An empty Master_AltM leaves the field as it was.
            If Master_AltM = "" Then Exit Sub
            txtBillRefGrp.ListBox1.Items.Clear()
            txtBillRefGrp.ListBox1.Items.Add(Master_AltM)
            txtBillRefGrp.ListBox1.SelectedIndex = 0
            txtBillRefGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so nothing here wires it to an event.
    ''' </summary>
    Private Sub txtMaintainCr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' No work is done when the stock account field loads.
    ''' </summary>
    Private Sub txtStkAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStkAccount.Load

    End Sub
    Private Sub txtStkAccount_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStkAccount.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without add rights on accounts the key does nothing.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            End If
            txtStkAccount.ListBox1.Items.Clear()
            txtStkAccount.ListBox1.Items.Add(Master_F3)
            txtStkAccount.ListBox1.SelectedIndex = 0
            txtStkAccount.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            ' Modify rights are checked the same way; the name lookup passes 2 here instead of
            ' 115.
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtStkAccount.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtStkAccount.ListBox1.Items.Clear()
            txtStkAccount.ListBox1.Items.Add(Master_AltM)
            txtStkAccount.ListBox1.SelectedIndex = 0
            txtStkAccount.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' No work is done when the sale account field loads.
    ''' </summary>
    Private Sub txtSaleAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSaleAccount.Load

    End Sub
    ''' <summary>
    ''' Same add and modify flow as the stock account field, writing into the sale account field
    ''' instead.
    ''' </summary>
    Private Sub txtSaleAccount_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleAccount.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            End If
            txtSaleAccount.ListBox1.Items.Clear()
            txtSaleAccount.ListBox1.Items.Add(Master_F3)
            txtSaleAccount.ListBox1.SelectedIndex = 0
            txtSaleAccount.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSaleAccount.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSaleAccount.ListBox1.Items.Clear()
            txtSaleAccount.ListBox1.Items.Add(Master_AltM)
            txtSaleAccount.ListBox1.SelectedIndex = 0
            txtSaleAccount.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' No work is done when the purchase account field loads.
    ''' </summary>
    Private Sub txtPurAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurAccount.Load

    End Sub
End Class
