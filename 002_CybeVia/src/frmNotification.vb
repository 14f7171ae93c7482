' A popup that slides in from the right edge of the primary screen's working area, closes on
' Escape or its close label, and on OK sets Pending to 1 on the current user's notification rows
' before closing.
Option Strict Off
Option Explicit On

Imports GALRAZO
Public Class frmNotification
    Dim x, y As Integer

    Private Sub frmNotification_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        x = Screen.PrimaryScreen.WorkingArea.Width
        ' The form starts just past the right edge and 10 pixels above the bottom, so Timer1 can
        ' slide it into view.
        y = Screen.PrimaryScreen.WorkingArea.Height - Me.Height - 10
        Me.Location = New Point(x, y)
        Timer1.Enabled = True
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The check comes before the move, so the tick that finds the form fully visible still moves
    ''' it 20 pixels. With a 1920 wide area and a 300 wide form, it goes 1920, 1900 … 1620, then
    ''' stops at 1600.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Me.Left <= Screen.PrimaryScreen.WorkingArea.Width - Me.Width Then
            Timer1.Enabled = False
        End If
        Me.Left = Me.Left - 20
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Call C_EQ.RunSqlQueryExecute("UPDATE Notification set Pending = 1 where Pending = 0 and UserName = " & C_MS.UserName2Code(CurrentUser) & " ", 1)
        Me.Close()
    End Sub
End Class
