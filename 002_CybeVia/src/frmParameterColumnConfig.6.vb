' Closes this form when its quit button is clicked.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Partial Public Class frmParameterColumnConfig
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdQuit.Click
        ' Close raises the form's FormClosing event, where a handler can cancel the close.
        Close()
    End Sub

End Class
