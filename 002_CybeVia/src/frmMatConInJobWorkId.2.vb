Partial Public Class frmMatConInJobWorkId
    ' Each time the picker comes up, the job ID list takes the focus on its first entry, so the
    ' user can tick with the keyboard straight away (Save when there is nothing to pick).
    Private Sub frmMatConInJobWorkId_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If MastList.Items.Count = 0 Then
            cmdSave.Focus()
            Exit Sub
        End If
        MastList.Focus()
        If MastList.SelectedItems.Count = 0 Then
            MastList.Items(0).Selected = True
            MastList.Items(0).Focused = True
        End If
    End Sub
End Class
