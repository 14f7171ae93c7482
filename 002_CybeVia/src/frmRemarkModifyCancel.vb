''' <summary>
''' Lets the user edit the shared remark in GlobalConstant.VchRemark: the form loads it into the
''' text box, saving (button or F2) writes the text back, and cancelling (Label4 or Escape) sets it
''' to an empty string before closing. Dragging the title label moves the form.
''' </summary>
Public Class frmRemarkModifyCancel
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer


    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        GlobalConstant.VchRemark = txtRemark.TextBox1.Text
        Me.Close()
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        ' Cancelling empties the remark rather than restoring the loaded value.
        GlobalConstant.VchRemark = ""
        Me.Close()
    End Sub

    Private Sub frmRemarkModifyCancel_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            GlobalConstant.VchRemark = ""
            Me.Close()
        End If
        ' F2 runs the same handler as the Save button.
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Records the cursor's offset from the form's corner, e.g. cursor X 500 with Left 300
        ' gives 200, so later moves keep that grip point.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Without this reset, moving over the label would keep moving the form.
        drag = False
    End Sub

    Private Sub frmRemarkModifyCancel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtRemark.TextBox1.Text = GlobalConstant.VchRemark
    End Sub
End Class
