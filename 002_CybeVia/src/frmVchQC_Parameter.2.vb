' Handles keyboard shortcuts on the form: Escape asks for confirmation before closing, and Alt+S
' or F2 runs the save handler only while the save button is enabled.
Partial Public Class frmVchQC_Parameter
    Inherits System.Windows.Forms.Form

    Private Sub frmPhysicalStkTaking_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If firstActive Then Exit Sub
        firstActive = True

    End Sub

    Private Sub frmVchQC_Parameter_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' Cleared before the dialog, so the form closes only if YesNoClick is 1 once the
            ' dialog returns.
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
        ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        End If
    End Sub

End Class
