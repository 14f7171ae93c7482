' Checks a serial number and six-part registration key entered on the license form and reacts to
' the numeric status reported for them. The click handler first asks IsSerialExist whether the
' pair is known, then asks CheckSerialStatus for a status. For statuses 2 and 3 it fetches the
' stored record with GetActiveSerialNoDetails, splits it on "<;>" and copies its fields into the
' form's text boxes. Status 1 instead unlocks the empty entry fields so a new registration can be
' typed and saved with cmdSave. The handler reads this PC's identifiers from tempHardisk,
' tempMacAddress and tempProcessorId and writes the status to tempstatus, none of which are
' declared in this file.
Imports CybeVia.GlobalConstant

Partial Public Class frmLicManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles CmdValidate.Click despite its name. Any runtime error, such as a record with fewer
    ''' than 25 fields, jumps to ErrDesc, which ends the sub with no message and skips the cursor
    ''' reset at the end.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdValidate.Click
        On Error GoTo ErrDesc
        Dim IsSerialNOValidate As Boolean
        Dim TmpStatus As Integer
        Dim value As String
        ' temp and MyUseraa hold the same record layout. Fields 1 and 3 to 24 go into text boxes.
        ' Fields 12 to 14 are hardware values compared with this PC, and field 16 is a code naming
        ' which of them decides.
        Dim temp() As Object
        Dim MyUseraa() As Object

        Cursor.Current = Cursors.WaitCursor
        ' Clears lblCurrentIP and lets pending messages run, so the form repaints before the
        ' slower checks below.
        lblCurrentIP.Text = ""
        'validate Serial No
        Application.DoEvents()

        Cursor.Current = Cursors.WaitCursor
        Cursor.Current = Cursors.WaitCursor
        ' The six key boxes are joined with dashes, so boxes holding AB12, CD34, EF56, GH78, IJ90
        ' and KL12 give the key AB12-CD34-EF56-GH78-IJ90-KL12. The same string is rebuilt for
        ' every later call.
        IsSerialNOValidate = IsSerialExist(txtSerialNo.TextBox1.Text, txtRegkey1.TextBox1.Text & "-" & txtRegkey2.TextBox1.Text & "-" & txtRegkey3.TextBox1.Text & "-" & txtRegkey4.TextBox1.Text & "-" & txtRegkey5.TextBox1.Text & "-" & txtRegkey6.TextBox1.Text)

        Cursor.Current = Cursors.WaitCursor
        'Validate Serial No

        If IsSerialNOValidate = False Then
            ' A pair that IsSerialExist rejects stops here with focus back on the serial box, so
            ' every branch below runs only for a known pair.
            frmMsgOk.lblTitle.Text = "Invalid Key"
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblMsg.Text = "Invalid Serial No. or Registration key . "
            frmMsgOk.ShowDialog(Me)
            txtSerialNo.Focus()
            Exit Sub
        End If
        If IsSerialNOValidate = True Then

            Cursor.Current = Cursors.WaitCursor
            ' Statuses 1, 2, 3 and 5 are handled below. Any other value falls through to the
            ' cursor reset with nothing enabled or filled.
            TmpStatus = CheckSerialStatus(txtSerialNo.TextBox1.Text, txtRegkey1.TextBox1.Text & "-" & txtRegkey2.TextBox1.Text & "-" & txtRegkey3.TextBox1.Text & "-" & txtRegkey4.TextBox1.Text & "-" & txtRegkey5.TextBox1.Text & "-" & txtRegkey6.TextBox1.Text)
            Cursor.Current = Cursors.WaitCursor
            ' Keeps the status in tempstatus, which is declared outside this sub and so outlives
            ' the click.
            tempstatus = TmpStatus

            'Check Serial and Registration Key Status
            If TmpStatus = 2 Then
                ' Status 2 means the pair is registered with another computer. After the warning,
                ' the stored record is fetched so the form can show it if this PC turns out to
                ' match it.
                Cursor.Current = Cursors.Arrow
                frmMsgOk.lblTitle.Text = "Warning"
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblMsg.Text = "This Serial Number is Already Registered with any other computer. "
                frmMsgOk.ShowDialog(Me)
                ' The wait cursor is set again after each dialog and server call because
                ' Cursor.Current reverts once messages are processed.
                Cursor.Current = Cursors.WaitCursor
                value = GetActiveSerialNoDetails(txtSerialNo.TextBox1.Text, txtRegkey1.TextBox1.Text & "-" & txtRegkey2.TextBox1.Text & "-" & txtRegkey3.TextBox1.Text & "-" & txtRegkey4.TextBox1.Text & "-" & txtRegkey5.TextBox1.Text & "-" & txtRegkey6.TextBox1.Text)
                Cursor.Current = Cursors.WaitCursor
                temp = Split(value, "<;>")
                ' Field 16 chooses which identifier decides whether the form is filled. H1
                ' compares field 12 with tempHardisk, M1 compares field 13 with tempMacAddress and
                ' P1 compares field 14 with tempProcessorId. Any other code fills nothing.
                If temp(16) = "H1" Then
                    If tempHardisk = temp(12) Then
                        RadioMotherBoard.Checked = True
                        txtInstallBy.TextBox1.Text = temp(18)
                        txtcontactno.TextBox1.Text = temp(19)
                        txtinvoice.TextBox1.Text = temp(20)
                        txtinvoicedate.TextBox1.Text = temp(21)
                        txtOrganisation.TextBox1.Text = temp(3)
                        txttradetype.TextBox1.Text = temp(22)
                        txtAddress1.TextBox1.Text = temp(4)
                        txtAddress2.TextBox1.Text = temp(5)
                        txtCity.TextBox1.Text = temp(7)
                        txtState.TextBox1.Text = temp(8)
                        txtContactPerson.TextBox1.Text = temp(11)
                        txtMobile.TextBox1.Text = temp(10)
                        txtEmail.TextBox1.Text = temp(17)
                        txtPinCode.TextBox1.Text = temp(6)
                        txtCountry.TextBox1.Text = temp(9)
                        txtdesignation.TextBox1.Text = temp(23)
                        txttelno.TextBox1.Text = temp(24)
                        txtRegistrationID.TextBox1.Text = temp(1)
                        ' The stored password is not shown; the box gets a fixed mask string
                        ' instead.
                        txtPassword.TextBox1.Text = "***************"
                    End If
                    Cursor.Current = Cursors.Arrow
                ElseIf temp(16) = "M1" Then
                    If tempMacAddress = temp(13) Then
                        RadioHardisk.Checked = True
                        txtInstallBy.TextBox1.Text = temp(18)
                        txtcontactno.TextBox1.Text = temp(19)
                        txtinvoice.TextBox1.Text = temp(20)
                        txtinvoicedate.TextBox1.Text = temp(21)
                        txtOrganisation.TextBox1.Text = temp(3)
                        txttradetype.TextBox1.Text = temp(22)
                        txtAddress1.TextBox1.Text = temp(4)
                        txtAddress2.TextBox1.Text = temp(5)
                        txtCity.TextBox1.Text = temp(7)
                        txtState.TextBox1.Text = temp(8)
                        txtContactPerson.TextBox1.Text = temp(11)
                        txtMobile.TextBox1.Text = temp(10)
                        txtEmail.TextBox1.Text = temp(17)
                        txtPinCode.TextBox1.Text = temp(6)
                        txtCountry.TextBox1.Text = temp(9)
                        txtdesignation.TextBox1.Text = temp(23)
                        txttelno.TextBox1.Text = temp(24)
                        txtRegistrationID.TextBox1.Text = temp(1)
                        txtPassword.TextBox1.Text = "***************"
                    End If
                    Cursor.Current = Cursors.Arrow
                ElseIf temp(16) = "P1" Then
                    If tempProcessorId = temp(14) Then
                        RadioProcessor.Checked = True
                        txtInstallBy.TextBox1.Text = temp(18)
                        txtcontactno.TextBox1.Text = temp(19)
                        txtinvoice.TextBox1.Text = temp(20)
                        txtinvoicedate.TextBox1.Text = temp(21)
                        txtOrganisation.TextBox1.Text = temp(3)
                        txttradetype.TextBox1.Text = temp(22)
                        txtAddress1.TextBox1.Text = temp(4)
                        txtAddress2.TextBox1.Text = temp(5)
                        txtCity.TextBox1.Text = temp(7)
                        txtState.TextBox1.Text = temp(8)
                        txtContactPerson.TextBox1.Text = temp(11)
                        txtMobile.TextBox1.Text = temp(10)
                        txtEmail.TextBox1.Text = temp(17)
                        txtPinCode.TextBox1.Text = temp(6)
                        txtCountry.TextBox1.Text = temp(9)
                        txtdesignation.TextBox1.Text = temp(23)
                        txttelno.TextBox1.Text = temp(24)
                        txtRegistrationID.TextBox1.Text = temp(1)
                        txtPassword.TextBox1.Text = "***************"
                    End If
                    Cursor.Current = Cursors.Arrow
                End If
                ' This check accepts a match on any of the three identifiers, not only the one
                ' field 16 names. For example, if field 16 is H1, the disk value differs and the
                ' MAC value matches field 13, no fields were filled above, yet no Wrong PC message
                ' appears.
                If tempHardisk = temp(12) Or tempMacAddress = temp(13) Or tempProcessorId = temp(14) Then
                Else
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblMsg.Text = "Wrong PC . "
                    frmMsgOk.ShowDialog(Me)
                    Cursor.Current = Cursors.Arrow
                End If
            Else
                If TmpStatus = 1 Then
                    Cursor.Current = Cursors.Arrow
                    ' Status 1 loads no record. The installer, invoice and login groups are
                    ' enabled empty and focus goes to the installer box, so a new registration can
                    ' be entered and saved.
                    GrpExecutiveDet.Enabled = True
                    Label38.Enabled = True
                    txtInstallBy.Enabled = True
                    txtInstallBy.Focus()
                    Label40.Enabled = True
                    txtcontactno.Enabled = True
                    Label41.Enabled = True
                    txtinvoice.Enabled = True
                    Label39.Enabled = True
                    txtinvoicedate.Enabled = True

                    GroupBoxValidate.Enabled = True
                    GrpBoxEmailPass.Enabled = True
                    Label15.Enabled = True
                    Label14.Enabled = True
                    Label9.Enabled = True
                    txtRegistrationID.Enabled = True
                    txtPassword.Enabled = True
                    txtConfirmPass.Enabled = True
                    cmdSave.Enabled = True
                Else
                    If TmpStatus = 3 Then
                        Cursor.Current = Cursors.Arrow
                        ' Status 3 shows the success message, then loads the stored record into
                        ' the same boxes as status 2 without any hardware comparison. Only the
                        ' login fields and Save are enabled, and the password box is left for the
                        ' user.
                        frmMsgOk.MsgImg.Image = My.Resources.smile

                        frmMsgOk.lblMsg.Text = "Serial Key Details Validated Sucessfully."
                        frmMsgOk.ShowDialog(Me)

                        value = GetActiveSerialNoDetails(txtSerialNo.TextBox1.Text, txtRegkey1.TextBox1.Text & "-" & txtRegkey2.TextBox1.Text & "-" & txtRegkey3.TextBox1.Text & "-" & txtRegkey4.TextBox1.Text & "-" & txtRegkey5.TextBox1.Text & "-" & txtRegkey6.TextBox1.Text)
                        Cursor.Current = Cursors.WaitCursor
                        MyUseraa = Split(value, "<;>")

                        txtInstallBy.TextBox1.Text = MyUseraa(18)
                        txtcontactno.TextBox1.Text = MyUseraa(19)
                        txtinvoice.TextBox1.Text = MyUseraa(20)
                        txtinvoicedate.TextBox1.Text = MyUseraa(21)
                        txtOrganisation.TextBox1.Text = MyUseraa(3)
                        txttradetype.TextBox1.Text = MyUseraa(22)
                        txtAddress1.TextBox1.Text = MyUseraa(4)
                        txtAddress2.TextBox1.Text = MyUseraa(5)
                        txtCity.TextBox1.Text = MyUseraa(7)
                        txtState.TextBox1.Text = MyUseraa(8)
                        txtContactPerson.TextBox1.Text = MyUseraa(11)
                        txtMobile.TextBox1.Text = MyUseraa(10)
                        txtEmail.TextBox1.Text = MyUseraa(17)
                        txtPinCode.TextBox1.Text = MyUseraa(6)
                        txtCountry.TextBox1.Text = MyUseraa(9)
                        txtdesignation.TextBox1.Text = MyUseraa(23)
                        txttelno.TextBox1.Text = MyUseraa(24)
                        txtRegistrationID.TextBox1.Text = MyUseraa(1)
                        GrpBoxEmailPass.Enabled = True
                        Label15.Enabled = True
                        Label14.Enabled = True
                        Label9.Enabled = True
                        txtRegistrationID.Enabled = True
                        txtPassword.Enabled = True
                        txtConfirmPass.Enabled = True
                        txtRegistrationID.Focus()

                        cmdSave.Enabled = True
                    Else
                        ' Status 5 only shows the blocked message; nothing on the form is enabled
                        ' or filled.
                        If TmpStatus = 5 Then
                            frmMsgOk.MsgImg.Image = My.Resources.cry
                            frmMsgOk.lblMsg.Text = "Serial Number and Registration Key is Blocked."
                            frmMsgOk.ShowDialog(Me)
                        End If
                    End If
                End If
            End If
        Else
            GroupBoxValidate.Enabled = False
            cmdSave.Enabled = False
        End If

        Cursor.Current = Cursors.WaitCursor
        ' Restores the arrow cursor on every path that gets past the first check without an error.
        Cursor.Current = Cursors.Arrow
        Exit Sub
ErrDesc:
    End Sub

    ''' <summary>
    ''' Closes the form without saving anything that was entered.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
End Class
