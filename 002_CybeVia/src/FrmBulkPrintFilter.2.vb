Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus. The flag lets code placed after it run
    ''' only on the first activation.
    ''' </summary>
    Private Sub frmRepFilter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If FirstTimeActive = True Then
            Exit Sub
        End If
        FirstTimeActive = True

    End Sub

    ''' <summary>
    ''' A form-level KeyDown sees keys typed into child controls only when KeyPreview is on.
    ''' </summary>
    Private Sub FrmBulkPrintFilter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If

        ' And binds tighter than Or, so this reads as F2, or Alt+L, or Ctrl+L. Regroup with care
        ' if a key is added.
        If e.KeyCode = Keys.F2 Or e.Alt = True And e.KeyCode = Keys.L Or e.Control = True And e.KeyCode = Keys.L Then
            ' The print handler gets the form as sender and the KeyEventArgs as its EventArgs, not
            ' the button and a click.
            cmdPrint_Click(sender, e)
            Exit Sub
        End If
    End Sub

End Class
