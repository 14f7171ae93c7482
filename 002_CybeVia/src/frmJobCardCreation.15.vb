Partial Class frmJobCardCreation
    ' Enter on the narration runs its step (optional fields, then on to save) after the key event has returned.
    Private Async Function EnterKey_NarrationAwaiter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) As System.Threading.Tasks.Task
        If e.KeyCode <> Keys.Enter Then Exit Function
        WaitAsyncEnterResponse = True
        Await System.Threading.Tasks.Task.Yield()
        EnterKey_Narration()
    End Function
End Class
