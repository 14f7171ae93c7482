Public Class FrmBlendModify

    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub FrmBlendModify_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        KpBackScreen1.frm = Me
        KpBackScreen1.lblTitle.Text = "Modify Blend Production"
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
    End Sub

    ' KeyPreview is on: F2 or Alt+S is OK and Esc is Quit, as on the blend production screen.
    Private Sub FrmBlendModify_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Or (e.Alt And e.KeyCode = Keys.S) Then cmdSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then cmdQuit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Finds the blend production voucher (type 8) with this number on this date and opens it in
    ''' the blend production screen for modifying.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim rs As ADODB.Recordset
        Dim Code As Long = 0
        rs = GlobalConstant.KP_Query("Select VchCode, Dated From Tran1 where VchType = 8 and VchNo = ? order by VchCode desc", 1, Trim(txtVchNo.TextBox1.Text))
        Do While Not rs.EOF And Code = 0
            If CDate(rs.Fields("Dated").Value).Date = txtDate.TextDateBefore.Date Then Code = rs.Fields("VchCode").Value
            rs.MoveNext()
        Loop
        If Code = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Blend Production voucher with this number on this date."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtVchNo.Focus()
            Exit Sub
        End If
        FrmBlendProduction.ModVchCode = Code
        FrmBlendProduction.VchCode = Code
        FrmBlendProduction.KpBackScreen1.lblTitle.Text = "Modify Blend Production"
        FrmBlendProduction.ShowDialog(Me)
        FrmBlendProduction.Dispose()
        Me.Close()
    End Sub
End Class
