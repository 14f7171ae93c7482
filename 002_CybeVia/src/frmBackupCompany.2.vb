Partial Public Class frmBackupCompany
    ' The form has no border: dragging the data directory line with the left button moves it.
    Private DirDragFrom As Point

    Private Sub lblDirServer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Me.Location = New Point(Me.Left + e.X - DirDragFrom.X, Me.Top + e.Y - DirDragFrom.Y)
        Else
            DirDragFrom = e.Location
        End If
    End Sub
End Class
