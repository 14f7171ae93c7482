' Shows an image path from a public field in a label, and closes the window when the close label
' is clicked or Escape or F2 is pressed.
Option Explicit On

Public Class frmImageView
    Public tmpImagePath As String
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmImageView_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' This runs on every activation, so a path stored in tmpImagePath after the form opens
        ' appears the next time the form is activated.
        lblImagePath.Text = "Image Path : " & tmpImagePath
    End Sub

    Private Sub frmImageView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.F2 Then
            Me.Close()
        End If
    End Sub
End Class
