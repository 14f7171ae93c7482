' Drives keyboard-only entry of field definitions in three grids (KpGridW2, KpGridW3, KpGridW4),
' each row holding a name in column 0, a type in column 1 and type-dependent values in columns 2
' and 3. A key press on a grid cell (handled here only for KpGridW2) places an editor control over
' that cell and passes it the typed character. Enter in a pop-up list writes the choice into the
' current cell, fills or clears the dependent columns and moves the current cell along the row or
' to the next row. On the last row, each list handler hides its list and moves focus to the button
' paired with that grid: cmdNext2, Button1 or Button2.
Partial Public Class frmConfigMaster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter in the type list for KpGridW2 commits the chosen type. Every handled path first writes
    ''' ListBox1.Text into the current cell, which must be the type cell in column 1, and only then
    ''' sets the default for the dependent columns.
    ''' </summary>
    Private Sub ListTypeItem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListTypeItem.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Return Then

            ' Both CompInfo flags are raised before the grid cell value or position changes, so
            ' they are already set while the grid reacts to those changes.
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True

            KpGridW2.Grid.CurrentCell.Value = ListTypeItem.ListBox1.Text

            ' Only Return reaches this point, so this condition always holds here. In VB, And
            ' binds tighter than Or, so the middle term reads as C together with Alt.
            If e.KeyCode = System.Windows.Forms.Keys.F3 Or e.KeyCode = System.Windows.Forms.Keys.C And e.Alt Or e.KeyCode = System.Windows.Forms.Keys.Return Then

                ' A "Text" type uses column 3 and no column 2: an empty column 3 defaults to "No"
                ' and column 2 is cleared.
                If ListTypeItem.ListBox1.Text = "Text" Then
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3)
                    If KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value = "" Then
                        KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value = "No"
                        KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value = ""
                    End If
                    ' Last-row test: with 5 rows and the current row at index 4, 5 = 4 + 1, so
                    ' entry leaves the grid for cmdNext2 instead of going back into it.
                    If KpGridW2.Grid.Rows.Count = KpGridW2.Grid.CurrentRow.Index + 1 Then

                        ListTypeItem.Visible = False
                        cmdNext2.Focus()
                        Return
                    Else
                        ' Not the last row: focus returns to the grid and execution falls through
                        ' to the common hide-and-focus steps at the end.
                        KpGridW2.Focus()
                    End If

                ElseIf ListTypeItem.ListBox1.Text = "Numeric" Then
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2)
                    If KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value = "" Then
                        KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value = "0"
                        KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value = ""
                    End If

                ElseIf ListTypeItem.ListBox1.Text = "Date" Then
                    KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value = ""

                    If KpGridW2.Grid.Rows.Count <> KpGridW2.Grid.CurrentRow.Index + 1 Then
                        KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW2.Grid.Rows.Count = KpGridW2.Grid.CurrentRow.Index + 1 Then
                        ListTypeItem.Visible = False
                        cmdNext2.Focus()
                        Return
                    End If
                ElseIf ListTypeItem.ListBox1.Text = "Yes/No" Then
                    KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If KpGridW2.Grid.Rows.Count <> KpGridW2.Grid.CurrentRow.Index + 1 Then
                        KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW2.Grid.Rows.Count = KpGridW2.Grid.CurrentRow.Index + 1 Then
                        ListTypeItem.Visible = False
                        cmdNext2.Focus()
                        Return
                    Else
                        KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2)
                    End If

                End If
            End If

            ' Common exit for rows that stay in the grid: the list is hidden and the grid gets
            ' focus. DoEvents then processes pending window messages so the hide and focus take
            ' effect before the handler returns.
            ListTypeItem.Visible = False
            KpGridW2.Focus()
            System.Windows.Forms.Application.DoEvents()

        End If
    End Sub

    Private Sub ListTypeMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListTypeMC.Load

    End Sub

    ''' <summary>
    ''' Same type-list logic as the KpGridW2 handler, applied to KpGridW3 with ListTypeMC, and with
    ''' Button1 as the focus target after the last row.
    ''' </summary>
    Private Sub ListTypeMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListTypeMC.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Return Then

            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True

            KpGridW3.Grid.CurrentCell.Value = ListTypeMC.ListBox1.Text

            If e.KeyCode = System.Windows.Forms.Keys.F3 Or e.KeyCode = System.Windows.Forms.Keys.C And e.Alt Or e.KeyCode = System.Windows.Forms.Keys.Return Then

                ' "Text" defaults column 3 to "No" and clears column 2. "Numeric" defaults column
                ' 2 to "0" and clears column 3. "Date" and "Yes/No" clear both columns and advance
                ' to the next row.
                If ListTypeMC.ListBox1.Text = "Text" Then
                    KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3)
                    If KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value = "" Then
                        KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value = "No"
                        KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = ""
                    End If
                    ' The current row is the last one when Rows.Count equals its index plus one;
                    ' entry then leaves the grid for Button1.
                    If KpGridW3.Grid.Rows.Count = KpGridW3.Grid.CurrentRow.Index + 1 Then

                        ListTypeMC.Visible = False
                        Button1.Focus()
                        Return
                    Else
                        KpGridW3.Focus()
                    End If

                ElseIf ListTypeMC.ListBox1.Text = "Numeric" Then
                    KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2)
                    If KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "" Then
                        KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "0"
                        KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value = ""
                    End If

                ElseIf ListTypeMC.ListBox1.Text = "Date" Then
                    KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value = ""

                    ' Not the last row: the current cell moves to column 0 of the following row,
                    ' ready for the next field name.
                    If KpGridW3.Grid.Rows.Count <> KpGridW3.Grid.CurrentRow.Index + 1 Then
                        KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW3.Grid.Rows.Count = KpGridW3.Grid.CurrentRow.Index + 1 Then
                        ListTypeMC.Visible = False
                        Button1.Focus()
                        Return
                    End If
                ElseIf ListTypeMC.ListBox1.Text = "Yes/No" Then
                    KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If KpGridW3.Grid.Rows.Count <> KpGridW3.Grid.CurrentRow.Index + 1 Then
                        KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW3.Grid.Rows.Count = KpGridW3.Grid.CurrentRow.Index + 1 Then
                        ListTypeMC.Visible = False
                        Button1.Focus()
                        Return
                    Else
                        KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2)
                    End If

                End If
            End If

            ' The list is hidden and focus returns to KpGridW3 on every non-last-row path.
            ' DoEvents lets those changes be processed before the handler returns.
            ListTypeMC.Visible = False
            KpGridW3.Focus()
            System.Windows.Forms.Application.DoEvents()

        End If
    End Sub

    Private Sub ListTypeContact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListTypeContact.Load

    End Sub

    ''' <summary>
    ''' Same type-list logic again, for KpGridW4 with ListTypeContact, using Button2 as the exit
    ''' target after the last row.
    ''' </summary>
    Private Sub ListTypeContact_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListTypeContact.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Return Then

            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True

            KpGridW4.Grid.CurrentCell.Value = ListTypeContact.ListBox1.Text

            If e.KeyCode = System.Windows.Forms.Keys.F3 Or e.KeyCode = System.Windows.Forms.Keys.C And e.Alt Or e.KeyCode = System.Windows.Forms.Keys.Return Then

                ' The column defaults match the other two type lists: "No" in column 3 for Text,
                ' "0" in column 2 for Numeric, and both columns cleared for Date and Yes/No.
                If ListTypeContact.ListBox1.Text = "Text" Then
                    KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3)
                    If KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value = "" Then
                        KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value = "No"
                        KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value = ""
                    End If
                    ' Last row of KpGridW4: the list is hidden and focus moves to Button2,
                    ' skipping the common grid-focus steps below.
                    If KpGridW4.Grid.Rows.Count = KpGridW4.Grid.CurrentRow.Index + 1 Then

                        ListTypeContact.Visible = False
                        Button2.Focus()
                        Return
                    Else
                        KpGridW4.Focus()
                    End If

                ElseIf ListTypeContact.ListBox1.Text = "Numeric" Then
                    KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2)
                    If KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value = "" Then
                        KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value = "0"
                        KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value = ""
                    End If

                ElseIf ListTypeContact.ListBox1.Text = "Date" Then
                    KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value = ""

                    If KpGridW4.Grid.Rows.Count <> KpGridW4.Grid.CurrentRow.Index + 1 Then
                        KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW4.Grid.Rows.Count = KpGridW4.Grid.CurrentRow.Index + 1 Then
                        ListTypeContact.Visible = False
                        Button2.Focus()
                        Return
                    End If
                ElseIf ListTypeContact.ListBox1.Text = "Yes/No" Then
                    KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If KpGridW4.Grid.Rows.Count <> KpGridW4.Grid.CurrentRow.Index + 1 Then
                        KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW4.Grid.Rows.Count = KpGridW4.Grid.CurrentRow.Index + 1 Then
                        ListTypeContact.Visible = False
                        Button2.Focus()
                        Return
                    Else
                        KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2)
                    End If

                End If
            End If

            ' Common exit: the list is hidden, KpGridW4 is refocused, and pending messages are
            ' processed.
            ListTypeContact.Visible = False
            KpGridW4.Focus()
            System.Windows.Forms.Application.DoEvents()

        End If
    End Sub

    Private Sub ListYesNoItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListYesNoItem.Load

    End Sub

    ''' <summary>
    ''' Enter in the Yes/No list for KpGridW2 writes the choice into the current cell, which the
    ''' key-press handler opens only on column 3 of a "Text" row. It then advances to column 0 of
    ''' the next row, or leaves the grid on the last row.
    ''' </summary>
    Private Sub ListYesNoItem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNoItem.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Return Then

            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            KpGridW2.Grid.CurrentCell.Value = ListYesNoItem.ListBox1.Text

            ' Only Return reaches here, so the key test always holds and the row test decides.
            ' With RowCount 3 and the current index 1, 3 <> 2, so the cursor moves to row 2,
            ' column 0. At index 2 the Else branch runs instead.
            If (e.KeyCode = System.Windows.Forms.Keys.F3 Or e.KeyCode = System.Windows.Forms.Keys.C And e.Alt Or e.KeyCode = System.Windows.Forms.Keys.Return) And Not KpGridW2.Grid.RowCount = KpGridW2.Grid.CurrentRow.Index + 1 Then
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(0)
            Else
                ' Last row: the list is hidden and cmdNext2 takes focus. Return skips the grid
                ' refocus below.
                ListYesNoItem.Visible = False
                cmdNext2.Focus()
                Return
            End If

            ' After moving to the next row, the list is hidden, focus goes back to KpGridW2 and
            ' pending messages are processed.
            ListYesNoItem.Visible = False
            KpGridW2.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ListYesNoMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListYesNoMC.Load

    End Sub

    ''' <summary>
    ''' Yes/No list for KpGridW3: same flow as ListYesNoItem, with Button1 as the focus target after
    ''' the last row.
    ''' </summary>
    Private Sub ListYesNoMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNoMC.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Return Then

            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            KpGridW3.Grid.CurrentCell.Value = ListYesNoMC.ListBox1.Text

            ' Moves to the next row's column 0 unless the current row is the last one (RowCount
            ' equals index + 1).
            If (e.KeyCode = System.Windows.Forms.Keys.F3 Or e.KeyCode = System.Windows.Forms.Keys.C And e.Alt Or e.KeyCode = System.Windows.Forms.Keys.Return) And Not KpGridW3.Grid.RowCount = KpGridW3.Grid.CurrentRow.Index + 1 Then
                KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index + 1).Cells(0)
            Else
                ListYesNoMC.Visible = False
                Button1.Focus()
                Return
            End If

            ListYesNoMC.Visible = False
            KpGridW3.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ListYesNoContact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListYesNoContact.Load

    End Sub

    ''' <summary>
    ''' Yes/No list for KpGridW4: same flow, with Button2 receiving focus after the last row.
    ''' </summary>
    Private Sub ListYesNoContact_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNoContact.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Return Then

            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            KpGridW4.Grid.CurrentCell.Value = ListYesNoContact.ListBox1.Text

            ' The next-row move is taken only when the current row is not the last; otherwise the
            ' Else branch hands focus to Button2.
            If (e.KeyCode = System.Windows.Forms.Keys.F3 Or e.KeyCode = System.Windows.Forms.Keys.C And e.Alt Or e.KeyCode = System.Windows.Forms.Keys.Return) And Not KpGridW4.Grid.RowCount = KpGridW4.Grid.CurrentRow.Index + 1 Then
                KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index + 1).Cells(0)
            Else
                ListYesNoContact.Visible = False
                Button2.Focus()
                Return
            End If

            ListYesNoContact.Visible = False
            KpGridW4.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub KpGridW2_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW2.Load

    End Sub

    Private Sub KpGridW3_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW3.Load

    End Sub

    Private Sub KpGridW4_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW4.Load

    End Sub

    ''' <summary>
    ''' Opens an in-place editor over the current KpGridW2 cell when a printable key is typed there,
    ''' choosing the editor from the column index and, for columns 2 and 3, from the row's type in
    ''' column 1. Any runtime error jumps to ErrPart and the handler simply ends.
    ''' </summary>
    Private Sub KpGridW2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW2.RowColKeyPress
        On Error GoTo ErrPart

        ' Tab (9), Enter (13) and Escape (27) open no editor. Tab matches the first, empty branch;
        ' Enter and Escape leave through Exit Sub.
        If Asc(e.KeyChar) = 9 Then

        ElseIf Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
            Exit Sub
        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = 0 Then
            ' Column 0 holds the name: the text editor is set to proper case, cleared, and placed
            ' over the cell.
            txtNameItem.TextLoadType = TextLoadType.ProperCase
            txtNameItem.TextBox1.Text = ""
            txtNameItem.TextBox1.SelectionStart = 1

            ' GetCellDisplayRectangle is relative to the grid, so the grid control's own Left and
            ' Top are added to place the editor over the cell on the form. The editor's width
            ' matches the cell's width.
            txtNameItem.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            txtNameItem.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            txtNameItem.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            txtNameItem.Visible = True
            txtNameItem.Focus()
            ' The typed character is copied into the editor after it takes focus, so the first
            ' keystroke is not lost. SelectionStart = 1 puts the caret after that single
            ' character.
            txtNameItem.TextBox1.Text = e.KeyChar
            txtNameItem.TextBox1.SelectionStart = 1

        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = 1 Then
            ' Column 1 holds the type: the ListTypeItem list opens over the cell, seeded with the
            ' typed character. Its Enter handler then writes the type and sets the dependent
            ' columns.
            ListTypeItem.TextBox1.Text = ""
            ListTypeItem.TextBox1.SelectionStart = 1

            ListTypeItem.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            ListTypeItem.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            ListTypeItem.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            ListTypeItem.Visible = True
            ListTypeItem.Focus()
            ListTypeItem.TextBox1.Text = e.KeyChar
            ListTypeItem.TextBox1.SelectionStart = 1
        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = 2 And KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" Then
            txtNameItem.TextLoadType = TextLoadType.NumbericOnly
            txtNameItem.TextBox1.Text = ""
            txtNameItem.TextBox1.SelectionStart = 1

            txtNameItem.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            txtNameItem.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            txtNameItem.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            txtNameItem.Visible = True
            txtNameItem.Focus()
            ' Val keeps only a numeric start: typing "7" seeds "7", while a letter such as "a"
            ' seeds "0".
            txtNameItem.TextBox1.Text = Val(e.KeyChar)
            txtNameItem.TextBox1.SelectionStart = 1
        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = 3 And KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then
            ListYesNoItem.TextBox1.Text = ""
            ListYesNoItem.TextBox1.SelectionStart = 1

            ListYesNoItem.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            ListYesNoItem.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            ListYesNoItem.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            ListYesNoItem.Visible = True
            ListYesNoItem.Focus()
            ListYesNoItem.TextBox1.Text = e.KeyChar
            ListYesNoItem.TextBox1.SelectionStart = 1

        End If
        ' Normal exit. Without it, execution would run on into the ErrPart label. ErrPart holds no
        ' statements, so an error ends the handler without any message.
        Exit Sub
ErrPart:
    End Sub

End Class
