' Validates and normalises the configuration grids on the master configuration form. The
' item-count box caps its value at 20 and enables its grid only for a non-zero count. On
' validation it rebuilds that grid through GridRemoveAdd, first asking for confirmation once
' tmpAlreadyItemMasterExist is set. The MC box caps its value and enables the W3 grid the same
' way. The three grid handlers share one rule: pressing Enter in column 2 rewrites columns 2 and 3
' of the current row according to its type cell, so each type keeps only the column it uses.
Partial Public Class frmConfigMaster
    Inherits System.Windows.Forms.Form


    Private Sub txtItem_Text_Validate(ByVal sender As System.Object) Handles txtItem.Text_Validate
        If tmpAlreadyItemMasterExist = True Then
            ' YesNoClick is reset before the dialog so that a value still at 0 afterwards is read
            ' as declining; any other value goes on to rebuild the grid.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Changing in Master Configuration may result in lossing data, Do you want to continue?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' Keeping the flag set means the next validation asks again before rebuilding the grid.
                tmpAlreadyItemMasterExist = True
                ' Declining puts back the value held in tempItmOpnNo and returns focus to the box,
                ' so GridRemoveAdd is not called and the grid stays as it was.
                txtItem.TextBox1.Text = tempItmOpnNo
                txtItem.Focus()
                Exit Sub
            Else
                tmpAlreadyItemMasterExist = True 'remover insert kardyo ahe
                ' Val turns blank or non-numeric text into 0 and stops at the first non-digit, so
                ' "5x" passes 5 to GridRemoveAdd.
                GridRemoveAdd(KpGridW2, Val(txtItem.TextBox1.Text))
            End If
        Else
            ' With the flag not set, the grid is rebuilt at once with no prompt.
            GridRemoveAdd(KpGridW2, Val(txtItem.TextBox1.Text))
        End If

    End Sub
    Private Sub txtItem_Text_Change(sender As Object, e As EventArgs) Handles txtItem.Text_Change
        ' Example: typing 25 gives Val 25, which is over the limit, so the text becomes 20; a
        ' value of exactly 20 passes unchanged.
        If Val(txtItem.TextBox1.Text) > 20 Then
            txtItem.TextBox1.Text = 20
        End If
        ' Blank, zero and non-numeric text all give Val 0, so any of them disables the grid.
        If Val(txtItem.TextBox1.Text) = 0 Then
            KpGridW2.Enabled = False
        Else
            KpGridW2.Enabled = True
        End If
    End Sub
    Private Sub KpGridW2_Grid_CellkeyDown(sender As Object, e As KeyEventArgs) Handles KpGridW2.RowColEnter
        ' Only Enter is acted on; every other key leaves the row as it is.
        If e.KeyCode = Keys.Enter Then
            ' VB's And evaluates both sides, so the row's type cell is read even when the current
            ' column is not 2. For a Text row, an empty column 3 defaults to "No", column 2 is
            ' cleared, and the current cell moves to column 3.
            If KpGridW2.Grid.CurrentCell.ColumnIndex = 2 And KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Text" Then
                If Len(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value = "No"
                KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value = ""
                ' After this move the current column is 3, so every later column-2 check in this
                ' handler is false and no second branch runs.
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(KpGridW2.Grid.CurrentCell.ColumnIndex + 1)

            End If
            If KpGridW2.Grid.CurrentCell.ColumnIndex = 2 And KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Numeric" Then
                ' Numeric rows keep column 2 and clear column 3. Len of an empty or missing value
                ' is 0, so such a value becomes 0.
                If Len(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value = 0
                KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
            ' Date rows keep neither column: both are cleared, as they are for Yes/No rows below.
            If KpGridW2.Grid.CurrentCell.ColumnIndex = 2 And KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Date" Then
                KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
            If KpGridW2.Grid.CurrentCell.ColumnIndex = 2 And KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Yes/No" Then
                KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the same Enter rule as the W2 handler to the W3 grid, with the same column numbers
    ''' and type strings. A change to one of these handlers needs the matching change in the other
    ''' two.
    ''' </summary>
    Private Sub KpGridW3_Grid_CellkeyDown(sender As Object, e As KeyEventArgs) Handles KpGridW3.RowColEnter
        If e.KeyCode = Keys.Enter Then
            If KpGridW3.Grid.CurrentCell.ColumnIndex = 2 And KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Text" Then
                If Len(KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value = "No"
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(KpGridW3.Grid.CurrentCell.ColumnIndex + 1)

            End If
            If KpGridW3.Grid.CurrentCell.ColumnIndex = 2 And KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Numeric" Then
                If Len(KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = 0
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
            If KpGridW3.Grid.CurrentCell.ColumnIndex = 2 And KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Date" Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
            If KpGridW3.Grid.CurrentCell.ColumnIndex = 2 And KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Yes/No" Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the identical Enter rule to the W4 grid.
    ''' </summary>
    Private Sub KpGridW4_Grid_CellkeyDown(sender As Object, e As KeyEventArgs) Handles KpGridW4.RowColEnter
        If e.KeyCode = Keys.Enter Then
            If KpGridW4.Grid.CurrentCell.ColumnIndex = 2 And KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Text" Then
                If Len(KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value = "No"
                KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW4.Grid.CurrentCell = KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(KpGridW4.Grid.CurrentCell.ColumnIndex + 1)
            End If
            If KpGridW4.Grid.CurrentCell.ColumnIndex = 2 And KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Numeric" Then
                If Len(KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value = 0
                KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
            If KpGridW4.Grid.CurrentCell.ColumnIndex = 2 And KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Date" Then
                KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
            If KpGridW4.Grid.CurrentCell.ColumnIndex = 2 And KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Yes/No" Then
                KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the item-count box: it caps the value at 20 and enables the W3 grid only when Val of
    ''' the text is non-zero.
    ''' </summary>
    Private Sub txtMC_Text_Change(sender As Object, e As EventArgs) Handles txtMC.Text_Change
        If Val(txtMC.TextBox1.Text) > 20 Then
            txtMC.TextBox1.Text = 20
        End If
        If Val(txtMC.TextBox1.Text) = 0 Then
            KpGridW3.Enabled = False
        Else
            KpGridW3.Enabled = True
        End If
    End Sub

End Class
