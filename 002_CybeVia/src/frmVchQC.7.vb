' Lets the user type a number straight into a grid cell by laying a numeric text box over it. A
' key press in a Short, Rejected or ReWork column opens that box over the current cell, holding
' the typed character. When the box loses focus, a blank or zero entry is stored as "0.00", the
' box hides and focus goes back to the grid. Quit sends the form's own KeyDown handler a made-up
' Escape key.
Partial Public Class frmVchQC
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_Grid_CellValueChange(sender As Object, e As DataGridViewCellEventArgs) Handles KpGridW1.Grid_CellValueChange
        If e.ColumnIndex = GrdTag_MainShort Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_MainRejected Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_MainAccepted Then
            GrdTag_SubQty = GrdTag_SubQty
        End If
    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub KpGridW1_RowCol_CellLeave(sender As Object, e As EventArgs) Handles KpGridW1.RowCol_CellLeave
    End Sub

    ''' <summary>
    ''' Quit asks the same question as Escape.
    ''' </summary>
    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        frmVchQC_KeyDown(sender, New KeyEventArgs(Keys.Escape))
    End Sub


    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        Dim loCur As Rectangle

        ' Tab (9), Enter (13) and Escape (27) are left to the grid for navigation, so they never
        ' open the number box.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        'check for valid column!
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainShort Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltShort Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubShort Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainRejected Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltRejected Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubRejected Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainReWork Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltReWork Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubReWork Then
            'Map the Input char to TxtNum box!
            If Asc(e.KeyChar) = 109 Then Exit Sub

            txtNumber.Enabled = True
            ' Clearing here and setting the text to the typed key below means the box starts with
            ' only that character, e.g. typing 5 shows "5" with the caret after it.
            txtNumber.TextBox1.Text = "" '9 Feb 2006
            txtNumber.TextBox1.SelectionStart = 1
            ' The rectangle is relative to the grid, so the grid's Left and Top are added to place
            ' the box over the cell.
            loCur = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtNumber.Left = loCur.Left + KpGridW1.Left
            txtNumber.Top = loCur.Top + KpGridW1.Top
            txtNumber.Width = loCur.Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        Else
        End If
    End Sub

    Private Sub txtNumber_Text_GotFocus(sender As Object, e As EventArgs) Handles txtNumber.Text_GotFocus
        CompInfo.EnterKey_NotValid = False
        txtNumber.BringToFront()
    End Sub

    Private Sub txtNumber_Text_LostFocus(sender As Object, e As EventArgs) Handles txtNumber.Text_LostFocus
        ' Val gives 0 for blank or non-numeric text, so "", "abc" and "0" all become "0.00".
        If Val(txtNumber.TextBox1.Text) = 0 Then
            txtNumber.TextBox1.Text = ("0.00")
        End If
        txtNumber.Visible = False
        KpGridW1.Focus()
        Application.DoEvents()
    End Sub
End Class
