''' <summary>
''' Closes the form when Button3 or LabelC is clicked or Escape is pressed, while a PictureBox1
''' click does nothing.
''' </summary>
Public Class FrmError
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
    Private Sub LabelC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelC.Click
        Me.Close()
    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
    Private Sub FrmError_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape goes through the Button3 handler, so any change to that handler also changes
            ' what Escape does.
            Button3_Click(sender, e)
        End If
    End Sub
End Class
