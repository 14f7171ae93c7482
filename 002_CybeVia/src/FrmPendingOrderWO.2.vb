' Moves the form by dragging its title label and closes it when Label4 is clicked; mouse-down on
' the title stores the cursor's offset in the shared drag, mousex and mousey fields, and later
' moves and mouse-up use them.
Imports System.Data.SqlClient
Imports GALRAZO
Imports WBXML.All_In_One
Imports WBCommon
Imports WBSpellCheck
Imports System.IO.Compression

Partial Public Class FrmPendingOrderWO
    Inherits System.Windows.Forms.Form

#Region "Touch Screens and Common Event"

    ' for moving and closing window
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    Private Sub TopGrpBox_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseMove
        ' The group box only follows a drag already begun on the title, keeping the grabbed point
        ' under the pointer.
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub TopGrpBox_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseUp
        drag = False
    End Sub
    Private Sub lblTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Screen-coordinate offset: cursor X 500 with Left 300 gives mousex 200, so cursor X 550
        ' later sets Left to 350.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
#End Region
End Class
