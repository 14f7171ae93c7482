' Key handlers that KPGridV's constructor attaches to its grid: keys go to the host as RowColKeyDown (Enter also as
' RowColEnter, F9 as RowColF9) and typed characters as RowColKeyPress, after RowColValid has let the host set
' GridValueValid for the current cell.
Partial Public Class KPGridV
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent RowColKeyDown(sender, e)
        If e.KeyCode = Keys.Enter Then RaiseEvent RowColEnter(sender, e)
        If e.KeyCode = Keys.F9 Then RaiseEvent RowColF9(sender, e)
    End Sub

    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        RaiseEvent RowColValid(sender)
        RaiseEvent RowColKeyPress(sender, e)
    End Sub
End Class
