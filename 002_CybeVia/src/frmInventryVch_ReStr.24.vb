' Part of a form that fills a progress bar on KpBackScreen1 from 1 to 100 and closes the form when
' cmdQuit is clicked.
Option Explicit On


Imports System.Drawing.Drawing2D
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the UI thread for at least 100 one-millisecond sleeps, calling DoEvents so the bar
    ''' repaints while it fills.
    ''' </summary>
    Private Sub loadProg()
        Dim i As Integer
        For i = 1 To 100
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = i
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            System.Windows.Forms.Application.DoEvents()
        Next
        KpBackScreen1.ProgBar.Value = 100
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Close()
    End Sub
    Private Sub KpBackScreen1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KpBackScreen1.MouseMove

    End Sub
End Class
