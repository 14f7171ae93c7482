' Drives the license-management screen. Load hides the form and records internet reachability. The
' first Activated fills the hardware labels and starts Timer1. Keys handle quitting and moving
' between tabs. The two radio handlers switch between online entry (serial number plus six
' registration-key boxes, with CmdValidate shown) and offline entry (the generate and validate
' request buttons). Both handlers disable and clear the executive, organisation and credential
' fields and turn off cmdSave, so each mode switch starts from an empty, unsaveable form.
Partial Public Class frmLicManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form stays transparent until Shown; the IP lookup tells the web-service handlers
    ''' whether the internet is reachable.
    ''' </summary>
    Private Sub frmLicManagement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Opacity = 0
        tempinternetcon = sm.GetIPAddressCountry()
    End Sub

    Private Sub frmLicManagement_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires again whenever the form regains focus, for example after frmMsgYesNo
        ' closes. This flag makes the setup below run only on the first activation, and nothing
        ' here resets it.
        If firsttimeactivate = True Then Exit Sub
        firsttimeactivate = True

        Timer1.Enabled = True
        lblMac.Text = tempMacAddress
        lblHardisk.Text = tempHardisk
        lblProcessor.Text = tempProcessorId
        lblCurrentIP.Text = ""

        ' Selecting tab 1 and then tab 0 leaves tab 0 selected after tab 1 has been selected once.
        TabControl1.SelectTab(1)
        TabControl1.SelectTab(0)
    End Sub

    Private Sub frmLicManagement_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' The value is reset before the dialog opens, so a 1 left over from an earlier dialog
            ' cannot close this form. Only a 1 set while this dialog was open triggers Close.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes. Disposing it here means
            ' the next use of the default instance frmMsgYesNo gets a fresh form.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Me.Close()
        End If
        ' The index bounds keep navigation within tabs 0 to 2. For example, on tab 2, F2 does
        ' nothing, and on tab 0, F1 does nothing. Escape is checked first, and it does not stop
        ' this check from running.
        If e.KeyCode = Keys.F2 And TabControl1.SelectedIndex < 2 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadOnline.CheckedChanged
        ' CheckedChanged also fires on the button being unchecked. Acting only when Checked is
        ' True means each mode's setup runs once, for the button that became selected.
        If RadOnline.Checked = True Then
            GenReqButton.Enabled = False
            ValiReqButton.Enabled = False
            KpGroup2.Enabled = True
            Label4.Enabled = True
            txtSerialNo.Enabled = True
            Label5.Enabled = True
            txtRegkey1.Enabled = True
            txtRegkey2.Enabled = True
            txtRegkey3.Enabled = True
            txtRegkey4.Enabled = True
            txtRegkey5.Enabled = True
            txtRegkey6.Enabled = True
            CmdValidate.Visible = True

            ' Focus lands on the serial-number box before the fields are cleared, so the user
            ' starts typing there.
            txtSerialNo.Focus()

            txtSerialNo.TextBox1.Text = ""
            txtRegkey1.TextBox1.Text = ""
            txtRegkey2.TextBox1.Text = ""
            txtRegkey3.TextBox1.Text = ""
            txtRegkey4.TextBox1.Text = ""
            txtRegkey5.TextBox1.Text = ""
            txtRegkey6.TextBox1.Text = ""
            ' The executive details are disabled and cleared. txtinvoicedate is disabled but its
            ' value is not reset, both here and in the offline handler.
            GrpExecutiveDet.Enabled = False
            Label38.Enabled = False
            txtInstallBy.Enabled = False
            txtInstallBy.TextBox1.Text = ""
            Label40.Enabled = False
            txtcontactno.Enabled = False
            txtcontactno.TextBox1.Text = ""
            Label41.Enabled = False
            txtinvoice.Enabled = False
            txtinvoice.TextBox1.Text = ""
            Label39.Enabled = False
            txtinvoicedate.Enabled = False

            ' Only the group box is disabled here. Its contact fields are cleared but not
            ' individually disabled.
            GroupBoxValidate.Enabled = False
            txtOrganisation.TextBox1.Text = ""
            txttradetype.TextBox1.Text = ""
            txtAddress1.TextBox1.Text = ""
            txtAddress2.TextBox1.Text = ""
            txtCity.TextBox1.Text = ""
            txtState.TextBox1.Text = ""
            txtContactPerson.TextBox1.Text = ""
            txtMobile.TextBox1.Text = ""
            txtEmail.TextBox1.Text = ""
            txtPinCode.TextBox1.Text = ""
            txtCountry.TextBox1.Text = ""
            txtdesignation.TextBox1.Text = ""
            txttelno.TextBox1.Text = ""
            GrpBoxEmailPass.Enabled = False
            Label15.Enabled = False
            txtRegistrationID.Enabled = False
            txtRegistrationID.TextBox1.Text = ""
            Label14.Enabled = False
            txtPassword.Enabled = False
            txtPassword.TextBox1.Text = ""
            Label9.Enabled = False
            txtConfirmPass.Enabled = False
            txtConfirmPass.TextBox1.Text = ""
            ' cmdSave is off after any mode switch, so this handler never leaves the form able to
            ' save.
            cmdSave.Enabled = False
        End If
    End Sub

    Private Sub RadioOffline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioOffline.CheckedChanged
        ' This mirrors the online handler with the serial and key boxes reversed. They are
        ' disabled and emptied, CmdValidate is hidden, and GenReqButton takes focus as the first
        ' offline step.
        If RadioOffline.Checked = True Then
            GenReqButton.Enabled = True
            GenReqButton.Focus()
            ValiReqButton.Enabled = True
            CmdValidate.Visible = False
            KpGroup2.Enabled = False
            Label4.Enabled = False
            txtSerialNo.Enabled = False
            txtSerialNo.TextBox1.Text = ""
            Label5.Enabled = False
            txtRegkey1.Enabled = False
            txtRegkey1.TextBox1.Text = ""
            txtRegkey2.Enabled = False
            txtRegkey2.TextBox1.Text = ""
            txtRegkey3.Enabled = False
            txtRegkey3.TextBox1.Text = ""
            txtRegkey4.Enabled = False
            txtRegkey4.TextBox1.Text = ""
            txtRegkey5.Enabled = False
            txtRegkey5.TextBox1.Text = ""
            txtRegkey6.Enabled = False
            txtRegkey6.TextBox1.Text = ""
            GrpExecutiveDet.Enabled = False
            Label38.Enabled = False
            txtInstallBy.Enabled = False
            txtInstallBy.TextBox1.Text = ""
            Label40.Enabled = False
            txtcontactno.Enabled = False
            txtcontactno.TextBox1.Text = ""
            Label41.Enabled = False
            txtinvoice.Enabled = False
            txtinvoice.TextBox1.Text = ""
            Label39.Enabled = False
            txtinvoicedate.Enabled = False
            GroupBoxValidate.Enabled = False
            txtOrganisation.TextBox1.Text = ""
            txttradetype.TextBox1.Text = ""
            txtAddress1.TextBox1.Text = ""
            txtAddress2.TextBox1.Text = ""
            txtCity.TextBox1.Text = ""
            txtState.TextBox1.Text = ""
            txtContactPerson.TextBox1.Text = ""
            txtMobile.TextBox1.Text = ""
            txtEmail.TextBox1.Text = ""
            txtPinCode.TextBox1.Text = ""
            txtCountry.TextBox1.Text = ""
            txtdesignation.TextBox1.Text = ""
            txttelno.TextBox1.Text = ""
            GrpBoxEmailPass.Enabled = False
            Label15.Enabled = False
            txtRegistrationID.Enabled = False
            txtRegistrationID.TextBox1.Text = ""
            Label14.Enabled = False
            txtPassword.Enabled = False
            txtPassword.TextBox1.Text = ""
            Label9.Enabled = False
            txtConfirmPass.Enabled = False
            txtConfirmPass.TextBox1.Text = ""
            ' Both handlers leave the same disabled, empty state below the entry boxes. Only the
            ' buttons and the serial/key section differ between modes.
            cmdSave.Enabled = False
        End If
    End Sub

End Class
