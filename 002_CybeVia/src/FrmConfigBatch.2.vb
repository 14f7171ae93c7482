' Moves the form by dragging its title label and maps keys to closing or saving. Mouse-down
' records the cursor's offset from the form's corner and raises the drag flag, mouse-move keeps
' that offset while the flag is up, and mouse-up lowers it.
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form


    Private Sub lblTitle_MouseDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles lblTitle.MouseDown
        drag = True  'Sets drag to true
        ' Example: cursor X 500 with Left 300 gives offset 200, so a cursor at 520 moves Left to
        ' 320.
        mousex = Cursor.Position.X - Me.Left
        mousey = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Cursor.Position.Y - mousey
            Me.Left = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub FrmConfigBatch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf cmdSave.Enabled = False Then
            Exit Sub
        ElseIf (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

End Class
