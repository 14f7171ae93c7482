' Lets the user set how many description lines to use (0 to 20), a character limit for them
' (default 50, capped at 80) and a name for each line, all held in the shared GlobalConstant
' fields. Load copies the stored count, limit and names into the controls. Changing the count
' resizes and refills the one-column grid. Typing a character in column 0 opens the txtDescription
' overlay over that cell, and Enter copies its text back into the cell. Save rejects blank names
' before writing the grid back to GlobalConstant and closing.
Imports VB = Microsoft.VisualBasic
Public Class frmConfigVchDesc
    Public ModSeriesCode As Long
    Public DescAddFld As Integer

    Private Sub txtNoOptFld_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoOptFld.Text_Change
        ' A count of zero, or text that Val cannot read as a number, hides the grid and the
        ' character-limit controls.
        If Val(txtNoOptFld.TextBox1.Text) = 0 Then
            KpGridV1.Visible = False
            Label5.Visible = False
            txtChar.Visible = False
            Label6.Visible = False
        Else
            KpGridV1.Visible = True
            Label5.Visible = True
            txtChar.Visible = True
            Label6.Visible = True
        End If

        ' The count is clamped to 20. For example, typing 35 leaves 20 in the box and gives a grid
        ' of 20 rows.
        If Val(txtNoOptFld.TextBox1.Text) > 20 Then
            txtNoOptFld.TextBox1.Text = 20
        End If
        Application.DoEvents()
        KpGridV1.Grid.RowCount = Val(txtNoOptFld.TextBox1.Text)
        Application.DoEvents()
        ' Row headers are numbered from 1, so the row at index 0 shows "1".
        For Each r As DataGridViewRow In KpGridV1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
        If KpGridV1.Grid.RowCount > 0 Then
            KpGridV1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridV1.Grd_TextChr(0) = 25
            KpGridV1.Grid.Columns(0).Width = 295
            KpGridV1.Grid.Columns(0).Name = "Define Line Names"
        End If
        For i As Integer = 0 To KpGridV1.Grid.RowCount - 1
            KpGridV1.Grid.Rows(i).Cells(0).Value = GlobalConstant.udtMasterItemDes(i)
            If KpGridV1.Grid.Rows(i).Cells(0).Value = "" Then
                KpGridV1.Grid.Rows(i).Cells(0).Value = "Line " & i + 1
            End If
        Next

    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        ' The count and character limit are stored before the blank-name check, so they stay
        ' updated even when that check stops the save.
        GlobalConstant.udtMasterItemDesFeild = Val(txtNoOptFld.TextBox1.Text)
        GlobalConstant.udtMasterItemDesFldChr = Val(txtChar.TextBox1.Text)
        For i = 0 To KpGridV1.Grid.RowCount - 1
            ' Len of an empty or unset cell is 0, so both cases show the message and stop the
            ' save.
            If Len(KpGridV1.Grid.Rows(i).Cells(0).Value) = 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridV1.Focus()
                Exit Sub
            End If
        Next

        ' Names are copied back only after every row has passed the check above.
        For j As Integer = 0 To KpGridV1.Grid.RowCount - 1
            GlobalConstant.udtMasterItemDes(j) = KpGridV1.Grid.Rows(j).Cells(0).Value
        Next
        Me.Close()
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        txtDescription.Width = Val(TextBox1.Text)
    End Sub

    Private Sub KpGridV1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.KeyPress

    End Sub

    Private Sub KpGridV1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Load

    End Sub

    ''' <summary>
    ''' Sets CompInfo.GridValueValid to False when the second column of the current row holds
    ''' "Text", and to True otherwise.
    ''' </summary>
    Private Sub KpGridV1_RowColValid(ByVal sender As Object) Handles KpGridV1.RowColValid
        CompInfo.GridValueValid = True
        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then
            CompInfo.GridValueValid = False
        End If
    End Sub

    Private Sub KpGridV1_RowColEnter2(ByVal sender As Object) Handles KpGridV1.RowColEnter2
        Dim startcolsel1 As Integer
        If KpGridV1.Grid.CurrentCell.ColumnIndex + 1 <> KpGridV1.Grid.ColumnCount Then
            For i As Integer = KpGridV1.Grid.CurrentCell.ColumnIndex + 1 To KpGridV1.Grid.ColumnCount
                If i = KpGridV1.Grid.ColumnCount Then
                    startcolsel1 = KpGridV1.Grid.CurrentCell.ColumnIndex
                    Exit For
                End If
                If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    startcolsel1 = i
                    Exit For
                End If
            Next
        Else
            startcolsel1 = KpGridV1.Grid.CurrentCell.ColumnIndex
        End If

        ' On the last row, focus moves to Save. On any other row, the current cell moves to column
        ' 0 of the next row.
        If KpGridV1.Grid.CurrentRow.Index + 1 = KpGridV1.Grid.RowCount Then
            cmdSave.Focus()
        Else
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
    End Sub

    Private Sub frmConfigVchDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form. F2 runs the same path as clicking Save, but only while the Save
        ' button is visible.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 And cmdSave.Visible = True Then
            e.Handled = True
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigVchDesc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A stored limit of zero is treated as unset and replaced by 50.
        If GlobalConstant.udtMasterItemDesFldChr = 0 Then GlobalConstant.udtMasterItemDesFldChr = 50
        txtNoOptFld.TextBox1.Text = GlobalConstant.udtMasterItemDesFeild
        txtChar.TextBox1.Text = GlobalConstant.udtMasterItemDesFldChr
        KpGridV1.Width = 390
        ' This fills only the rows the grid already has, with no "Line n" defaults.
        For i As Integer = 0 To KpGridV1.Grid.RowCount - 1
            KpGridV1.Grid.Rows(i).Cells(0).Value = GlobalConstant.udtMasterItemDes(i)
        Next
        txtDescription.Visible = False
    End Sub

    Private Sub txtNoOptFld_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoOptFld.Load

    End Sub

    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColKeyDown

    End Sub

    Private Sub txtDescription_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Load

    End Sub

    Private Sub txtDescription_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        ' Enter commits the overlay's text to column 0 of the current row, hides the overlay and
        ' clears it so the next edit starts empty.
        If e.KeyCode = Keys.Enter Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0)
            KpGridV1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            txtDescription.Visible = False
            KpGridV1.Focus()
            txtDescription.TextBox1.Text = ""
            Application.DoEvents()
        End If
    End Sub
    Private Sub KpGridV1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        ' Asc of a Tab or Enter character equals the Keys.Tab or Keys.Enter value (9 or 13). These
        ' keys are left to the grid's own navigation and do not open the overlay.
        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        End If
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 0 Then
            ' The cell rectangle is relative to the grid, so the grid's Left and Top are added to
            ' place the overlay over the cell on the form.
            txtDescription.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            txtDescription.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            txtDescription.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            txtDescription.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            txtDescription.Focus()
            ' The typed key becomes the overlay's first character, and the caret goes after it so
            ' typing carries on into the overlay.
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.Text = e.KeyChar
            txtDescription.TextBox1.SelectionStart = 1
        End If
    End Sub

    ''' <summary>
    ''' Leaving the overlay hides it without writing anything back, so only Enter commits an edit.
    ''' </summary>
    Private Sub txtDescription_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Text_LostFocus
        txtDescription.Visible = False
    End Sub

    Private Sub txtChar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChar.Load

    End Sub

    Private Sub txtChar_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChar.Text_Change

    End Sub

    Private Sub txtChar_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChar.Text_LostFocus
        ' The limit is checked on leaving the field. Zero or non-numeric text becomes 50, and
        ' anything above 80 becomes 80, so 120 ends as 80.
        If Val(txtChar.TextBox1.Text) = 0 Then
            txtChar.TextBox1.Text = 50
        End If
        If Val(txtChar.TextBox1.Text) > 80 Then
            txtChar.TextBox1.Text = 80
        End If
    End Sub

End Class
