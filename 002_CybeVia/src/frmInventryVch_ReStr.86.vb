' Shows the number box and returns focus to the grid, with or without a short pause, and wraps an
' awaited tag update so its exceptions become a message box and a False result.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting



Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub utext()
        txtNumber.Visible = True

        KpGridW1.Focus()
        Application.DoEvents()
    End Sub
    Private Sub utext2()
        txtNumber.Visible = True

        KpGridW1.Focus()
        ' Blocks the UI thread for 100 ms before pending messages are pumped.
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
    End Sub


    Private Async Function Update_TagQtyAsync() As Task(Of Boolean)
        Dim R As Integer = -1
        Try
            R = Await TagUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
        ' Zero converts to False, any other value to True. When TagUpdate
        ' throws, False is returned above.
        Return R
    End Function


End Class
