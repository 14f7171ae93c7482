''' <summary>
''' Closes when Button1 is clicked, and marks the form's key-down and key-up events handled with
''' their key presses suppressed.
''' </summary>
Public Class Form2

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Form2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Suppressing here also stops the KeyPress event that would follow this key-down.
        e.SuppressKeyPress = True
        e.Handled = True
    End Sub
    Private Sub Form2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        e.SuppressKeyPress = True
        e.Handled = True
    End Sub
End Class
