' Handles the Save button of the license management form, which registers a serial number and a
' registration key either offline or online. With the Offline radio button, the method checks the
' entered fields, asks for a folder and stores it in temPath, then calls encoding(). With the
' Online radio button, it branches on the form's tempstatus field. A value of 1 sends a new
' registration record built from the text boxes to LicModuleWebSer, and 3 fetches the details
' already held for the serial and key and sends them back for re-registration. Alerts go through
' the shared frmMsgOk dialog, and runtime errors jump to one handler at the end.
Imports System.Drawing.Printing
Imports System.Net.NetworkInformation
Imports PdfSharp
Imports System.IO

Partial Public Class frmLicManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The RadioOffline and RadOnline buttons pick the path. If neither is checked, nothing
    ''' happens. Within the online path, a tempstatus value other than 1 or 3 also does nothing.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Any runtime error in the method jumps to e1. This includes a failed service call, a CInt
        ' conversion of a bad dealer code, or an index past the end of a split response. No later
        ' statement in the method runs after that jump.
        On Error GoTo e1
        ' smacadd and sRefID are never assigned in this method. Their slots in both online
        ' payloads are therefore empty strings, but the slots stay in place so that later fields
        ' keep their positions.
        Dim smacadd As String = ""
        Dim sRefID As String = ""
        Dim sRePassword As String
        Dim sConPassword As String
        ' The offline path compares the two password boxes before any other check. A mismatch is
        ' reported first even when required fields are empty.
        If RadioOffline.Checked = True Then
            sRePassword = txtPassword.TextBox1.Text
            sConPassword = txtConfirmPass.TextBox1.Text
            ' temPath is cleared before the folder dialog opens. If the dialog is cancelled,
            ' temPath stays empty and the code below can detect this.
            temPath = ""
            If sRePassword = sConPassword Then
                ' The required fields are checked in a fixed order, and only the first empty one
                ' is reported and focused. For example, if both Organisation and State are blank,
                ' the user sees only the Organisation alert. After filling it, the next Save
                ' reports State.
                If txtSerialNo.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Serial Number is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtSerialNo.Focus()
                ElseIf txtRegkey1.TextBox1.Text = "" Or txtRegkey2.TextBox1.Text = "" Or txtRegkey3.TextBox1.Text = "" Or txtRegkey4.TextBox1.Text = "" Or txtRegkey5.TextBox1.Text = "" Or txtRegkey6.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Register Key is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtRegkey1.Focus()
                ElseIf txtInstallBy.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Installed By is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtInstallBy.Focus()
                ElseIf txtinvoice.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Invoice Number is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtinvoice.Focus()
                ElseIf txtOrganisation.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Organization is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtOrganisation.Focus()
                ElseIf txtAddress1.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Address is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtAddress1.Focus()
                ElseIf txtState.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "State is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtState.Focus()
                ElseIf txtCountry.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Country is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtCountry.Focus()
                ElseIf txtContactPerson.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Contact Person is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtContactPerson.Focus()
                ElseIf txtdesignation.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Designation is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtdesignation.Focus()

                ElseIf txtMobile.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Mobile Number is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtMobile.Focus()
                ElseIf txtRegistrationID.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Registration Email Id is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtRegistrationID.Focus()
                ElseIf txtPassword.TextBox1.Text = "" Then
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert"
                        .lblMsg.Text = "Password is Not Filled."
                        .ShowDialog(Me)
                    End With
                    txtPassword.Focus()
                Else
                    Dim f As New FolderBrowserDialog
                    ' The folder browser starts at the desktop. temPath is assigned only when the
                    ' user confirms with OK.
                    f.RootFolder = Environment.SpecialFolder.Desktop
                    If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        temPath = f.SelectedPath
                    End If
                    ' An empty temPath means that the dialog was cancelled or returned no path. In
                    ' that case encoding() is not called.
                    If temPath = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Select File Path to Create File."
                            .ShowDialog(Me)
                        End With
                    Else
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ' encoding() runs only after temPath has been set to the chosen folder.
                        encoding()
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    End If
                    ' The cursor goes back to the arrow whether or not a folder was chosen.
                    Windows.Forms.Cursor.Current = Cursors.Arrow
                End If
            Else
                With frmMsgOk
                    .MsgImg.Image = My.Resources.Resources.cry
                    .lblTitle.Text = "Alert!"
                    .lblMsg.Text = "Password Not Match."
                    .ShowDialog(Me)
                End With
                txtConfirmPass.Focus()
            End If

        ElseIf RadOnline.Checked = True Then

            ' A tempstatus of 1 sends a first-time registration made from the values typed on the
            ' form.
            If tempstatus = 1 Then
                Dim FinalSerialno2 As String = txtSerialNo.TextBox1.Text
                ' The six key segments are joined with hyphens. For example, AB, CD, EF, GH, IJ
                ' and KL become AB-CD-EF-GH-IJ-KL. The same format is built again for the
                ' re-registration path.
                Dim FinalRegKey2 As String = txtRegkey1.TextBox1.Text & "-" & txtRegkey2.TextBox1.Text & "-" & txtRegkey3.TextBox1.Text & "-" & txtRegkey4.TextBox1.Text & "-" & txtRegkey5.TextBox1.Text & "-" & txtRegkey6.TextBox1.Text
                Dim DealerInstallId2 As String
                ' HstRegId defaults to H1. The motherboard, hard disk and processor buttons set it
                ' to M1, H1 and P1. With none of them checked, it stays H1.
                Dim HstRegId As String = "H1"
                If RadioMotherBoard.Checked = True Then
                    HstRegId = "M1"
                ElseIf RadioHardisk.Checked = True Then
                    HstRegId = "H1"
                ElseIf RadioProcessor.Checked = True Then
                    HstRegId = "P1"
                End If
                DealerInstallId2 = txtInstallBy.TextBox1.Text
                ' sMobile comes from txtcontactno, while SoftMobile below comes from txtMobile.
                ' The two values fill separate fields of the payload.
                Dim sMobile As String = txtcontactno.TextBox1.Text
                Dim InvoivceNo As String = txtinvoice.TextBox1.Text
                Dim InvoiceDate As String = txtinvoicedate.TextBox1.Text
                Dim SoftorganisationName As String = txtOrganisation.TextBox1.Text
                Dim SofttradeType As String = txttradetype.TextBox1.Text
                Dim Softaddress1 As String = txtAddress1.TextBox1.Text
                Dim Softaddress2 As String = txtAddress2.TextBox1.Text
                Dim Softcity As String = txtCity.TextBox1.Text
                Dim Softstate As String = txtState.TextBox1.Text
                Dim SoftcontactPerson As String = txtContactPerson.TextBox1.Text
                Dim SoftMobile As String = txtMobile.TextBox1.Text
                Dim Softemail As String = txtEmail.TextBox1.Text
                Dim SoftPinCode As String = txtPinCode.TextBox1.Text
                Dim Softcountry As String = txtCountry.TextBox1.Text
                Dim Softdesigination As String = txtdesignation.TextBox1.Text
                Dim Softtelno As String = txttelno.TextBox1.Text
                Dim RefId As String = txtRegistrationID.TextBox1.Text
                Dim Password As String = txtPassword.TextBox1.Text
                Dim ConfirmPasswore As String = txtConfirmPass.TextBox1.Text
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' Unlike the offline path, this branch does not check the serial number or the key
                ' segments for empty values. It starts its required-field checks at Installed By.
                If Password = ConfirmPasswore Then
                    If txtInstallBy.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Installed By is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtInstallBy.Focus()
                    ElseIf txtinvoice.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Invoice Number is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtinvoice.Focus()
                    ElseIf txtOrganisation.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Organization is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtOrganisation.Focus()
                    ElseIf txtAddress1.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Address is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtAddress1.Focus()
                    ElseIf txtState.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "State is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtState.Focus()
                    ElseIf txtCountry.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Country is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtCountry.Focus()
                    ElseIf txtContactPerson.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Contact Person is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtContactPerson.Focus()
                    ElseIf txtdesignation.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Designation is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtdesignation.Focus()

                    ElseIf txtMobile.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Mobile Number is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtMobile.Focus()
                    ElseIf txtRegistrationID.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Registration Email Id is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtRegistrationID.Focus()
                    ElseIf txtPassword.TextBox1.Text = "" Then
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert"
                            .lblMsg.Text = "Password is Not Filled."
                            .ShowDialog(Me)
                        End With
                        txtPassword.Focus()
                    Else
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ' The payload is 27 values joined by the <;> separator. The order is:
                        ' serial, key, RefId, password, organisation, two address lines, pin code,
                        ' city, state, country, mobile, contact person, hard disk, MAC and
                        ' processor values, two empty slots, HstRegId, email, installer, contact
                        ' number, invoice number and date, trade type, designation and telephone.
                        ' A receiver that splits on <;> relies on this order.
                        Dim BlankString As String = FinalSerialno2 & "<;>" & FinalRegKey2 & "<;>" & RefId & "<;>" & Password & "<;>" & SoftorganisationName & "<;>" & Softaddress1 & "<;>" & Softaddress2 & "<;>" & SoftPinCode & "<;>" & Softcity & "<;>" & Softstate & "<;>" & Softcountry & "<;>" & SoftMobile & "<;>" & SoftcontactPerson & "<;>" & tempHardisk & "<;>" & tempMacAddress & "<;>" & tempProcessorId & "<;>" & smacadd & "<;>" & sRefID & "<;>" & HstRegId & "<;>" & Softemail & "<;>" & DealerInstallId2 & "<;>" & sMobile & "<;>" & InvoivceNo & "<;>" & InvoiceDate & "<;>" & SofttradeType & "<;>" & Softdesigination & "<;>" & Softtelno
                        ' The web calls run only when tempinternetcon differs from
                        ' tempStrinternetcon. When the two values are equal, the connection alert
                        ' is shown instead.
                        If tempinternetcon <> tempStrinternetcon Then
                            Windows.Forms.Cursor.Current = Cursors.WaitCursor
                            ' The service returns a status string. The literal Done means success,
                            ' and any other text is shown to the user as the failure message.
                            Dim BlankdataResult As String = LicModuleWebSer.RegisterSerialNo(BlankString, "YOUR_SERVICE_KEY")
                            ' The dealer lookup is expected to return two integers separated by a
                            ' semicolon. For example, 12;34 splits into 12 and 34 for the
                            ' transaction call. A reply with no semicolon, or with text that is
                            ' not numeric, raises an error, and the error jumps to e1.
                            Dim DealerCode As String = LicModuleWebSer.CheckDealerCode(FinalSerialno2, FinalRegKey2)
                            Dim DealerSplit() As String = Split(DealerCode, ";")
                            ' RegisterSerialNo, CheckDealerCode and SaveTransationData all
                            ' complete before BlankdataResult is examined. The transaction is
                            ' therefore recorded whatever the registration result is.
                            Dim DataTransfer As String = LicModuleWebSer.SaveTransationData(FinalSerialno2, CInt(DealerSplit(0)), CInt(DealerSplit(1)), "License Register")
                            Windows.Forms.Cursor.Current = Cursors.WaitCursor

                            ' On success, the user sees two messages in turn and then the form
                            ' closes. The second message names the application's own folder as the
                            ' place for the response file.
                            If BlankdataResult = "Done" Then
                                Windows.Forms.Cursor.Current = Cursors.Arrow
                                With frmMsgOk
                                    .MsgImg.Image = My.Resources.Resources.smile
                                    .lblTitle.Text = ""
                                    .lblMsg.Text = "Congratulation you are Registered Succesfully . Please Check Your Email To Find Response(.Res) File. "
                                    .ShowDialog(Me)
                                End With
                                With frmMsgOk
                                    .MsgImg.Image = My.Resources.Resources.smile
                                    .lblTitle.Text = ""
                                    .lblMsg.Text = "Please Place Response file at " & My.Application.Info.DirectoryPath & ". "
                                    .ShowDialog(Me)
                                End With
                                Me.Close()
                            Else
                                Windows.Forms.Cursor.Current = Cursors.Arrow
                                With frmMsgOk
                                    .MsgImg.Image = My.Resources.Resources.cry
                                    .lblTitle.Text = "Alert!"
                                    .lblMsg.Text = BlankdataResult
                                    .ShowDialog(Me)
                                End With
                                txtInstallBy.Focus()
                            End If
                        Else
                            Windows.Forms.Cursor.Current = Cursors.Arrow
                            With frmMsgOk
                                .MsgImg.Image = My.Resources.Resources.cry
                                .lblTitle.Text = "Alert!"
                                .lblMsg.Text = "Please Check Internet Connection. "
                                .ShowDialog(Me)
                            End With
                        End If
                    End If

                Else
                    ' A password mismatch on the online path is reported only after the wait
                    ' cursor was set. The cursor is restored here before the alert appears.
                    Windows.Forms.Cursor.Current = Cursors.Arrow
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert!"
                        .lblMsg.Text = "Password Not Match."
                        .ShowDialog(Me)
                    End With
                    txtConfirmPass.Focus()
                End If

            ElseIf tempstatus = 3 Then
                ' Only the serial, key, registration ID, password and hardware choice are read
                ' from the form on this path. ConfirmPasswore is read but not compared.
                Dim Regkey As String = txtRegkey1.TextBox1.Text & "-" & txtRegkey2.TextBox1.Text & "-" & txtRegkey3.TextBox1.Text & "-" & txtRegkey4.TextBox1.Text & "-" & txtRegkey5.TextBox1.Text & "-" & txtRegkey6.TextBox1.Text
                Dim HstRegId As String = "H1"
                If RadioMotherBoard.Checked = True Then
                    HstRegId = "M1"
                ElseIf RadioHardisk.Checked = True Then
                    HstRegId = "H1"
                ElseIf RadioProcessor.Checked = True Then
                    HstRegId = "P1"
                End If
                Dim RefId As String = txtRegistrationID.TextBox1.Text
                Dim Password As String = txtPassword.TextBox1.Text
                Dim ConfirmPasswore As String = txtConfirmPass.TextBox1.Text
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' The same connection test as the registration path is applied before the details
                ' are requested.
                If Not tempinternetcon = tempStrinternetcon Then
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ' The details come back as one string of fields separated by <;>.
                    Dim ActiveSrNoDetails As String = LicModuleWebSer.GetActiveSerialNoDetails(txtSerialNo.TextBox1.Text, Regkey)
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ' Split with a multi-character delimiter divides on the whole <;> sequence.
                    ' The reads below go up to index 24, so the reply needs at least 25 fields. A
                    ' shorter reply raises an index error, which goes to e1.
                    Dim SplitActiveSrNoDetailsdata() As Object = Split(ActiveSrNoDetails, "<;>")
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ' Indexes 18 to 21 hold the organisation and address fields, 3 to 11 hold the
                    ' organisation and contact details, 17 the pin code, and 22 to 24 the creation
                    ' value, the organisation type and a trailing text field. Indexes 0 to 2 and
                    ' 12 to 16 are not used here.
                    Dim finalOrgName As String = SplitActiveSrNoDetailsdata(18)
                    Dim finalAddress1 As String = SplitActiveSrNoDetailsdata(19)
                    Dim finalAddress2 As String = SplitActiveSrNoDetailsdata(20)
                    Dim finalCity As String = SplitActiveSrNoDetailsdata(21)
                    Dim finalOrganisationname As String = SplitActiveSrNoDetailsdata(3)
                    Dim finalcreatedon As String = SplitActiveSrNoDetailsdata(22)
                    Dim finalstate As String = SplitActiveSrNoDetailsdata(4)
                    Dim finalcountry As String = SplitActiveSrNoDetailsdata(5)
                    Dim finalcontactpersonname As String = SplitActiveSrNoDetailsdata(7)
                    Dim finalmobile As String = SplitActiveSrNoDetailsdata(8)
                    Dim finalemail As String = SplitActiveSrNoDetailsdata(11)
                    Dim finalphone As String = SplitActiveSrNoDetailsdata(10)
                    Dim finalpincode As String = SplitActiveSrNoDetailsdata(17)
                    Dim finalRefrencename As String = SplitActiveSrNoDetailsdata(6)
                    Dim finaldesignation As String = SplitActiveSrNoDetailsdata(9)
                    Dim finalOrganisationtype As String = SplitActiveSrNoDetailsdata(23)
                    Dim finaltemptext1 As String = SplitActiveSrNoDetailsdata(24)
                    ' This repeats the connection condition that was already tested just above
                    ' before the payload is built.
                    If Not tempinternetcon = tempStrinternetcon Then
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ' The re-registration payload also has 27 fields, but in a different order
                        ' from the new-registration payload. It has: serial, key, RefId and
                        ' password, then the fetched fields 3 through 11, then the hardware
                        ' values, two empty slots and HstRegId, then the fetched fields 17 through
                        ' 24.
                        Dim tempData As String = txtSerialNo.TextBox1.Text & "<;>" & Regkey & "<;>" & RefId & "<;>" & Password & "<;>" & finalOrganisationname & "<;>" & finalstate & "<;>" & finalcountry & "<;>" & finalRefrencename & "<;>" & finalcontactpersonname & "<;>" & finalmobile & "<;>" & finaldesignation & "<;>" & finalphone & "<;>" & finalemail & "<;>" & tempHardisk & "<;>" & tempMacAddress & "<;>" & tempProcessorId & "<;>" & smacadd & "<;>" & sRefID & "<;>" & HstRegId & "<;>" & finalpincode & "<;>" & finalOrgName & "<;>" & finalAddress1 & "<;>" & finalAddress2 & "<;>" & finalCity & "<;>" & finalcreatedon & "<;>" & finalOrganisationtype & "<;>" & finaltemptext1
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ' As with registration, the literal Done is the only result treated as
                        ' success.
                        Dim tResult As String = LicModuleWebSer.ReRegisteration(tempData)
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        If tResult = "Done" Then
                            Windows.Forms.Cursor.Current = Cursors.Arrow
                            With frmMsgOk
                                .MsgImg.Image = My.Resources.Resources.smile
                                .lblTitle.Text = ""
                                .lblMsg.Text = "Congratulation you are Re-Registered Succesfully . Please Check Your Email To Find Res File. "
                                .ShowDialog(Me)
                            End With
                            ' The form closes after either outcome of re-registration, unlike a
                            ' failed first registration, which keeps the form open.
                            Me.Close()
                        Else
                            Windows.Forms.Cursor.Current = Cursors.Arrow
                            With frmMsgOk
                                .MsgImg.Image = My.Resources.Resources.cry
                                .lblTitle.Text = "Alert!"
                                .lblMsg.Text = tResult
                                .ShowDialog(Me)
                            End With
                            Me.Close()
                        End If
                    Else
                        Windows.Forms.Cursor.Current = Cursors.Arrow
                        With frmMsgOk
                            .MsgImg.Image = My.Resources.Resources.cry
                            .lblTitle.Text = "Alert!"
                            .lblMsg.Text = "Please Check Internet Connection. "
                            .ShowDialog(Me)
                        End With
                    End If
                Else
                    Windows.Forms.Cursor.Current = Cursors.Arrow
                    With frmMsgOk
                        .MsgImg.Image = My.Resources.Resources.cry
                        .lblTitle.Text = "Alert!"
                        .lblMsg.Text = "Please Check Internet Connection. "
                        .ShowDialog(Me)
                    End With
                End If

            End If
        End If
        ' This exit keeps normal completion from falling through into the error handler below.
        Exit Sub
' Every runtime error is reported with the same connection wording followed by the M1 tag and the
' error's own description. A validation or conversion error therefore reads like a network
' problem, apart from the description text.
e1:
        ' The cursor is restored here because an error can jump out while the wait cursor is still
        ' showing.
        Windows.Forms.Cursor.Current = Cursors.Arrow
        With frmMsgOk
            .MsgImg.Image = My.Resources.Resources.cry
            .lblTitle.Text = "Alert!"
            .lblMsg.Text = "Please Check Internet Connection. M1 " & Err.Description.ToString
            .ShowDialog(Me)
        End With
    End Sub

End Class
