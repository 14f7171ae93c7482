' Handles tab navigation and in-cell editing for a multi-tab configuration form. A keystroke in
' KpGridW1 places a floating editor (txtName, ListType or ListYesNo) over the current cell, chosen
' by the column and by the row's type in column 1, and seeds it with the typed key. Pressing Enter
' in that editor writes its value to the cell, moves the current cell to the next place to edit,
' hides the editor and gives focus back to the grid. txtNameItem, txtNameMC and txtNameContact
' commit into KpGridW2, KpGridW3 and KpGridW4 by the same rules. On a grid's last row, focus moves
' to that tab's Next or save button instead, and the editor's LostFocus handler hides it.
Imports System.Data.SqlClient


Imports BarcodeLib.Barcode
Imports System.Data.OleDb
Imports System.IO.Ports
Partial Public Class frmConfigMaster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' cmdNext is also where focus goes when Enter is pressed on the last row of KpGridW1.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        TabControl1.SelectTab(1)
    End Sub

    ''' <summary>
    ''' Sizes the item grid from the number typed in txtItem. Val returns 0 for blank or non-numeric
    ''' text, so that case gives an empty grid. DoEvents lets the grid repaint before the handler
    ''' returns.
    ''' </summary>
    Private Sub KpGridW2_Load(sender As Object, e As EventArgs)

        KpGridW2.Grid.RowCount = Val(txtItem.TextBox1.Text)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same as KpGridW2_Load, but the machine grid takes its row count from txtMC.
    ''' </summary>
    Private Sub KpGridW3_Load(sender As Object, e As EventArgs)

        KpGridW3.Grid.RowCount = Val(txtMC.TextBox1.Text)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same pattern again: the contact grid takes its row count from txtContact.
    ''' </summary>
    Private Sub KpGridW4_Load(sender As Object, e As EventArgs)

        KpGridW4.Grid.RowCount = Val(txtContact.TextBox1.Text)
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' cmdNext2 is also the focus target after the last row of KpGridW2 is committed.
    ''' </summary>
    Private Sub cmdNext2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext2.Click
        TabControl1.SelectTab(2)
    End Sub

    ''' <summary>
    ''' If the form has four tabs, Button1 only moves on to the fourth tab (index 3). With fewer
    ''' tabs it is the last step and saves instead. Focus also lands here after the last row of
    ''' KpGridW3 is committed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TabControl1.TabCount = 4 Then
            TabControl1.SelectTab(3)
            Exit Sub
        End If
        cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Button2 always saves, and it receives focus after the last row of KpGridW4 is committed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        cmdSave_Click(sender, e)
    End Sub

    Private Sub txtMC_Load(sender As Object, e As EventArgs) Handles txtMC.Load

    End Sub

    Private Sub txtContact_Load(sender As Object, e As EventArgs) Handles txtContact.Load

    End Sub

    ''' <summary>
    ''' Caps the contact count at 20, so typing 35 is replaced by 20. Zero, blank or non-numeric
    ''' text gives Val = 0 and disables the contact grid.
    ''' </summary>
    Private Sub txtContact_Text_Change(sender As Object, e As EventArgs) Handles txtContact.Text_Change
        If Val(txtContact.TextBox1.Text) > 20 Then
            txtContact.TextBox1.Text = 20
        End If
        If Val(txtContact.TextBox1.Text) = 0 Then
            KpGridW4.Enabled = False
        Else
            KpGridW4.Enabled = True

        End If
    End Sub

    Private Sub txtAccount_Load(sender As Object, e As EventArgs) Handles txtAccount.Load

    End Sub

    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click

    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Decides which floating editor opens for the current KpGridW1 cell. Tab (9), Backspace (8),
    ''' Enter (13) and Escape (27) return early, so they keep their normal grid behaviour. Any
    ''' runtime error jumps to Err_ and the keystroke is dropped without a message. A cell that
    ''' matches none of the branches below opens no editor.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        On Error GoTo Err_
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub


        ' Column 0 is the field name. The editor is cleared, given proper-case input, then moved
        ' onto the cell. The cell rectangle is relative to the grid, so the grid's Left and Top
        ' are added to get form coordinates.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtName.TextLoadType = TextLoadType.ProperCase
            txtName.TextBox1.Text = ""
            txtName.TextBox1.SelectionStart = 1

            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtName.Visible = True
            txtName.Focus()
            ' The key that opened the editor becomes its first character, so that keystroke is not
            ' lost. The caret is placed after it.
            txtName.TextBox1.Text = e.KeyChar
            txtName.TextBox1.SelectionStart = 1
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            ListType.TextBox1.Text = ""
            ListType.TextBox1.SelectionStart = 1

            ListType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListType.Visible = True
            ListType.Focus()
            ListType.TextBox1.Text = e.KeyChar
            ListType.TextBox1.SelectionStart = 1
            Exit Sub




        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" Then
            ' The same txtName control is reused here, switched to numeric-only input. The next
            ' commit in column 0 sets it back to proper case.
            txtName.TextLoadType = TextLoadType.NumbericOnly
            txtName.TextBox1.Text = ""
            txtName.TextBox1.SelectionStart = 1

            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtName.Visible = True
            txtName.Focus()
            ' Val turns a non-digit key into 0, so typing "a" seeds the editor with "0".
            txtName.TextBox1.Text = (Val(e.KeyChar))
            txtName.TextBox1.SelectionStart = 1
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1

            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListYesNo.Visible = True
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = e.KeyChar
            ListYesNo.TextBox1.SelectionStart = 1
            Exit Sub

        End If

Err_:
    End Sub

    Private Sub txtName_Load(sender As Object, e As EventArgs) Handles txtName.Load

    End Sub

    ''' <summary>
    ''' Enter commits txtName into the current KpGridW1 cell. Blank text exits before any change,
    ''' and the editor stays open.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True ' allow kpcombo to acccept New value
            If txtName.TextBox1.Text = "" Then

                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            Dim FieldIndex As Integer
            FieldIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim Idx As Integer
            ' Finds the first visible column to the right of the current one. If there is none,
            ' FieldIndex stays equal to the current column.
            For Idx = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Idx).Visible = True Then
                    FieldIndex = Idx
                    Exit For
                End If
            Next
            ' Inside the Enter branch this test always passes, because Enter is one of its
            ' alternatives.
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Or e.KeyCode = Keys.Enter Then
                ' On a Numeric row, column 3 is not used, so after column 2 the cursor skips to
                ' column 0 of the next row. On the last row, focus moves to cmdNext. The editor is
                ' left visible there, and its LostFocus handler hides it.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And FieldIndex = 3 Then
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdNext.Focus()
                        Exit Sub
                    End If


                    txtName.Visible = False


                    KpGridW1.Focus()
                    System.Windows.Forms.Application.DoEvents()

                    Exit Sub
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> FieldIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 76 Or FieldIndex > 76 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(FieldIndex)
                Else
                    ' Reached when no later column is visible, which leaves FieldIndex equal to
                    ' the current column. The cursor then wraps to column 0 of the next row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If

            End If
            txtName.Visible = False

            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ListType_Load(sender As Object, e As EventArgs) Handles ListType.Load

    End Sub

    ''' <summary>
    ''' Enter commits the selected type into column 1 and sets both CompInfo flags first.
    ''' SuppressKeyPress stops the Enter key from being passed on to the control.
    ''' </summary>
    Private Sub ListType_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True ' allow kpcombo to acccept New value
            e.SuppressKeyPress = True

            KpGridW1.Grid.CurrentCell.Value = ListType.ListBox1.Text
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Or e.KeyCode = Keys.Enter Then

                ' A "Text" row moves to column 3. If that cell is empty, it defaults to "No" and
                ' the numeric column 2 is cleared. On the last row, the list is hidden and focus
                ' goes to cmdNext.
                If ListType.ListBox1.Text = "Text" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "" Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "No"
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    End If

                    If KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then


                        ListType.Visible = False


                        cmdNext.Focus()
                        Exit Sub
                    Else
                        KpGridW1.Focus()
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
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        ListType.Visible = False
                        cmdNext.Focus()
                        Exit Sub
                    End If
                ElseIf ListType.ListBox1.Text = "Yes/No" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        ListType.Visible = False

                        cmdNext.Focus()
                        Exit Sub
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    End If
                End If

            End If
            ' Every path that does not exit early ends here: the list is hidden and the grid gets
            ' focus back, so the next keystroke reaches KpGridW1_RowColKeyPress again.
            ListType.Visible = False


            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ListYesNo_Load(sender As Object, e As EventArgs) Handles ListYesNo.Load

    End Sub

    ''' <summary>
    ''' Any runtime error goes to Err_, which shows Err.Description in a message box.
    ''' </summary>
    Private Sub ListYesNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListYesNo.Text_KeyDown
        On Error GoTo Err_
        Dim A As Integer

        A = 125
        If e.KeyCode = Keys.Enter Then
            A = 130
            CompInfo.EnterKey_GridList = True
            A = 131
            CompInfo.EnterKey_NotValid = True ' allow kpcombo to acccept New value
            A = 132
            A = 171
            ' Writes the Yes/No choice into the cell that opened the list. On Text rows that is
            ' column 3.
            KpGridW1.Grid.CurrentCell.Value = ListYesNo.ListBox1.Text
            A = 172
            A = 1838

            A = 1839
            ' Moves to column 0 of the next row. On the last row, focus moves to cmdNext and the
            ' list is left to its LostFocus handler to hide.
            If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Or e.KeyCode = Keys.Enter) And KpGridW1.Grid.RowCount <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            Else
                cmdNext.Focus()
                A = 1846
                Exit Sub
            End If


            A = 1847
            ListYesNo.Visible = False
            A = 1848
            KpGridW1.Focus()
            A = 1849
            System.Windows.Forms.Application.DoEvents()
            A = 1850
        End If
        Exit Sub
Err_:
        MsgBox(Err.Description, , Err.Erl)
    End Sub


    ''' <summary>
    ''' Each editor hides itself when it loses focus. This closes editors left visible when a commit
    ''' moves focus to a button, and also when the user clicks away without pressing Enter.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(sender As Object, e As EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub

    Private Sub ListYesNo_Text_LostFocus(sender As Object, e As EventArgs) Handles ListYesNo.Text_LostFocus
        ListYesNo.Visible = False
    End Sub

    Private Sub ListType_Text_LostFocus(sender As Object, e As EventArgs) Handles ListType.Text_LostFocus
        ListType.Visible = False
    End Sub

    Private Sub txtNameItem_Load(sender As Object, e As EventArgs) Handles txtNameItem.Load

    End Sub

    ''' <summary>
    ''' Enter commits txtNameItem into KpGridW2. It uses the same blank check, next-visible-column
    ''' search and Numeric/column 3 skip as txtName_Text_KeyDown. On the last row of a Numeric row,
    ''' focus goes to cmdNext2.
    ''' </summary>
    Private Sub txtNameItem_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNameItem.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True ' allow kpcombo to acccept New value
            If txtNameItem.TextBox1.Text = "" Then

                Exit Sub
            End If
            KpGridW2.Grid.CurrentCell.Value = txtNameItem.TextBox1.Text
            Dim FieldIndex As Integer
            FieldIndex = KpGridW2.Grid.CurrentCell.ColumnIndex
            Dim Idx As Integer
            ' FieldIndex falls back to the current column when no visible column lies to its
            ' right, which sends the cursor to the next row below.
            For Idx = KpGridW2.Grid.CurrentCell.ColumnIndex + 1 To KpGridW2.Grid.ColumnCount - 1

                If KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(Idx).Visible = True Then
                    FieldIndex = Idx
                    Exit For
                End If
            Next
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Or e.KeyCode = Keys.Enter Then
                If KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And FieldIndex = 3 Then
                    If KpGridW2.Grid.Rows.Count <> KpGridW2.Grid.CurrentRow.Index + 1 Then
                        KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW2.Grid.Rows.Count = KpGridW2.Grid.CurrentRow.Index + 1 Then
                        cmdNext2.Focus()
                        Exit Sub
                    End If


                    txtNameItem.Visible = False


                    KpGridW2.Focus()
                    System.Windows.Forms.Application.DoEvents()

                    Exit Sub
                ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex <> FieldIndex And KpGridW2.Grid.CurrentCell.ColumnIndex <> 76 Or FieldIndex > 76 Then
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(FieldIndex)
                Else
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(0)
                End If

            End If
            txtNameItem.Visible = False

            KpGridW2.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub txtNameMC_Load(sender As Object, e As EventArgs) Handles txtNameMC.Load

    End Sub

    ''' <summary>
    ''' Enter commits txtNameMC into KpGridW3 using the rules of txtName_Text_KeyDown. The last-row
    ''' target for a Numeric row is Button1, which either opens the fourth tab or saves.
    ''' </summary>
    Private Sub txtNameMC_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNameMC.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True ' allow kpcombo to acccept New value
            If txtNameMC.TextBox1.Text = "" Then

                Exit Sub
            End If
            KpGridW3.Grid.CurrentCell.Value = txtNameMC.TextBox1.Text
            Dim FieldIndex As Integer
            FieldIndex = KpGridW3.Grid.CurrentCell.ColumnIndex
            Dim Idx As Integer
            For Idx = KpGridW3.Grid.CurrentCell.ColumnIndex + 1 To KpGridW3.Grid.ColumnCount - 1

                If KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(Idx).Visible = True Then
                    FieldIndex = Idx
                    Exit For
                End If
            Next
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Or e.KeyCode = Keys.Enter Then
                ' The cell is already written before this point. This branch only decides where
                ' the cursor goes next.
                If KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And FieldIndex = 3 Then
                    If KpGridW3.Grid.Rows.Count <> KpGridW3.Grid.CurrentRow.Index + 1 Then
                        KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW3.Grid.Rows.Count = KpGridW3.Grid.CurrentRow.Index + 1 Then
                        Button1.Focus()
                        Exit Sub
                    End If


                    txtNameMC.Visible = False


                    KpGridW3.Focus()
                    System.Windows.Forms.Application.DoEvents()

                    Exit Sub
                ElseIf KpGridW3.Grid.CurrentCell.ColumnIndex <> FieldIndex And KpGridW3.Grid.CurrentCell.ColumnIndex <> 76 Or FieldIndex > 76 Then
                    KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(FieldIndex)
                Else
                    KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index + 1).Cells(0)
                End If

            End If
            txtNameMC.Visible = False

            KpGridW3.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub txtNameContact_Load(sender As Object, e As EventArgs) Handles txtNameContact.Load

    End Sub

    ''' <summary>
    ''' Enter commits txtNameContact into KpGridW4 using the same rules. The last-row target for a
    ''' Numeric row is Button2, which saves.
    ''' </summary>
    Private Sub txtNameContact_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNameContact.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True ' allow kpcombo to acccept New value
            If txtNameContact.TextBox1.Text = "" Then

                Exit Sub
            End If
            KpGridW4.Grid.CurrentCell.Value = txtNameContact.TextBox1.Text
            Dim FieldIndex As Integer
            FieldIndex = KpGridW4.Grid.CurrentCell.ColumnIndex
            Dim Idx As Integer
            For Idx = KpGridW4.Grid.CurrentCell.ColumnIndex + 1 To KpGridW4.Grid.ColumnCount - 1

                If KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(Idx).Visible = True Then
                    FieldIndex = Idx
                    Exit For
                End If
            Next
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Or e.KeyCode = Keys.Enter Then
                ' On a Numeric contact row whose next visible column is 3, column 3 is skipped and
                ' the cursor moves to the next row, or focus goes to Button2 on the last row.
                If KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And FieldIndex = 3 Then
                    If KpGridW4.Grid.Rows.Count <> KpGridW4.Grid.CurrentRow.Index + 1 Then
                        KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW4.Grid.Rows.Count = KpGridW4.Grid.CurrentRow.Index + 1 Then
                        Button2.Focus()
                        Exit Sub
                    End If


                    txtNameContact.Visible = False


                    KpGridW4.Focus()
                    System.Windows.Forms.Application.DoEvents()

                    Exit Sub
                ElseIf KpGridW4.Grid.CurrentCell.ColumnIndex <> FieldIndex And KpGridW4.Grid.CurrentCell.ColumnIndex <> 76 Or FieldIndex > 76 Then
                    KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(FieldIndex)
                Else
                    KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index + 1).Cells(0)
                End If

            End If
            ' Hides the editor and returns focus to KpGridW4. DoEvents lets the move to the new
            ' current cell repaint before the handler ends.
            txtNameContact.Visible = False

            KpGridW4.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ListTypeItem_Load(sender As Object, e As EventArgs) Handles ListTypeItem.Load

    End Sub
End Class
