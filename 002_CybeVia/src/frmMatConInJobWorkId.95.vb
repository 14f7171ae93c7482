Partial Public Class frmMatConInJobWorkId
    ' On coming up, the job list takes the keys with its first job selected.
    Private Sub frmMatConInJobWorkId_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If MastList.Items.Count > 0 And MastList.SelectedItems.Count = 0 Then MastList.Items(0).Selected = True
        MastList.Focus()
    End Sub
End Class
