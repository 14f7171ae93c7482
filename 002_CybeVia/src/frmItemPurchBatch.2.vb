' Lets the user move the form by dragging its title label, and maps keys to actions: Escape closes
' the form, and Ctrl+S, Alt+S or F2 run the save handler while cmdSave is enabled. The three mouse
' handlers share the drag flag and the mousex and mousey offsets, so they work in the order
' MouseDown, MouseMove, MouseUp.
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO.IsolatedStorage

Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's corner, for example cursor X 500 minus Left
        ' 300 gives mousex 200.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            ' Keeps the grab point under the cursor: with mousex 200, moving the cursor to X 600
            ' sets Left to 400.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    Private Sub frmItemPurchBatch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The first activation sets FirstTimeActive, and later activations change nothing.
        If FirstTimeActive = True Then
        Else
            FirstTimeActive = True
        End If
    End Sub

    Private Sub frmItemPurchBatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
        ' When save is disabled the handler returns here, so no save shortcut can reach
        ' cmdSave_Click.
        If cmdSave.Enabled = False Then
            Exit Sub
        End If

        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Me.cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If
    End Sub
End Class
