Partial Public Class frmUpdateDailyMessage
    ' The keys the screen's shortcut bar lists: Esc quits (after the Quit prompt), F2 or Alt+S saves,
    ' F8 deletes the message when the Delete button is available.
    Private Sub UpdateDailyMessage_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Button2_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And e.Alt) Then
            If cmdSave.Enabled Then Button1_Click(sender, e)
        ElseIf e.KeyCode = Keys.F8 Then
            If cmdDelete.Visible And cmdDelete.Enabled Then cmdDelete_Click(sender, e)
        End If
    End Sub
End Class
