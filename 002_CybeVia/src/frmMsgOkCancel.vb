' Shows an OK/Cancel prompt and reports the answer through the shared CompInfo.YesNoClick, then
' closes: 1 for OK, 0 for Cancel or Escape. Alt+S or F2 presses whichever of the two buttons has
' focus. Each button is tinted while it has focus.
Imports System.Drawing

Public Class frmMsgOkCancel
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        CompInfo.YesNoClick = 0

        Me.Close()
    End Sub
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub
    Private Sub frmMsgOkCancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            CompInfo.YesNoClick = 0
            Me.Close()
        End If
        ' VB's And binds tighter than Or, so this reads (Alt+S or F2) and cmdOk focused; for
        ' example, F2 with cmdOk focused sets 1 and closes.
        If (e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2) And Me.ActiveControl.Name = "cmdOk" Then
            CompInfo.YesNoClick = 1
            cmdOk_Click(sender, e)
        End If

        If (e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2) And Me.ActiveControl.Name = "cmdCancel" Then
            cmdCancel_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' The tint is undone by the matching LostFocus handler, which puts back the default control
    ''' colour.
    ''' </summary>
    Private Sub cmdOk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.GotFocus
        cmdOk.BackColor = Color.FromArgb(199, 209, 225)
    End Sub

    Private Sub cmdCancel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.GotFocus
        cmdCancel.BackColor = Color.FromArgb(199, 209, 225)
    End Sub


    Private Sub cmdCancel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.LostFocus
        cmdCancel.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub

    Private Sub cmdOk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.LostFocus
        cmdOk.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub

End Class
