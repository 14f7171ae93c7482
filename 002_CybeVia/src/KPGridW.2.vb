' Key handlers that KPGridW's constructor attaches to its grid: every key goes to the host as RowColEnter / RowColKeyPress.
Partial Public Class KPGridW
    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent RowColEnter(sender, e)
    End Sub

    Private Sub Grid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        RaiseEvent RowColKeyPress(sender, e)
    End Sub

    ' The hosts move on Enter themselves (RowColEnter) and edit through their pop-ups. Mono's DataGridView still moves a
    ' row down after KeyDown even when the key was handled, and a click on the current cell begins native editing
    ' whatever the EditMode, so the inner grid keeps both to itself.
    Friend Class KPGrid
        Inherits DataGridView
        Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
            Return e.KeyCode = Keys.Enter OrElse MyBase.ProcessDataGridViewKey(e)
        End Function
        Public Overrides Function BeginEdit(ByVal selectAll As Boolean) As Boolean
            Return EditMode <> DataGridViewEditMode.EditProgrammatically AndAlso MyBase.BeginEdit(selectAll)
        End Function
    End Class
End Class
