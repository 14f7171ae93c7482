' Collects customer, executive and machine details for a licence request, and runs two server-side
' licence actions: surrendering a serial number and requesting a softlock licence. encoding joins
' the request fields into one positional "<;>"-delimited string, encrypts it with EncryptDecriptVB
' and writes the result as DollarLicence.Req under temPath. GenReqButton_Click prepares that path
' by enabling and clearing the inputs encoding later reads. The surrender and softlock handlers
' send the typed serial, email and password to LicModuleWebSer after an online check on the shared
' tempinternetcon and tempStrinternetcon values, and treat only the reply "Done" as success. Leave
' and text-change handlers check single boxes and steer focus, and three radio-button handlers
' switch which action panel is enabled, clearing the panels they turn off.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System
Imports System.IO
Imports System.Text
Imports System.Net.Mail
Imports System.Math
Imports System.Management
Partial Public Class frmLicManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This Function Create DollarLicence.Req File with user detail
    '''  </summary>

    Sub encoding()
        ' Reads every input straight from the text boxes, with no checks of its own, so the only
        ' checks are whatever the Leave handlers enforced while the user typed. On success it
        ' shows a confirmation and closes the form. If the request file is already present it
        ' writes nothing and shows no message.
        Cursor.Current = Cursors.WaitCursor
        Dim enc As EncryptDecriptVB
        Dim Data As String
        Dim Data1 As String
        Dim sw As IO.StreamWriter
        Dim Exepath As String
        Dim RegKey As String
        Dim Path As String
        Dim LicType, SerialNo, RegKeyType As String
        Dim OrganisationName, Address1, Address2, Address3 As String
        Dim PCMacAddress, PCProcessorId, PCHardDisk As String
        Dim InstallType, InstallCode, Reg_ID, PassWord, ConfirmPass As String
        Dim Mobile, ContactPerson, Email As String
        Dim PinCode, Country, State, City As String
        Dim ExpiryDate, Date_of_Installation As String
        Dim TradeType As String
        Dim ExecutiveName, ContactNo, InvoiceNo, InvoiceDate As String
        Dim Designation As String
        Dim TelNo As String
        Dim P1, P2, P3, P4, P5, P6 As String
        SerialNo = txtSerialNo.TextBox1.Text
        ' Joins the six key boxes with hyphens in a fixed order. For example, "ABCD", "EFGH",
        ' "IJKL", "MNOP", "QRST" and "UVWX" give "ABCD-EFGH-IJKL-MNOP-QRST-UVWX". Six empty boxes
        ' still give "-----", because the hyphens are added whatever the box contents.
        RegKey = txtRegkey1.TextBox1.Text & "-" & txtRegkey2.TextBox1.Text & "-" & txtRegkey3.TextBox1.Text & "-" & txtRegkey4.TextBox1.Text & "-" & txtRegkey5.TextBox1.Text & "-" & txtRegkey6.TextBox1.Text
        ' "H1" is the fallback, so if none of the three radio buttons is checked the request still
        ' carries the hard-disk code. Otherwise the ElseIf chain takes the first checked button,
        ' testing the motherboard first.
        RegKeyType = "H1"
        If RadioMotherBoard.Checked = True Then
            RegKeyType = "M1"
        ElseIf RadioHardisk.Checked = True Then
            RegKeyType = "H1"
        ElseIf RadioProcessor.Checked = True Then
            RegKeyType = "P1"
        End If
        ' InstallCode is taken from the box whose Leave handler asks for an executive name, so
        ' that name fills the InstallCode slot of the request.
        InstallCode = txtInstallBy.TextBox1.Text
        ContactNo = txtcontactno.TextBox1.Text
        InvoiceNo = txtinvoice.TextBox1.Text
        InvoiceDate = txtinvoicedate.TextBox1.Text
        OrganisationName = txtOrganisation.TextBox1.Text
        TradeType = txttradetype.TextBox1.Text
        Address1 = txtAddress1.TextBox1.Text
        Address2 = txtAddress2.TextBox1.Text
        City = txtCity.TextBox1.Text
        State = txtState.TextBox1.Text
        ContactPerson = txtContactPerson.TextBox1.Text
        Mobile = txtMobile.TextBox1.Text
        Email = txtEmail.TextBox1.Text
        PinCode = txtPinCode.TextBox1.Text
        Country = txtCountry.TextBox1.Text
        Designation = txtdesignation.TextBox1.Text
        TelNo = txttelno.TextBox1.Text
        Reg_ID = txtRegistrationID.TextBox1.Text
        PassWord = txtPassword.TextBox1.Text
        ConfirmPass = txtConfirmPass.TextBox1.Text


        Cursor.Current = Cursors.WaitCursor

        ' Data1 is blanked here because the concatenation below uses it twice as placeholder
        ' fields. Those two slots are therefore always empty in the request, and Data1 is reused
        ' afterwards for the encrypted text.
        Data1 = ""

        ' Builds 27 unnamed fields separated by 26 "<;>" markers, so each field is known only by
        ' its position. Adding, removing or moving a field shifts every later one, and any typed
        ' value containing "<;>" would split into two fields. The three hardware values come from
        ' tempHardisk, tempMacAddress and tempProcessorId, which are read here but not set
        ' anywhere in this code.
        Data = SerialNo & "<;>" & RegKey & "<;>" & Reg_ID & "<;>" & PassWord & "<;>" & OrganisationName & "<;>" & Address1 & "<;>" & Address2 & "<;>" & PinCode & "<;>" & City & "<;>" & State & "<;>" & Country & "<;>" & Mobile & "<;>" & ContactPerson & "<;>" & tempHardisk & "<;>" & tempMacAddress & "<;>" & tempProcessorId & "<;>" & Data1 & "<;>" & Data1 & "<;>" & RegKeyType & "<;>" & Email & "<;>" & InstallCode & "<;>" & ContactNo & "<;>" & InvoiceNo & "<;>" & InvoiceDate & "<;>" & TradeType & "<;>" & Designation & "<;>" & TelNo
        enc = New EncryptDecriptVB("")
        ' The whole payload is encrypted in one call. Only the string EncryptData returns is
        ' written to disk; the plain Data string is not saved.
        Data1 = enc.EncryptData(Data)

        ' The file name is fixed, so a folder can hold only one pending request at a time.
        Path = temPath & "\" & "DollarLicence.Req "
        ' An existing request file blocks generation. The handler just moves focus back to the
        ' serial number, so the old file has to be removed before a new one can be written.
        If System.IO.File.Exists(Path) = True Then
            txtSerialNo.Focus()
        Else
            Cursor.Current = Cursors.Arrow
            ' The writer is closed before the message appears, so the text is flushed to disk by
            ' the time the user sees "File Is Generated".
            sw = New StreamWriter(Path)
            sw.Write(Data1)
            sw.Close()
            ' frmMsgOk is one shared dialog. Every caller sets the image, title and message before
            ' ShowDialog so that no text from an earlier alert carries over.
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "File Is Generated "
            frmMsgOk.lblMsg.Text = Path & "File Is Generated "
            frmMsgOk.ShowDialog(Me)
            Close()
        End If
    End Sub
    ''' <summary>
    ''' Although named for browsing, this handler runs on ValiReqButton. It locks the request-entry
    ''' controls, blanks the customer and key fields, then opens frmValidateWindow as a modal dialog
    ''' owned by this form.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValiReqButton.Click

        GroupBoxValidate.Enabled = False
        KpGroup2.Enabled = False
        Label4.Enabled = False
        txtSerialNo.Enabled = False
        Label5.Enabled = False
        txtRegkey1.Enabled = False
        txtRegkey2.Enabled = False
        txtRegkey3.Enabled = False
        txtRegkey4.Enabled = False
        txtRegkey5.Enabled = False
        txtRegkey6.Enabled = False
        CmdValidate.Visible = False
        GenReqButton.Enabled = False
        ValiReqButton.Enabled = False
        GroupBoxValidate.Enabled = False
        cmdSave.Enabled = False
        ' These boxes get a single space rather than "", and their Leave handlers test only for
        ' exactly "". A blanked box therefore does not raise a "Please Enter" alert if focus
        ' passes through it.
        txtOrganisation.TextBox1.Text = " "
        txtAddress1.TextBox1.Text = " "
        txtAddress2.TextBox1.Text = " "
        txtCountry.TextBox1.Text = " "
        txtState.TextBox1.Text = " "
        txtCity.TextBox1.Text = " "
        txtPinCode.TextBox1.Text = " "
        txtContactPerson.TextBox1.Text = " "
        txtMobile.TextBox1.Text = " "
        txtRegistrationID.TextBox1.Text = " "
        txtPassword.TextBox1.Text = " "
        ' Clearing the key boxes to "" gives a length of 0, so their text-change handlers, which
        ' act only at length 4, do not move focus during the reset.
        txtSerialNo.TextBox1.Text = ""
        txtRegkey1.TextBox1.Text = ""
        txtRegkey2.TextBox1.Text = ""
        txtRegkey3.TextBox1.Text = ""
        txtRegkey4.TextBox1.Text = ""
        txtRegkey5.TextBox1.Text = ""
        txtRegkey6.TextBox1.Text = ""

        ' ShowDialog blocks until the validate window closes. Nothing after it re-enables the
        ' controls locked above.
        frmValidateWindow.ShowDialog(Me)


    End Sub

    ''' <summary>
    ''' Switches the form into request-entry mode. It enables the serial, key, executive, customer
    ''' and registration inputs, clears them to "", and finally enables cmdSave. Because the fields
    ''' end up truly empty rather than a space, each required box's Leave handler will alert if the
    ''' user tabs past it.
    ''' </summary>
    Private Sub GenReqButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenReqButton.Click
        CmdValidate.Visible = False

        KpGroup2.Enabled = True
        Label4.Enabled = True
        txtSerialNo.Enabled = True
        txtSerialNo.TextBox1.Text = ""
        txtSerialNo.Focus()
        Label5.Enabled = True
        txtRegkey1.Enabled = True
        txtRegkey1.TextBox1.Text = ""
        txtRegkey2.Enabled = True
        txtRegkey2.TextBox1.Text = ""
        txtRegkey3.Enabled = True
        txtRegkey3.TextBox1.Text = ""
        txtRegkey4.Enabled = True
        txtRegkey4.TextBox1.Text = ""
        txtRegkey5.Enabled = True
        txtRegkey5.TextBox1.Text = ""
        txtRegkey6.Enabled = True
        txtRegkey6.TextBox1.Text = ""

        GrpExecutiveDet.Enabled = True

        Label38.Enabled = True
        txtInstallBy.Enabled = True
        txtInstallBy.TextBox1.Text = ""
        Label40.Enabled = True
        txtcontactno.Enabled = True
        txtcontactno.TextBox1.Text = ""
        Label41.Enabled = True
        txtinvoice.Enabled = True
        txtinvoice.TextBox1.Text = ""
        Label39.Enabled = True
        txtinvoicedate.Enabled = True

        GroupBoxValidate.Enabled = True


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

        GrpBoxEmailPass.Enabled = True
        Label15.Enabled = True
        txtRegistrationID.Enabled = True
        txtRegistrationID.TextBox1.Text = ""
        Label14.Enabled = True
        txtPassword.Enabled = True

        txtPassword.TextBox1.Text = ""
        Label9.Enabled = True
        txtConfirmPass.Enabled = True
        txtConfirmPass.TextBox1.Text = ""
        cmdSave.Enabled = True

    End Sub

    ''' <summary>
    ''' Checks the address with SecurityManager.ValidEmail. On failure it alerts and pulls focus
    ''' back, so the user stays in the email box. On success the address becomes the default
    ''' registration ID.
    ''' </summary>
    Private Sub txtEmail_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Leave
        Dim EmailFlag As Boolean
        Dim sc As SecurityManager
        sc = New SecurityManager
        EmailFlag = sc.ValidEmail(txtEmail.TextBox1.Text)
        If EmailFlag = False Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Invalid Email ID '" & txtEmail.TextBox1.Text & "'.  "
            frmMsgOk.ShowDialog(Me)
            txtEmail.Focus()
        Else
            If txtRegistrationID.TextBox1.Text = "" Or refreshTest = True Then
                txtRegistrationID.Focus()
                txtRegistrationID.TextBox1.Text = txtEmail.TextBox1.Text
            End If

        End If
    End Sub
    ''' <summary>
    ''' Uses the surrender panel's serial, registered email and password. When tempinternetcon
    ''' equals tempStrinternetcon the connection is treated as offline and no request is sent. A
    ''' failed reply keeps the typed values and returns focus to the serial box, so the user can
    ''' correct one field and retry.
    ''' </summary>
    Private Sub cmdSurrender_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSurrender.Click
        ' The licence server decides; only its "Done" reply counts as a surrendered key.
        If tempinternetcon = tempStrinternetcon Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert!"
            frmMsgOk.lblMsg.Text = "Please Check Internet Connection ."
            frmMsgOk.ShowDialog(Me)
            Exit Sub
        End If
        ' The wait cursor covers only the web-service call, which runs on the UI thread, so the
        ' form does not respond until the call returns.
        Cursor.Current = Cursors.WaitCursor
        Dim ReqData As String = LicModuleWebSer.SurrenderSerialNo(txtsrno.TextBox1.Text, txtregemail.TextBox1.Text, txtregpassw.TextBox1.Text)
        Cursor.Current = Cursors.Arrow
        If ReqData = "Done" Then
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = ""
            frmMsgOk.lblMsg.Text = "Your Serial No. is Surrendered Succesfully ."
            frmMsgOk.ShowDialog(Me)
            Me.Close()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert!"
            frmMsgOk.lblMsg.Text = "Invalid Serial No , EmailId or Password ."
            frmMsgOk.ShowDialog(Me)
            txtsrno.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sends the softlock panel's serial, email and password to GetSoftlockLicenceFile. The same
    ''' offline test as surrender is used, here negated so the online case comes first. This code
    ''' never receives the response file itself; the user is only told to collect it by email.
    ''' </summary>
    Private Sub Submit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Submit.Click
        Dim sno As String
        Dim emailid As String
        Dim pass As String
        sno = txtserno.TextBox1.Text
        emailid = txtemaild.TextBox1.Text
        pass = txtpass.TextBox1.Text
        Dim ReqData As String
        If Not tempinternetcon = tempStrinternetcon Then
            Cursor.Current = Cursors.WaitCursor
            ReqData = LicModuleWebSer.GetSoftlockLicenceFile(sno, emailid, pass)
            ' The wait cursor stays on after the call returns, and each branch below resets it to
            ' the arrow before showing its dialog.
            Cursor.Current = Cursors.WaitCursor
            ' Any reply other than exactly "Done", including an empty or differently cased one,
            ' takes the failure branch.
            If ReqData = "Done" Then
                Cursor.Current = Cursors.Arrow
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = ""
                frmMsgOk.lblMsg.Text = "Congratulation your Softlock Licence Generate Succesfully . Please Check Your Email To Find Response(.Res) File. "
                ' The two dialogs are modal and shown one after the other, so the second
                ' instruction appears only after the first is dismissed.
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = ""
                frmMsgOk.lblMsg.Text = "Please Place Response file where CybeVia.exe exist. "
                frmMsgOk.ShowDialog(Me)


                ' The boxes are cleared before the form closes, so if the same form instance is
                ' shown again it opens with empty boxes.
                txtserno.TextBox1.Text = ""
                txtemaild.TextBox1.Text = ""
                txtpass.TextBox1.Text = ""
                Me.Close()

            Else
                Cursor.Current = Cursors.Arrow
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Alert!"
                frmMsgOk.lblMsg.Text = "Invalid Serial No , EmailId or Password ."
                frmMsgOk.ShowDialog(Me)
                ' Unlike a failed surrender, a failed softlock request wipes all three inputs, so
                ' the user must type them all again.
                txtserno.TextBox1.Text = ""
                txtemaild.TextBox1.Text = ""
                txtpass.TextBox1.Text = ""
                txtserno.Focus()
            End If
        Else
            Cursor.Current = Cursors.Arrow
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert!"
            frmMsgOk.lblMsg.Text = "Please Check Internet Connection ."
            frmMsgOk.ShowDialog(Me)
        End If
    End Sub
    ''' <summary>
    ''' Applies the same ValidEmail check to the surrender panel's email box. A valid address leaves
    ''' focus wherever the user moved it.
    ''' </summary>
    Private Sub txtregemail_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtregemail.Leave
        Dim emailFlag As Boolean
        Dim sc As SecurityManager
        sc = New SecurityManager
        emailFlag = sc.ValidEmail(txtregemail.TextBox1.Text)
        If emailFlag = False Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"

            frmMsgOk.lblMsg.Text = "Invalid Email ID '" & txtregemail.TextBox1.Text & "'.  "
            frmMsgOk.ShowDialog(Me)
            txtregemail.Focus()
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Applies the same ValidEmail check to the softlock panel's email box.
    ''' </summary>
    Private Sub txtemaild_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim emailFlag As Boolean
        Dim sc As SecurityManager
        sc = New SecurityManager
        emailFlag = sc.ValidEmail(txtemaild.TextBox1.Text)
        If emailFlag = False Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"

            frmMsgOk.lblMsg.Text = "Invalid Email ID '" & txtemaild.TextBox1.Text & "'.  "
            frmMsgOk.ShowDialog(Me)
            txtemaild.Focus()
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Applies the same ValidEmail check to KpTextBox3's text, pulling focus back on failure.
    ''' </summary>
    Private Sub tKpTextBox3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpTextBox3.Leave
        Dim emailFlag As Boolean
        Dim sc As SecurityManager
        sc = New SecurityManager
        emailFlag = sc.ValidEmail(KpTextBox3.TextBox1.Text)
        If emailFlag = False Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Invalid Email ID '" & KpTextBox3.TextBox1.Text & "'.  "
            frmMsgOk.ShowDialog(Me)
            KpTextBox3.Focus()
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Applies the same ValidEmail check to KpTextBox4's text, pulling focus back on failure.
    ''' </summary>
    Private Sub KpTextBox4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpTextBox4.Leave
        Dim emailFlag As Boolean
        Dim sc As SecurityManager
        sc = New SecurityManager
        emailFlag = sc.ValidEmail(KpTextBox4.TextBox1.Text)
        If emailFlag = False Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Invalid Email ID '" & KpTextBox4.TextBox1.Text & "'.  "
            frmMsgOk.ShowDialog(Me)
            KpTextBox4.Focus()
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Each of these required-field Leave handlers rejects only an exactly empty string, so text of
    ''' spaces passes. Calling Focus from inside Leave pulls the cursor back, which keeps the user
    ''' in the box until it holds some text.
    ''' </summary>
    Private Sub txtOrganisation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrganisation.Leave

        If txtOrganisation.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert  !"
            frmMsgOk.lblMsg.Text = "Please Enter Organization. "
            frmMsgOk.ShowDialog(Me)
            txtOrganisation.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Only the first address line gets this check.
    ''' </summary>
    Private Sub txtAddress1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddress1.Leave
        If txtAddress1.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Please Enter Address. "
            frmMsgOk.ShowDialog(Me)
            txtAddress1.Focus()
        Else
            Return
        End If

    End Sub

    ''' <summary>
    ''' The executive name typed here is what encoding sends in the InstallCode slot.
    ''' </summary>
    Private Sub txtInstallBy_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInstallBy.Leave
        If txtInstallBy.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert  !"
            frmMsgOk.lblMsg.Text = "Please Enter Executive Name. "
            frmMsgOk.ShowDialog(Me)
            txtInstallBy.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Same empty-only check for the invoice number, which fills the InvoiceNo slot of the request.
    ''' </summary>
    Private Sub txtinvoice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinvoice.Leave
        If txtinvoice.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert  !"
            frmMsgOk.lblMsg.Text = "Please Enter Invoice Number. "
            frmMsgOk.ShowDialog(Me)
            txtinvoice.Focus()
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Same empty-only check for the state.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave
        If txtState.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert  !"
            frmMsgOk.lblMsg.Text = "Please Enter State. "
            frmMsgOk.ShowDialog(Me)
            txtState.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Same empty-only check for the country.
    ''' </summary>
    Private Sub txtCountry_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountry.Leave
        If txtCountry.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert  !"
            frmMsgOk.lblMsg.Text = "Please Enter Country. "
            frmMsgOk.ShowDialog(Me)
            txtCountry.Focus()
        Else
            Return
        End If

    End Sub

    ''' <summary>
    ''' Same empty-only check for the contact person's name.
    ''' </summary>
    Private Sub txtContactPerson_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContactPerson.Leave
        If txtContactPerson.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert  !"
            frmMsgOk.lblMsg.Text = "Please Enter Contact Person Name. "
            frmMsgOk.ShowDialog(Me)
            txtContactPerson.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Checks only that the mobile box is non-empty; digits and length are not tested.
    ''' </summary>
    Private Sub txtMobile_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMobile.Leave
        If txtMobile.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Please Enter Mobile No. "
            frmMsgOk.ShowDialog(Me)
            txtMobile.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Same empty-only check for the designation.
    ''' </summary>
    Private Sub txtdesignation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdesignation.Leave
        If txtdesignation.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Please Enter Designation. "
            frmMsgOk.ShowDialog(Me)
            txtdesignation.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Same empty-only check. The email Leave handler usually fills this box first, so the check
    ''' catches only a user who clears it.
    ''' </summary>
    Private Sub txtRegistrationID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRegistrationID.Leave
        If txtRegistrationID.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Please Enter RegistrationID. "
            frmMsgOk.ShowDialog(Me)
            txtRegistrationID.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Same empty-only check for the password, which encoding places in the fourth field of the
    ''' request.
    ''' </summary>
    Private Sub txtPassword_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.Leave
        If txtPassword.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Please Enter Password. "
            frmMsgOk.ShowDialog(Me)
            txtPassword.Focus()
        Else
            Return
        End If

    End Sub

    ''' <summary>
    ''' Tests only that the box is non-empty. On any text it sends focus straight to cmdSave, which
    ''' ends the entry sequence.
    ''' </summary>
    Private Sub txtConfirmPass_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfirmPass.Leave
        If txtConfirmPass.TextBox1.Text = "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Please Re-Enter Password. "
            frmMsgOk.ShowDialog(Me)
            txtConfirmPass.Focus()
        Else
            cmdSave.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Always jumps to the organisation box whatever the tab order says. The invoice date itself
    ''' gets no check.
    ''' </summary>
    Private Sub txtinvoicedate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinvoicedate.Leave
        txtOrganisation.Focus()
    End Sub

    ''' <summary>
    ''' Auto-advances once the box reaches exactly four characters. "ABC" stays put and "ABCD" jumps
    ''' to the next box. A fifth typed character (length 5) does not jump again, and pasting longer
    ''' text skips the jump entirely.
    ''' </summary>
    Private Sub txtRegkey1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegkey1.Text_Change
        If Len(txtRegkey1.TextBox1.Text) = 4 Then
            txtRegkey2.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Same four-character advance, from the second key box to the third.
    ''' </summary>
    Private Sub txtRegkey2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegkey2.Text_Change
        If Len(txtRegkey2.TextBox1.Text) = 4 Then
            txtRegkey3.Focus()
        Else
            Return
        End If

    End Sub

    ''' <summary>
    ''' Same four-character advance, from the third key box to the fourth.
    ''' </summary>
    Private Sub txtRegkey3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegkey3.Text_Change
        If Len(txtRegkey3.TextBox1.Text) = 4 Then
            txtRegkey4.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Same four-character advance, from the fourth key box to the fifth.
    ''' </summary>
    Private Sub txtRegkey4_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegkey4.Text_Change
        If Len(txtRegkey4.TextBox1.Text) = 4 Then
            txtRegkey5.Focus()
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Same four-character advance, from the fifth key box to the sixth.
    ''' </summary>
    Private Sub txtRegkey5_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegkey5.Text_Change
        If Len(txtRegkey5.TextBox1.Text) = 4 Then
            txtRegkey6.Focus()
        Else
            Return
        End If


    End Sub
    ''' <summary>
    ''' The last key box decides where entry goes next. With RadOnline checked, focus goes to
    ''' CmdValidate; otherwise it goes to the executive name, to continue the offline request
    ''' details.
    ''' </summary>
    Private Sub txtRegkey6_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegkey6.Text_Change
        If Len(txtRegkey6.TextBox1.Text) = 4 Then
            If RadOnline.Checked Then
                CmdValidate.Focus()
            Else
                txtInstallBy.Focus()
            End If
        Else
            Return
        End If


    End Sub
    ''' <summary>
    ''' CheckedChanged fires on both the newly checked and the unchecked radio, so the Checked test
    ''' makes only the selected one act. This one enables the surrender panel, disables the other
    ''' two panels and clears the softlock inputs.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            KpGroup3.Enabled = True
            Label23.Enabled = True
            Label25.Enabled = True
            Label24.Enabled = True
            txtsrno.Enabled = True
            txtsrno.Focus()

            txtregemail.Enabled = True
            txtregpassw.Enabled = True
            Button3.Enabled = True
            KpGroup4.Enabled = False
            BtnReActive.Enabled = False
            Button4.Enabled = False
            KpGroup6.Enabled = False
            Label1.Enabled = False
            Label3.Enabled = False
            Label2.Enabled = False
            txtserno.TextBox1.Text = ""
            txtemaild.TextBox1.Text = ""
            txtpass.TextBox1.Text = ""
            txtserno.Enabled = False
            txtemaild.Enabled = False
            txtpass.Enabled = False
            Submit.Enabled = False
            Button5.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Enables the panel holding BtnReActive and disables the surrender and softlock panels. It
    ''' clears their inputs so no typed credentials remain in the disabled boxes.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            KpGroup4.Enabled = True
            BtnReActive.Enabled = True
            Button4.Enabled = True
            BtnReActive.Focus()
            KpGroup3.Enabled = False
            Label23.Enabled = False
            Label25.Enabled = False
            Label24.Enabled = False
            txtsrno.TextBox1.Text = ""
            txtregemail.TextBox1.Text = ""
            txtregpassw.TextBox1.Text = ""
            txtsrno.Enabled = False
            txtregemail.Enabled = False
            txtregpassw.Enabled = False
            cmdSurrender.Enabled = False
            Button3.Enabled = False

            KpGroup6.Enabled = False
            Label1.Enabled = False
            Label3.Enabled = False
            Label2.Enabled = False
            txtserno.TextBox1.Text = ""
            txtemaild.TextBox1.Text = ""
            txtpass.TextBox1.Text = ""
            txtserno.Enabled = False
            txtemaild.Enabled = False
            txtpass.Enabled = False
            Submit.Enabled = False
            Button5.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Button3, Button4 and Button5 each just close the form, one per action panel.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Enables the softlock panel and focuses its serial box. The surrender and BtnReActive panels
    ''' are disabled, and the surrender inputs are cleared, matching the other two radio handlers.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        If RadioButton6.Checked = True Then
            KpGroup4.Enabled = False
            BtnReActive.Enabled = False
            Button4.Enabled = False

            KpGroup3.Enabled = False
            Label23.Enabled = False
            Label25.Enabled = False
            Label24.Enabled = False
            txtsrno.TextBox1.Text = ""
            txtregemail.TextBox1.Text = ""
            txtregpassw.TextBox1.Text = ""
            txtsrno.Enabled = False
            txtregemail.Enabled = False
            txtregpassw.Enabled = False
            cmdSurrender.Enabled = False
            Button3.Enabled = False

            KpGroup6.Enabled = True
            Label1.Enabled = True
            Label3.Enabled = True
            Label2.Enabled = True
            txtserno.TextBox1.Text = ""
            txtemaild.TextBox1.Text = ""
            txtpass.TextBox1.Text = ""
            txtserno.Enabled = True
            txtserno.Focus()
            txtemaild.Enabled = True
            txtpass.Enabled = True
            Submit.Enabled = True
            Button5.Enabled = True


        End If

    End Sub


End Class
