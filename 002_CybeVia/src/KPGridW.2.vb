' Key handlers that KPGridW's constructor attaches to its grid: every key goes to the host as RowColEnter / RowColKeyPress.
Partial Public Class KPGridW
    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent RowColEnter(sender, e)
        ' A host that takes Enter in RowColEnter moves on itself, so the grid's own Enter move (a row down) is left out; so is
        ' its End move, which under Mono goes to the last column even when that one is hidden and so leaves no current cell.
        If (e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.End) AndAlso RowColEnterEvent IsNot Nothing Then e.Handled = True
    End Sub

    ' Under Mono an Alt+letter the form's KeyDown took as a shortcut still comes on as WM_SYSCHAR: the form may preview it, the grid never takes it.
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        Return MyBase.ProcessKeyPreview(m) OrElse m.Msg = &H106
    End Function

    Private Sub Grid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' An Enter the host takes in RowColEnter only moves on: its character (delivered even during RowColEnter when the
        ' host calls DoEvents there) is not a typed one for RowColKeyPress to open the host's editor or list with.
        If e.KeyChar = ChrW(Keys.Enter) AndAlso RowColEnterEvent IsNot Nothing Then Exit Sub
        RaiseEvent RowColKeyPress(sender, e)
    End Sub

    ' Mono's DataGridView runs its own key handling after KeyDown even when a handler marked the key handled, and a
    ' click on the current cell begins native editing whatever the EditMode; the hosts edit through their pop-ups.
    Friend Class KPGrid
        Inherits DataGridView
        Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
            Return e.Handled OrElse MyBase.ProcessDataGridViewKey(e)
        End Function
        Public Overrides Function BeginEdit(ByVal selectAll As Boolean) As Boolean
            Return EditMode <> DataGridViewEditMode.EditProgrammatically AndAlso MyBase.BeginEdit(selectAll)
        End Function
    End Class
End Class
