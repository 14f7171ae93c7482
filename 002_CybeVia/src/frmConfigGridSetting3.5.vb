' Lets the user fill column 5 of the KpGridV2 grid through the ListPriceOn control, which is laid
' exactly over the current cell. Pressing Enter on an empty cell there, or typing any character
' except Tab or Enter, positions, shows and focuses that control. A typed character is carried
' into its TextBox1. The handlers also set the CompInfo flags EnterKey_NotValid and
' GridValueValid.
Partial Public Class frmConfigGridSetting3
    Inherits System.Windows.Forms.Form

    Private Sub KpGridV2_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV2.RowColKeyDown

        ' Len returns 0 for Nothing as well as for an empty string, so a cell that never got a
        ' value also opens the overlay.
        If KpGridV2.Grid.CurrentCell.ColumnIndex = 5 And e.KeyCode = Keys.Enter And Len(KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(5).Value) = 0 Then

            ' The cell rectangle is relative to the grid, so KpGridV2's Left and Top are added; a
            ' cell at X 120 with KpGridV2 at Left 10 puts the overlay at Left 130.
            ListPriceOn.Left = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Left + KpGridV2.Left
            ListPriceOn.Top = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Top + KpGridV2.Top
            ListPriceOn.Width = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListPriceOn.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")

            CompInfo.EnterKey_NotValid = True


        End If
    End Sub

    Private Sub KpGridV2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV2.RowColKeyPress

        ' Tab is caught here first, so it neither opens the overlay nor reaches the Enter exit
        ' below.
        If Asc(e.KeyChar) = 9 Then

        ElseIf Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then

            Exit Sub
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 5 Then
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1
            ListPriceOn.Left = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Left + KpGridV2.Left
            ListPriceOn.Top = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Top + KpGridV2.Top
            ListPriceOn.Width = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Width
            ListPriceOn.Visible = True
            ListPriceOn.Focus()
            ' The typed character replaces the cleared text, and SelectionStart 1 then puts the
            ' caret after it so the next keystroke appends.
            ListPriceOn.TextBox1.Text = e.KeyChar
            ListPriceOn.TextBox1.SelectionStart = 1
        Else

        End If


    End Sub

    Private Sub KpGridV2_RowColValid(ByVal sender As Object) Handles KpGridV2.RowColValid
        ' Set on every RowColValid event; nothing in this class clears it.
        CompInfo.GridValueValid = True

    End Sub

End Class
