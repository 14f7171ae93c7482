' Focus handlers that KPTextBox's constructor attaches to its inner text box; they hand focus changes to the host.
Partial Public Class KPTextBox
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent Text_GotFocus(sender, e)
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent Text_LostFocus(sender, e)
    End Sub

    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The red of a key refused on a locked box lasts only while the box has focus.
        TextBox1.BackColor = SystemColors.Window
        RaiseEvent Text_OnLeave(sender)
    End Sub
End Class
