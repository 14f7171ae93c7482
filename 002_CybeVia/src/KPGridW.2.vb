' Key handlers that KPGridW's constructor attaches to its grid: every key goes to the host as RowColEnter / RowColKeyPress.
Partial Public Class KPGridW
    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent RowColEnter(sender, e)
    End Sub

    Private Sub Grid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        RaiseEvent RowColKeyPress(sender, e)
    End Sub
End Class
