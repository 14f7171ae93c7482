' Animates the back screen's progress bar from 1 to 100, and closes the form when the quit button
' is clicked.
Imports System.Data.SqlClient
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


   Private Sub loadProg()
      Dim k As Integer
      For k = 1 To 100
         KpBackScreen1.ProgBar.Visible = True
         KpBackScreen1.ProgBar.Value = k
         ' Pumping messages around the 1 ms sleep lets the bar repaint at each of its 100 steps
         ' while the form still handles input.
         System.Windows.Forms.Application.DoEvents()
         System.Threading.Thread.Sleep(1)
         System.Windows.Forms.Application.DoEvents()
      Next k
      KpBackScreen1.ProgBar.Value = 100
   End Sub


   Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
      Me.Close()
   End Sub

   Private Sub KpBackScreen1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KpBackScreen1.MouseMove

   End Sub


End Class
