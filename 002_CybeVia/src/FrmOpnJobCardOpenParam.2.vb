' Lets the user drag the borderless-style form by its title label: a press stores the cursor's
' offset from the form's corner in drag, mousex and mousey, moves reapply that offset, and release
' stops it.
Option Strict Off
Option Explicit On
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle2.MouseDown
        drag = True
        ' Offset keeps the grab point fixed, e.g. cursor X 500 with Left 300 gives 200, so cursor
        ' 520 later sets Left 320.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle2.MouseMove
        ' Moves happen only between a press and release on the label.
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle2.MouseUp
        drag = False
    End Sub

End Class
