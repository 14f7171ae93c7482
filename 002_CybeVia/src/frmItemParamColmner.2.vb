' Moves the form when the user drags its title label: pressing records the cursor's offset from
' the form's top-left corner and sets drag, moving repositions the form by that offset while drag
' is set, and releasing clears drag.
Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' For example, a cursor at X=500 over a form at Left=300 gives mousex=200, so moving the
        ' cursor to X=600 puts Left at 400.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

End Class
