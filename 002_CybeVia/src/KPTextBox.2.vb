' Focus handlers that KPTextBox's constructor attaches to its inner text box; they hand focus changes to the host.
Partial Public Class KPTextBox
    Private ClickFocus As Boolean
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent Text_GotFocus(sender, e)
        ' Taken from the keyboard, the box is typed over, as a Windows text box is.
        TextBox1.SelectAll()
        ' Taken by a click, whose caret would undo that selection (TextBox1_MouseDown selects again).
        ClickFocus = Control.MouseButtons <> MouseButtons.None
    End Sub

    Private Sub TextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseDown
        ' As KPListBoxText: no mouse capture is kept for a click whose button came up during the focus handlers.
        If Control.MouseButtons = MouseButtons.None Then TextBox1.Capture = False
        ' The click that gave the focus placed the caret: the box is typed over, as one reached by Enter. A button already
        ' up came up while the box left ran DoEvents (Bill By Bill's Leave), before GotFocus could see the click.
        If ClickFocus Or Control.MouseButtons = MouseButtons.None Then ClickFocus = False : TextBox1.SelectAll()
    End Sub
    ' Under Mono an Alt+letter the form's KeyDown took as a shortcut still comes on as WM_SYSCHAR: the form may preview it, the box never takes it.
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        Return MyBase.ProcessKeyPreview(m) OrElse m.Msg = &H106
    End Function

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent Text_LostFocus(sender, e)
    End Sub

    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The red of a key refused on a locked box lasts only while the box has focus.
        TextBox1.BackColor = SystemColors.Window
        RaiseEvent Text_OnLeave(sender)
    End Sub
End Class
