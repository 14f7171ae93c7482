' Handles the start of a drag on the title label and the key presses of a drop-down description
' list that edits cells in a grid on this form. Pressing F3 in the list opens a modal master-entry
' form with a code chosen from the list's load type. Any value that form returns in
' GlobalConstant.Master_F3 becomes the list's only item. Pressing Enter writes the list's selected
' text into the grid's current cell and hides the list. Focus then moves to the next visible
' column, to the first column of the next row, or to the save button on the last row.
Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner and sets the drag flag; a press
    ''' at screen X 500 on a form whose Left is 420 gives mousex 80.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown

        drag = True  'Sets drag to true.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top

    End Sub

    Private Sub txtDescList_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescList.Text_KeyDown

        If e.KeyCode = Windows.Forms.Keys.F3 Then
            frmF3DefaultMaster.Master_F3New = True
            ' Cleared before the dialog opens so that a leftover value cannot be mistaken for one
            ' entered in this dialog.
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Serial Description Master - Add"
            ' Each of the twenty load types maps to one code, 152 plus the type's number minus
            ' one, so SerialDescription_5 gives 156. Any other load type leaves CreateF3MasterCode
            ' unchanged.
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_1 Then frmF3DefaultMaster.CreateF3MasterCode = 152
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_2 Then frmF3DefaultMaster.CreateF3MasterCode = 153
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_3 Then frmF3DefaultMaster.CreateF3MasterCode = 154
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_4 Then frmF3DefaultMaster.CreateF3MasterCode = 155
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_5 Then frmF3DefaultMaster.CreateF3MasterCode = 156
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_6 Then frmF3DefaultMaster.CreateF3MasterCode = 157
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_7 Then frmF3DefaultMaster.CreateF3MasterCode = 158
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_8 Then frmF3DefaultMaster.CreateF3MasterCode = 159
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_9 Then frmF3DefaultMaster.CreateF3MasterCode = 160
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_10 Then frmF3DefaultMaster.CreateF3MasterCode = 161
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_11 Then frmF3DefaultMaster.CreateF3MasterCode = 162
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_12 Then frmF3DefaultMaster.CreateF3MasterCode = 163
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_13 Then frmF3DefaultMaster.CreateF3MasterCode = 164
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_14 Then frmF3DefaultMaster.CreateF3MasterCode = 165
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_15 Then frmF3DefaultMaster.CreateF3MasterCode = 166
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_16 Then frmF3DefaultMaster.CreateF3MasterCode = 167
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_17 Then frmF3DefaultMaster.CreateF3MasterCode = 168
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_18 Then frmF3DefaultMaster.CreateF3MasterCode = 169
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_19 Then frmF3DefaultMaster.CreateF3MasterCode = 170
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_20 Then frmF3DefaultMaster.CreateF3MasterCode = 171

            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' An empty value after the dialog closes means nothing was returned, so the list stays
            ' as it was.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The returned value replaces every list item and goes into both the list and the text
            ' box. The global is then cleared so the value is used only once.
            txtDescList.ListBox1.Items.Clear()
            txtDescList.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtDescList.ListBox1.Text = GlobalConstant.Master_F3
            txtDescList.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If


        Dim I As Integer
        Dim StartCol As Integer

        ' Escape leaves both the list and the grid untouched.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Marking the key as handled and suppressed keeps Enter from also reaching the
            ' underlying control.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            ' StartCol begins as the current column and becomes the first visible cell to its
            ' right in the current row. From column 3, with column 4 hidden and column 5 visible,
            ' it becomes 5.
            StartCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    StartCol = I
                    Exit For
                End If
            Next

            ' The list's selected text becomes the committed value and passes through the text box
            ' into the grid's current cell.
            txtDescList.TextBox1.Text = txtDescList.ListBox1.Text

            KpGridW1.Grid.CurrentCell.Value = txtDescList.TextBox1.Text

            txtDescList.Visible = False
            KpGridW1.Focus()
            ' Pumping pending messages twice lets the hide and focus changes settle before
            ' CurrentCell is read again below.
            Application.DoEvents()
            Application.DoEvents()

            '''''''Enter tracking on last cell
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> StartCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or StartCol > 85 Then
                ' Move on to column StartCol, the visible column found by the search above, or the
                ' starting column when none was found.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(StartCol)
                KpGridW1.Focus()
            Else
                ' Reached when no visible column lies to the right, or when the current column is
                ' 85 and StartCol is not past 85; And binds before Or in the test above. The save
                ' button gets focus on the last row, and the next row's first cell gets focus
                ' otherwise.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub
End Class
