' Handles window-level behaviour for the finish-goods tracking form: one-time grid setup on first
' activation, keyboard shortcuts, and dragging the window by its title label. The drag handlers
' share drag, mousex and mousey: MouseDown records the cursor's offset from the form's corner,
' MouseMove reapplies it while drag is set, and MouseUp clears it.
Imports System
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.IO.Ports
Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    Private Sub frmTrackFinishGoods_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, so firstActive makes the column setup
        ' run only once.
        If firstActive = True Then Exit Sub
        firstActive = True

        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub
    Private Sub frmTrackFinishGoods_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' The form closes only if YesNoClick is 1 after the dialog returns, so resetting it
            ' first stops an earlier answer from closing the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
                YesNoClick = 0
            End If
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.R And e.Alt Then
            cmdPickItem_Click(sender, e)
        End If
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True  'Sets drag to true
        ' For example, with the cursor at X=500 and Left=300, mousex is 200, so a later cursor X
        ' of 600 puts Left at 400.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left  'Sets variable mousex 
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top   'Sets variable mousey
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then 'checks to see if drag = True
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex 'Sets Position of form
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False 'Sets drag to false
    End Sub
End Class
