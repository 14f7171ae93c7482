' Manages the licence window's interactive behaviour. Three radio buttons switch the third tab
' between email reset, password change and forgotten-password panels: each enables one group of
' controls and disables the others, and the email-reset and password-change radios also clear
' them. Each panel's action button sends the typed values to LicModuleWebSer and reports the
' returned string through the shared frmMsgOk dialog. Text-change handlers enable an action button
' once its required fields hold text, and every web call is gated on tempinternetcon differing
' from tempStrinternetcon. Hardware radio buttons read identifiers through SecurityManager into
' module-level values shown on labels, and a Ctrl+V handler splits a pasted 29-character key
' across six boxes.
Imports CybeVia.Cls.utility

Partial Public Class frmLicManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires on both check and uncheck; only the checked branch acts, because the radio that
    ''' becomes checked sets up every panel itself. It opens the serial/password step (KpGroup8) and
    ''' clears and disables the other two panels. It also keeps the email-entry step (KpGroup11)
    ''' locked, since cmdProceed unlocks it only after the web service accepts the credentials.
    ''' </summary>
    Private Sub RadResrtEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadResrtEmail.CheckedChanged
        If RadResrtEmail.Checked = True Then
            Me.KpGroup8.Enabled = True
            Me.Label21.Enabled = True
            KpTextBox1.TextBox1.Text = ""
            Me.KpTextBox1.Enabled = True
            KpTextBox1.Focus()
            Me.Label18.Enabled = True
            KpTextBox2.TextBox1.Text = ""
            Me.KpTextBox2.Enabled = True
            ' cmdProceed is not enabled here; KpTextBox2_Text_Change turns it on once both serial
            ' and password hold text.
            Me.Button1.Enabled = True

            Me.KpGroup11.Enabled = False
            Me.Label19.Enabled = False
            KpTextBox3.TextBox1.Text = ""
            Me.KpTextBox3.Enabled = False
            Me.CmdResetEmail.Enabled = False


            Me.KpGroup9.Enabled = False
            Me.Label22.Enabled = False
            Me.Label20.Enabled = False
            Me.Label26.Enabled = False
            Me.Label27.Enabled = False
            Me.Label28.Enabled = False
            Me.Button6.Enabled = False
            Me.Button2.Enabled = False

            KpTextBox5.TextBox1.Text = ""
            KpTextBox4.TextBox1.Text = ""
            KpTextBox6.TextBox1.Text = ""
            KpTextBox7.TextBox1.Text = ""
            KpTextBox8.TextBox1.Text = ""
            Me.KpTextBox5.Enabled = False
            Me.KpTextBox4.Enabled = False
            Me.KpTextBox6.Enabled = False
            Me.KpTextBox7.Enabled = False
            Me.KpTextBox8.Enabled = False


            Me.KpGroup10.Enabled = False
            Me.Label30.Enabled = False
            Me.Label29.Enabled = False
            Me.Button8.Enabled = False
            Me.Button7.Enabled = False

            KpTextBox10.TextBox1.Text = ""
            KpTextBox9.TextBox1.Text = ""
            Me.KpTextBox10.Enabled = False
            Me.KpTextBox9.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Opens the password-change panel (KpGroup9) and locks and clears the other three. Button6,
    ''' which submits the change, is left to KpTextBox8_Text_Change to enable once all five fields
    ''' hold text.
    ''' </summary>
    Private Sub RadResetPass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadResetPass.CheckedChanged
        If RadResetPass.Checked = True Then
            Me.KpGroup8.Enabled = False
            Me.Label21.Enabled = False
            KpTextBox1.TextBox1.Text = ""
            Me.KpTextBox1.Enabled = False
            Me.Label18.Enabled = False
            KpTextBox2.TextBox1.Text = ""
            Me.KpTextBox2.Enabled = False
            Me.cmdProceed.Enabled = False
            Me.Button1.Enabled = False


            Me.KpGroup11.Enabled = False
            Me.Label19.Enabled = False
            KpTextBox3.TextBox1.Text = ""
            Me.KpTextBox3.Enabled = False
            Me.CmdResetEmail.Enabled = False


            Me.KpGroup9.Enabled = True
            Me.Label22.Enabled = True
            Me.Label20.Enabled = True
            Me.Label26.Enabled = True
            Me.Label27.Enabled = True
            Me.Label28.Enabled = True
            Me.Button2.Enabled = True
            KpTextBox5.TextBox1.Text = ""
            Me.KpTextBox5.Enabled = True
            KpTextBox5.Focus()
            KpTextBox4.TextBox1.Text = ""
            KpTextBox6.TextBox1.Text = ""
            KpTextBox7.TextBox1.Text = ""
            KpTextBox8.TextBox1.Text = ""
            Me.KpTextBox4.Enabled = True
            Me.KpTextBox6.Enabled = True
            Me.KpTextBox7.Enabled = True
            Me.KpTextBox8.Enabled = True

            Me.KpGroup10.Enabled = False
            Me.Label30.Enabled = False
            Me.Label29.Enabled = False
            Me.Button8.Enabled = False
            Me.Button7.Enabled = False

            KpTextBox10.TextBox1.Text = ""
            KpTextBox9.TextBox1.Text = ""
            Me.KpTextBox10.Enabled = False
            Me.KpTextBox9.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the forgotten-password panel (KpGroup10) and disables the rest. Unlike the other two
    ''' radio handlers it clears no text boxes, so values typed earlier stay in the disabled fields.
    ''' Button8 stays off until KpTextBox9_Text_Change sees both serial and email.
    ''' </summary>
    Private Sub RadForgotPass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadForgotPass.CheckedChanged
        If RadForgotPass.Checked = True Then
            Me.KpGroup8.Enabled = False
            Me.Label21.Enabled = False
            Me.KpTextBox1.Enabled = False
            Me.Label18.Enabled = False
            Me.KpTextBox2.Enabled = False
            Me.cmdProceed.Enabled = False
            Me.Button1.Enabled = False


            Me.KpGroup11.Enabled = False
            Me.Label19.Enabled = False
            Me.KpTextBox3.Enabled = False
            Me.CmdResetEmail.Enabled = False


            Me.KpGroup9.Enabled = False
            Me.Label22.Enabled = False
            Me.Label20.Enabled = False
            Me.Label26.Enabled = False
            Me.Label27.Enabled = False
            Me.Label28.Enabled = False
            Me.Button6.Enabled = False
            Me.Button2.Enabled = False
            Me.KpTextBox5.Enabled = False
            Me.KpTextBox4.Enabled = False
            Me.KpTextBox6.Enabled = False
            Me.KpTextBox7.Enabled = False
            Me.KpTextBox8.Enabled = False


            Me.KpGroup10.Enabled = True
            Me.Label30.Enabled = True
            Me.Label29.Enabled = True
            Me.Button7.Enabled = True
            Me.KpTextBox10.Enabled = True
            KpTextBox10.Focus()
            Me.KpTextBox9.Enabled = True
        End If
    End Sub


    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Of the three radio handlers, only the email-reset one enables Button1; the other two disable
    ''' it.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' First step of the email change: asks the web service whether the serial and password match.
    ''' The reply is upper-cased before comparison, so "true" or "True" both pass, whereas the other
    ''' calls in this form compare against "True" or "Done" exactly. On success the email group is
    ''' unlocked, which is the only way CmdResetEmail becomes usable here.
    ''' </summary>
    Private Sub cmdProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProceed.Click
        Dim SerialNo, PassWord, strResult As String
        SerialNo = KpTextBox1.TextBox1.Text
        PassWord = KpTextBox2.TextBox1.Text

        ' Connectivity gate repeated before every web call in this form: the request is sent only
        ' when tempinternetcon differs from tempStrinternetcon; when they are equal the user sees
        ' the connection message and nothing is sent.
        If tempinternetcon <> tempStrinternetcon Then
            Cursor.Current = Cursors.WaitCursor

            strResult = LicModuleWebSer.CheckSerialNo(SerialNo, PassWord)
            Cursor.Current = Cursors.WaitCursor
            If UCase(strResult) = "TRUE" Then
                Cursor.Current = Cursors.Arrow
                KpGroup11.Enabled = True
                Label19.Enabled = True
                CmdResetEmail.Enabled = True
                KpTextBox3.Enabled = True
                KpTextBox3.Focus()
            Else
                Cursor.Current = Cursors.WaitCursor
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Invalid !"
                frmMsgOk.lblMsg.Text = "Invalid Serial No or Password . "
                ' ShowDialog(Me) blocks until the message is dismissed, so focus returns to the
                ' serial box only afterwards.
                frmMsgOk.ShowDialog(Me)
                KpTextBox1.Focus()
            End If
        Else
            Cursor.Current = Cursors.WaitCursor
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Error"
            frmMsgOk.lblMsg.Text = "Please Check Your Internet Connection. "
            frmMsgOk.ShowDialog(Me)
            KpTextBox1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Second step of the email change: sends the serial, the new email and the password, in that
    ''' argument order, to UpdateEmail. The serial and password are read again from the first-step
    ''' boxes rather than kept from cmdProceed, so editing them after the check succeeded sends the
    ''' edited values.
    ''' </summary>
    Private Sub CmdResetEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdResetEmail.Click
        Dim SerialNo, PassWord, Email, strResult As String
        SerialNo = KpTextBox1.TextBox1.Text
        PassWord = KpTextBox2.TextBox1.Text
        Email = KpTextBox3.TextBox1.Text

        If tempinternetcon <> tempStrinternetcon Then
            Cursor.Current = Cursors.WaitCursor
            strResult = LicModuleWebSer.UpdateEmail(SerialNo, Email, PassWord)
            Cursor.Current = Cursors.WaitCursor
            If strResult = "True" Then
                Cursor.Current = Cursors.Arrow
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = ""
                frmMsgOk.lblMsg.Text = "Successfully Updated ."
                frmMsgOk.ShowDialog(Me)

                ' On success the panel returns to its starting state, with fields cleared and the
                ' email group relocked, so a further change needs a fresh credential check through
                ' cmdProceed.
                KpTextBox1.TextBox1.Text = ""
                KpTextBox2.TextBox1.Text = ""
                KpTextBox3.TextBox1.Text = ""

                KpGroup11.Enabled = False
                Label19.Enabled = False
                CmdResetEmail.Enabled = False
                KpTextBox3.Enabled = False
                KpTextBox1.Focus()
            Else
                Cursor.Current = Cursors.Arrow
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Error !"
                frmMsgOk.lblMsg.Text = "Sorry Email ID is not Updated Successfully. "
                frmMsgOk.ShowDialog(Me)
                KpTextBox3.Focus()
            End If
        Else
            Cursor.Current = Cursors.Arrow
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Error"
            frmMsgOk.lblMsg.Text = "Please Check Your Internet Connection. "
            frmMsgOk.ShowDialog(Me)
            KpTextBox1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Password change. KpTextBox7 and KpTextBox8 must hold identical text before any request is
    ''' made. For example "abc1" in both passes, while any difference skips the connectivity check
    ''' and the web call entirely and sends the user to KpTextBox8. Both the new password and its
    ''' confirmation are then passed on to UpdatePassword.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim SerialNo, OldPassWord, Pass, Confirm, strResult As String
        SerialNo = KpTextBox5.TextBox1.Text
        OldPassWord = KpTextBox4.TextBox1.Text
        Pass = KpTextBox6.TextBox1.Text
        Confirm = KpTextBox7.TextBox1.Text

        If Confirm = KpTextBox8.TextBox1.Text Then
            If tempinternetcon <> tempStrinternetcon Then
                Cursor.Current = Cursors.WaitCursor
                strResult = LicModuleWebSer.UpdatePassword(SerialNo, OldPassWord, Pass, Confirm)

                Cursor.Current = Cursors.WaitCursor
                If strResult = "True" Then
                    Cursor.Current = Cursors.Arrow
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = ""
                    frmMsgOk.lblMsg.Text = "Successfully Updated. "
                    frmMsgOk.ShowDialog(Me)
                    ' Only the text is cleared; Button6's enabled state is left to
                    ' KpTextBox8_Text_Change.
                    KpTextBox5.TextBox1.Text = ""
                    KpTextBox4.TextBox1.Text = ""
                    KpTextBox6.TextBox1.Text = ""
                    KpTextBox7.TextBox1.Text = ""
                    KpTextBox8.TextBox1.Text = ""
                    KpTextBox5.Focus()
                Else
                    Cursor.Current = Cursors.Arrow
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Error !"
                    frmMsgOk.lblMsg.Text = "Sorry Password is not Updated Successfully. "
                    frmMsgOk.ShowDialog(Me)
                    KpTextBox5.Focus()
                End If
            Else
                Cursor.Current = Cursors.Arrow
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Error"
                frmMsgOk.lblMsg.Text = "Please Check Your Internet Connection. "
                frmMsgOk.ShowDialog(Me)
                KpTextBox5.Focus()
            End If
        Else
            Cursor.Current = Cursors.Arrow
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Error"
            frmMsgOk.lblMsg.Text = "Please Check Password."
            frmMsgOk.ShowDialog(Me)
            KpTextBox8.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Puts focus on the first input of the newly selected tab; any index other than 0, 1 or 2
    ''' leaves focus where it was.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            txtSerialNo.Focus()

        ElseIf TabControl1.SelectedIndex = 1 Then
            txtserno.Focus()
        ElseIf TabControl1.SelectedIndex = 2 Then
            KpTextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' One-shot: blanks the IP label and disables the timer, so the label is cleared once each time
    ''' Timer1 is enabled.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblCurrentIP.Text = ""
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Forgotten password: success requires the reply to be exactly "Done", which the dialog
    ''' reports as the password having been emailed. Any other reply is shown as an invalid
    ''' serial/email pair, and the typed values stay in place for correction.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim SerialNo, Email, strResult As String
        SerialNo = KpTextBox10.TextBox1.Text
        Email = KpTextBox9.TextBox1.Text

        If tempinternetcon <> tempStrinternetcon Then
            Cursor.Current = Cursors.WaitCursor
            strResult = LicModuleWebSer.GetRegPassword(SerialNo, Email)
            Cursor.Current = Cursors.WaitCursor
            If strResult = "Done" Then
                Cursor.Current = Cursors.Arrow
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = ""
                frmMsgOk.lblMsg.Text = "Password Send On Your Register Email ID , Please Find."
                frmMsgOk.ShowDialog(Me)
                KpTextBox10.TextBox1.Text = ""
                KpTextBox9.TextBox1.Text = ""
                KpTextBox10.Focus()
            Else
                Cursor.Current = Cursors.Arrow
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Alert!"
                frmMsgOk.lblMsg.Text = "Invalid Serial No , EmailId ."
                frmMsgOk.ShowDialog(Me)
                KpTextBox10.Focus()
            End If
        Else
            ' Unlike the other connection-failure branches, this one does not move focus.
            Cursor.Current = Cursors.Arrow
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert!"
            frmMsgOk.lblMsg.Text = "Please Check Internet Connection. "
            frmMsgOk.ShowDialog(Me)
        End If

    End Sub

    ''' <summary>
    ''' Button12 and Button10 step one tab back, Button11 and Button9 one tab forward, relative to
    ''' the current index; TabControl1_SelectedIndexChanged then focuses that tab's first field.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)

    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
    End Sub

    Private Sub txtinvoicedate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtinvoicedate.Load

    End Sub

    Private Sub txtOrganisation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrganisation.Load

    End Sub


    ''' <summary>
    ''' The three hardware radio handlers share one body, so whichever radio raises the event, every
    ''' currently checked option is re-read through a new SecurityManager. Each reading goes into a
    ''' module-level value that keeps its old contents when its radio is unchecked, so the labels
    ''' keep the last reading of each identifier. The pairing follows the code, not the names: the
    ''' hard-disk serial goes to tempMacAddress and lblMac, and the motherboard ID to tempHardisk
    ''' and lblHardisk.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioHardisk.CheckedChanged
        Dim SMgr As New SecurityManager
        If RadioHardisk.Checked = True Then
            ' Trim strips leading and trailing spaces from the returned identifier before it is
            ' stored and displayed.
            tempMacAddress = Trim(SMgr.GetHardDiskSerial)
        End If
        If RadioProcessor.Checked = True Then
            tempProcessorId = Trim(SMgr.getCPU_ID)

        End If
        If RadioMotherBoard.Checked = True Then
            tempHardisk = Trim(SMgr.GetMotherBoardID)
        End If

        lblMac.Text = tempMacAddress
        lblHardisk.Text = tempHardisk
        lblProcessor.Text = tempProcessorId

    End Sub

    ''' <summary>
    ''' Same body as RadioButton4_CheckedChanged; a change to one of the three hardware handlers has
    ''' to be repeated in the other two to keep them consistent.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioProcessor.CheckedChanged
        Dim SMgr As New SecurityManager
        If RadioHardisk.Checked = True Then
            tempMacAddress = Trim(SMgr.GetHardDiskSerial)
        End If
        If RadioProcessor.Checked = True Then
            tempProcessorId = Trim(SMgr.getCPU_ID)

        End If
        If RadioMotherBoard.Checked = True Then
            tempHardisk = Trim(SMgr.GetMotherBoardID)
        End If

        lblMac.Text = tempMacAddress
        lblHardisk.Text = tempHardisk
        lblProcessor.Text = tempProcessorId
    End Sub

    ''' <summary>
    ''' Third copy of the shared hardware-reading body, raised by RadioMotherBoard.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioMotherBoard.CheckedChanged
        Dim SMgr As New SecurityManager
        If RadioHardisk.Checked = True Then
            tempMacAddress = Trim(SMgr.GetHardDiskSerial)
        End If
        If RadioProcessor.Checked = True Then
            tempProcessorId = Trim(SMgr.getCPU_ID)

        End If
        If RadioMotherBoard.Checked = True Then
            tempHardisk = Trim(SMgr.GetMotherBoardID)
        End If

        lblMac.Text = tempMacAddress
        lblHardisk.Text = tempHardisk
        lblProcessor.Text = tempProcessorId
    End Sub

    ''' <summary>
    ''' Application.DoEvents processes pending window messages first, so the form has painted before
    ''' it is made fully opaque.
    ''' </summary>
    Private Sub frmLicManagement_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Application.DoEvents()
        Me.Opacity = 1
    End Sub

    ''' <summary>
    ''' Enables Submit only when password, serial and email each hold at least one character. It
    ''' runs only when txtpass changes, so filling txtpass before the other two leaves Submit
    ''' disabled until txtpass is edited again.
    ''' </summary>
    Private Sub txtpass_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpass.Text_Change
        If Len(txtpass.TextBox1.Text) > 0 And Len(txtserno.TextBox1.Text) > 0 And Len(txtemaild.TextBox1.Text) > 0 Then
            Submit.Enabled = True
        Else
            Submit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for cmdSurrender over serial, registered email and password, re-evaluated only
    ''' when txtregpassw changes.
    ''' </summary>
    Private Sub txtregpassw_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtregpassw.Text_Change
        If Len(txtsrno.TextBox1.Text) > 0 And Len(txtregemail.TextBox1.Text) > 0 And Len(txtregpassw.TextBox1.Text) > 0 Then
            cmdSurrender.Enabled = True
        Else
            cmdSurrender.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables cmdProceed when serial and password both hold text; it runs only on edits to
    ''' KpTextBox2, the password box.
    ''' </summary>
    Private Sub KpTextBox2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox2.Text_Change
        If Len(KpTextBox2.TextBox1.Text) > 0 And Len(KpTextBox1.TextBox1.Text) > 0 Then
            cmdProceed.Enabled = True
        Else
            cmdProceed.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' All five password-change fields must be non-empty for Button6. The check runs only when the
    ''' confirmation box KpTextBox8 changes, so editing an earlier field afterwards does not update
    ''' the button.
    ''' </summary>
    Private Sub KpTextBox8_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox8.Text_Change
        If Len(KpTextBox5.TextBox1.Text) > 0 And Len(KpTextBox4.TextBox1.Text) > 0 And Len(KpTextBox6.TextBox1.Text) > 0 And Len(KpTextBox7.TextBox1.Text) > 0 And Len(KpTextBox8.TextBox1.Text) > 0 Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables Button8 when serial and email both hold text; it runs only on edits to the email box
    ''' KpTextBox9.
    ''' </summary>
    Private Sub KpTextBox9_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox9.Text_Change
        If Len(KpTextBox10.TextBox1.Text) > 0 And Len(KpTextBox9.TextBox1.Text) > 0 Then
            Button8.Enabled = True
        Else
            Button8.Enabled = False
        End If
    End Sub

    Private Sub txtRegkey1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegkey1.Load

    End Sub


    ''' <summary>
    ''' Handles Ctrl+V in the first key box by spreading the clipboard text over all six boxes. The
    ''' trimmed text must be exactly 29 characters: six groups of four plus five single separators.
    ''' For "ABCD-EFGH-IJKL-MNOP-QRST-UVWX", Substring(0,4) gives "ABCD", Substring(5,4) gives
    ''' "EFGH", and so on up to Substring(25,4), which gives "UVWX". Characters 4, 9, 14, 19 and 24
    ''' are skipped without being checked, so any separator character is accepted. Any other length
    ''' leaves the six boxes untouched by this handler.
    ''' </summary>
    Private Sub txtRegkey1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRegkey1.Text_KeyDown
        If e.Control = True And e.KeyCode = Keys.V Then

            Dim SerialKey As String
            SerialKey = Trim(Clipboard.GetText())
            If Len(Trim(SerialKey)) = 29 Then
                txtRegkey1.TextBox1.Text = SerialKey.Substring(0, 4)
                txtRegkey2.TextBox1.Text = SerialKey.Substring(5, 4)
                txtRegkey3.TextBox1.Text = SerialKey.Substring(10, 4)
                txtRegkey4.TextBox1.Text = SerialKey.Substring(15, 4)
                txtRegkey5.TextBox1.Text = SerialKey.Substring(20, 4)
                txtRegkey6.TextBox1.Text = SerialKey.Substring(25, 4)
            End If
        End If
    End Sub

    Private Sub BtnReActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReActive.Click
    End Sub

End Class
