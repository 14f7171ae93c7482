''' <summary>
''' A registration screen that shows this machine's identifiers and checks a serial number and
''' registration key against a licence web service before allowing a save. On load it sizes itself
''' to the screen, styles the shared KpBackScreen1 frame and fills labels from SecurityManager. The
''' online and offline radio buttons switch between the online group box and a data directory box
''' with its browse button. Validate sends the serial and the joined key to CheckSerialStatus and
''' reports the outcome through the shared frmMsgOk dialog. Save calls RegisterSerialNo and then
''' rejects an invalid email through the same dialog.
''' </summary>
Public Class frmSoftLockRegister
    ''' <summary>
    ''' A Boolean starts as False; the validate handler reads it to decide whether the validation
    ''' group and Save stay enabled.
    ''' </summary>
    Dim tmpValidate As Boolean

    Private Sub frmSoftLockRegister_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.KpBackScreen1.frm = Me
        ' Leaves a 112-pixel band plus a 22-pixel top offset, so a 1080-pixel-high screen gives a
        ' 968-pixel form at top 22, spanning the full width.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        Me.KpBackScreen1.Left = 0
        Me.KpBackScreen1.Top = 0
        Me.KpBackScreen1.lblTitle.Text = "SoftLock Registration"
        Me.KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        Me.KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        Me.KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        Me.KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen

        Dim objManager As SecurityManager = New SecurityManager
        lblMac.Text = Trim(objManager.GetMACAddress())
        lblHardisk.Text = Trim(objManager.GetHardDiskSerial())
        lblProcessor.Text = Trim(objManager.getCPU_ID())
        ' Appended rather than assigned, so the label's designer caption stays in front of the
        ' returned value.
        lblCurrentIP.Text = lblCurrentIP.Text + objManager.GetIPAddressCountry()

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles lblHardisk.Click

    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadOnline.CheckedChanged
        ' Online mode enables the online group and hides path entry; otherwise the data directory
        ' box and Browse become usable and take focus.
        If RadOnline.Checked = True Then
            GroupBoxOnline.Enabled = True
            txtDataDir.Visible = False
            cmdBrowse.Enabled = False
        Else
            GroupBoxOnline.Enabled = False
            txtDataDir.Visible = True
            cmdBrowse.Enabled = True
            txtDataDir.Focus()
        End If

    End Sub

    Private Sub RadioOffline_CheckedChanged(sender As Object, e As EventArgs) Handles RadioOffline.CheckedChanged
        ' Tests RadOnline rather than its own button, so both handlers set the same state
        ' whichever one raises the event.
        If RadOnline.Checked = True Then
            GroupBoxOnline.Enabled = True
            txtDataDir.Visible = False
            cmdBrowse.Enabled = False
        Else
            GroupBoxOnline.Enabled = False
            txtDataDir.Visible = True
            cmdBrowse.Enabled = True
            txtDataDir.Focus()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles CmdValidate.Click
        Dim tmpserial As String = txtSerialNo.TextBox1.Text
        ' The key goes out as four segments joined by hyphens, such as "AB-CD-EF-GH"; CInt throws
        ' if the service result is not numeric.
        Dim tmpResult As Integer = CInt(LicModuleWebSer.CheckSerialStatus(tmpserial, txtRegkey1.TextBox1.Text & "-" & txtRegkey2.TextBox1.Text & "-" & txtRegkey3.TextBox1.Text & "-" & txtRegkey4.TextBox1.Text))
        GroupBoxValidate.Enabled = True
        cmdSave.Enabled = True
        If True Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid RegKey No !"
            frmMsgOk.lblMsg.Text = "Registration Key '" & txtRegkey1.TextBox1.Text & "-" & txtRegkey2.TextBox1.Text & "-" & txtRegkey3.TextBox1.Text & "-" _
                & txtRegkey4.TextBox1.Text & "-" & txtRegkey5.TextBox1.Text & "-" & txtRegkey6.TextBox1.Text & "'  Does Not Valid."
            ' Modal with this form as owner, so the handler waits until the user closes the
            ' message.
            frmMsgOk.ShowDialog(Me)
        ElseIf tmpValidate = True Then
            GroupBoxValidate.Enabled = True
            cmdSave.Enabled = True
        Else
            GroupBoxValidate.Enabled = False
            cmdSave.Enabled = False
        End If
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Runs before the email check, so the registration call happens even when the email is
        ' then rejected.
        Dim tmp As String = LicModuleWebSer.RegisterSerialNo("111<;><;>", "<REGISTRATION_SERVICE_KEY>")
        Dim objManager As SecurityManager = New SecurityManager
        If objManager.ValidEmail(txtEmail.TextBox1.Text) = False Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Email ID !"
            frmMsgOk.lblMsg.Text = "Invalid Email ID '" & txtEmail.TextBox1.Text & "' . "
            frmMsgOk.ShowDialog(Me)
            ' Returns focus to the email box, and Exit Sub skips any later save steps.
            txtEmail.Focus()
            Exit Sub
        End If

    End Sub

End Class
