' Closes the form on Escape and calls cmdSave_Click on Alt+S or F2.
Imports System.Data.SqlClient
Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

    Private Sub frmParameter_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Once firstActive is set, every later Activated event returns immediately.
        If firstActive Then Exit Sub
        firstActive = True
    End Sub


    Private Sub frmParameter_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Passes the KeyDown arguments through to cmdSave_Click.
        If (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2) Then Call cmdSave_Click(sender, e)

    End Sub


End Class
