' Confirms quitting the labour-charges form from both the Quit button and the Escape key. Each
' path clears the shared YesNoClick flag, shows the shared yes/no dialog modally, disposes it, and
' closes the form only when YesNoClick is then 1. On activation the form selects its first tab
' only while firsttimeActive is False, then sets that flag so later activations return early.
Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Cleared before the dialog opens so that a 1 left by an earlier prompt cannot close this
        ' form when the dialog returns without an answer.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        If YesNoClick = 1 Then
            ' The caller disposes the form after ShowDialog. Any answer other than 1 leaves the form open.
            Me.Close()
        End If
    End Sub
    Private Sub frmPartyWiseSaleDiscMark_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If firsttimeActive = True Then
            Exit Sub
        End If
        firsttimeActive = True
        TabControl1.SelectTab(0)
    End Sub

    Private Sub FrmConfigLabourCharges_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
    End Sub

    Private Sub frmPartyWiseSaleDiscMark_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape gives the same quit prompt whatever FirstTime_Keypress holds, and every other key
        ' is ignored.
        If e.KeyCode = Keys.Escape And FirstTime_Keypress = False Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.Escape And FirstTime_Keypress = True Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then
                Me.Close()
            End If
        Else

        End If
    End Sub

End Class
