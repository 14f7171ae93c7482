' Lets the user drag the form by its top group box, runs one price calculation when the form is
' first activated, and maps Escape and F2 to saving. The drag handlers share drag, mousex and
' mousey: MouseDown records the cursor's offset from the form's corner, MouseMove reapplies it
' while drag is set, and MouseUp clears drag.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Partial Public Class FrmItemPriceDiscount
    Inherits System.Windows.Forms.Form


    Private Sub TopGrpBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseDown
        drag = True
        ' The offset keeps the grab point fixed under the cursor. For example, cursor X 500 with
        ' Left 420 gives 80, so MouseMove then sets Left to cursor X minus 80.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub TopGrpBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub TopGrpBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseUp
        drag = False
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub FrmItemPriceDiscount_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, so this flag limits the calculation to
        ' the first activation.
        If FirstTimeActive = True Then
            Exit Sub
        End If
        FirstTimeActive = True
        tmpMainListPrice = False
        ' tmpItemDiscount chooses the discount calculation; otherwise the markup calculation runs.
        If tmpItemDiscount = True Then
            CalculateDis()
        Else
            CalculateMark()
        End If
    End Sub
    Private Sub FrmItemPriceDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape saves before clearing the flag and closing, so edits are not dropped; F2
            ' saves and leaves the form open.
            CmdSave_Click(sender, e)
            tmptestEnter_ProcessComplete = False
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            CmdSave_Click(sender, e)
        End If
    End Sub

End Class
