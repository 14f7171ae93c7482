' Lets the user type values into six short or rejected columns of the grid through a floating
' txtNumber editor. A keypress on such a cell places the editor over the cell, seeds it with that
' character and focuses it. When the editor loses focus, a zero entry becomes "0.00", the editor
' hides and focus returns to the grid.
Partial Public Class frmVchQC_Parameter
    Inherits System.Windows.Forms.Form
#Region "KP_Grid_Events-----------------------------"
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab, Enter and Escape (codes 9, 13, 27) never open the editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainShort Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltShort Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubShort Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainRejected Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltRejected Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubRejected Then
            ' Code 109 is lowercase "m", which opens no editor.
            If Asc(e.KeyChar) = 109 Then Exit Sub
            txtNumber.Enabled = True

            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so the grid's own position is added to
            ' place the editor over the cell.
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True

            txtNumber.Focus()
            ' Set after Focus so the opening keystroke becomes the first character, with the caret
            ' after it.
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        Else

        End If
    End Sub
#End Region
#Region "Form_Control_Events-----------------------------"
    Private Sub txtNumber_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_GotFocus
        CompInfo.EnterKey_NotValid = False

        txtNumber.BringToFront()

    End Sub
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        ' Val gives 0 for empty or non-numeric text, so "" and "abc" both become "0.00".
        If Val(txtNumber.TextBox1.Text) = 0.0 Then
            txtNumber.TextBox1.Text = "0.00"
        End If
        txtNumber.Visible = False


        KpGridW1.Focus()
        System.Windows.Forms.Application.DoEvents()

    End Sub
#End Region
End Class
