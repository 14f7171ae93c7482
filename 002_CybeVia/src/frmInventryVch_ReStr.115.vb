' Intercepts typed keys in the bill sundry grid KpGridW2 and opens a floating editor over the
' current cell in place of in-cell typing. Before any editor opens, the previous row must already
' hold a bill sundry name. Otherwise a message dialog is shown and the key is dropped. Column 0
' gets the ListBSMaster picker. The At Rate and Amount columns get the txtBunNumeric box. Each
' editor is seeded with the typed character.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Member Variable"

#End Region

#Region "Form Events"

    Private Sub KpGridW2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW2.RowColKeyPress

        ' Tab (code 9) ends handling at once, so the grid keeps its normal navigation for it.
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 9 Then Exit Sub

        ' Enter (13) and Escape (27) also skip every editor below; all other keys go on to the
        ' checks.
        If Not (Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27) Then

            ' Row 0 has no earlier row, so the name check only runs from index 1 on.
            If KpGridW2.Grid.CurrentRow.Index > 0 Then
                If Len(KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentCell.RowIndex - 1).Cells(GrdTag_BSName).Value) = 0 Then

                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    ' The current index is used as the serial number: typing on index 2 checks
                    ' index 1, whose 1-based S.No. is 2.
                    frmMsgOk.lblMsg.Text = "Invalid  Bill Sundry Name (S.No. - " & KpGridW2.Grid.CurrentRow.Index & ")"

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    ' The flag is set and focus returns to the grid before leaving, so no editor
                    ' opens for this key.
                    tmptestEnter_ProcessComplete = True
                    KpGridW2.Focus()
                    Exit Sub

                End If
            End If

            ''''''For Sundry/AddLess Name
            If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 Then

                ListBSMaster.TextBox1.Text = ""
                ListBSMaster.TextBox1.SelectionStart = 1
                ' Each edge comes from the cell's display rectangle plus the grid's own Left and
                ' Top, so the overlay sits exactly over the cell.
                ListBSMaster.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
                ListBSMaster.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
                ListBSMaster.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
                ListBSMaster.Visible = True

                ListBSMaster.Focus()
                ' Seeding with the typed key keeps the first keystroke, and the caret goes after
                ' it.
                ListBSMaster.TextBox1.Text = e.KeyChar
                ListBSMaster.TextBox1.SelectionStart = 1

                ' The space and backspace cancel out, leaving only the seeded character while real
                ' keystrokes reach the focused list.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")

            End If

            ''''''For AtRate
            If Asc(e.KeyChar) = 109 Or Asc(e.KeyChar) = 45 Then Exit Sub
            ' Column 0 does not exit, so control also reaches this point. The 'm' (109) and '-'
            ' (45) keys were already dropped above. At Rate opens the numeric box only when the
            ' row's Per cell is "%", "/MU", "/AU" or "/SU".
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

                ' Amount opens the same numeric overlay whatever the row's Per value is.
                txtBunNumeric.TextBox1.Text = ""
                txtBunNumeric.TextBox1.SelectionStart = 1

                txtBunNumeric.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
                txtBunNumeric.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
                txtBunNumeric.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width

                txtBunNumeric.Visible = True
                txtBunNumeric.Focus()
                txtBunNumeric.TextBox1.Text = e.KeyChar
                txtBunNumeric.TextBox1.SelectionStart = 1

            End If

        End If

    End Sub
#End Region

End Class
