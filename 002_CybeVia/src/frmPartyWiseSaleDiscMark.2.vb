Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    Private Sub KpBackScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub

    Private Sub KpListBox7_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPIWItemGrp.Text_Change
        ' Runs on every text change, so the shared SelectVchItemGrp follows the box while typing,
        ' not only a final pick.
        GlobalConstant.SelectVchItemGrp = GlobalConstant.C_MS.MasterName2Code(txtPIWItemGrp.TextBox1.Text, 5, 0)
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click

        ' Reset before showing the prompt so a 1 left over from an earlier yes/no dialog cannot
        ' close this screen.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' The default instance is disposed once the modal dialog returns, so the next prompt gets
        ' a fresh form.
        frmMsgYesNo.Dispose()

        ' Only an answer of 1 closes the screen; any other value, including the 0 set before the
        ' prompt, keeps it open.
        If CompInfo.YesNoClick = 1 Then
            Me.Dispose()
        End If
    End Sub

End Class
