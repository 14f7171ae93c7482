' Turns a printable key typed into the bill-sundry grid into an overlay editor positioned over the
' current cell, seeded with that key so that typing begins editing at once. A new row is accepted
' only if the row above already has a bill-sundry name. The first column opens the ListBSMaster
' list. The rate column opens the txtBunNumeric box only for the four per-unit kinds, and the
' amount column always opens it. Each overlay's position is the cell's display rectangle shifted
' by the grid's own offset on the form.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW2_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW2.RowColKeyPress
        ' Tab, Enter and Escape are left to the grid's own navigation and never open an editor.
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub

        ' The row above must carry a name before this row can be edited, so rows are filled
        ' strictly top to bottom.
        If KpGridW2.Grid.CurrentRow.Index > 0 Then
            If Len(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentCell.RowIndex - 1).Cells(GrdTag_BSName).Value) = 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                ' The current row's zero-based index equals the one-based serial of the row above.
                ' A key typed on index 3 while index 2 has no name reports S.No. 3.
                frmMsgOk.lblMsg.Text = "Invalid  Bill Sundry Name (S.No. - " & KpGridW2.Grid.CurrentRow.Index & ")"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' Tells other handlers that this key has already been dealt with.
                tmptestEnter_ProcessComplete = True
                KpGridW2.Focus()
                Exit Sub

            End If
        End If

        ' The first column holds the name, which is picked from the list overlay rather than typed
        ' freely.
        If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 Then
            ListBSMaster.TextBox1.Text = ""
            ListBSMaster.TextBox1.SelectionStart = 1
            ListBSMaster.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            ListBSMaster.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            ListBSMaster.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            ListBSMaster.Visible = True
            ListBSMaster.Focus()

            ' After focus moves to the list, it is seeded with the typed character and the caret
            ' is placed after it.
            ListBSMaster.TextBox1.Text = e.KeyChar
            ListBSMaster.TextBox1.SelectionStart = 1
            ' Sending a space and then a backspace leaves the text unchanged but makes the focused
            ' list register a real keystroke.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If
        ' A minus character opens no rate or amount editor.
        If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = 45 Then
            Exit Sub
        End If
        ' Rate is editable only when the unit column is one of these four values; for any other
        ' unit, typing in the rate column does nothing.
        If KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSAtRate And _
            (KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentCell.RowIndex).Cells(GrdTag_BSPerRs).Value = "%" Or _
            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentCell.RowIndex).Cells(GrdTag_BSPerRs).Value = "/MU" Or _
            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentCell.RowIndex).Cells(GrdTag_BSPerRs).Value = "/AU" Or _
            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentCell.RowIndex).Cells(GrdTag_BSPerRs).Value = "/SU") Then

            txtBunNumeric.TextBox1.Text = ""
            txtBunNumeric.TextBox1.SelectionStart = 1
            txtBunNumeric.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            txtBunNumeric.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            txtBunNumeric.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            txtBunNumeric.Visible = True
            txtBunNumeric.Focus()
            txtBunNumeric.TextBox1.Text = e.KeyChar
            txtBunNumeric.TextBox1.SelectionStart = 1
        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSAmount Then
            txtBunNumeric.TextBox1.Text = ""
            txtBunNumeric.TextBox1.SelectionStart = 1
            txtBunNumeric.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            txtBunNumeric.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            txtBunNumeric.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            txtBunNumeric.Visible = True
            txtBunNumeric.Focus()
            txtBunNumeric.TextBox1.Text = e.KeyChar
            txtBunNumeric.TextBox1.SelectionStart = 1
        Else

        End If


    End Sub

End Class
