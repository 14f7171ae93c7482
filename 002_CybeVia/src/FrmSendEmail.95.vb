' Loads the mail settings and the voucher the mail is about, then sends one message over SMTP with
' the typed header, footer and any attachment files that exist. The Load handler fills the Cnfg
' fields, VchType and VchNO, which cmdSave_Click then reads, so the send relies on Load having run
' first. cmdSave_Click puts its outcome in lblStatus and UdtSendEmail.EmailStatus. Only after a
' successful send does it set YesNoClick to 1 and close the form.
Partial Public Class FrmSendEmail
    ' The e-mail configuration (Config row 12, as frmConfigEmailSend keeps it: t1 sender option .. t10 footer) and
    ' the voucher (Tran1: its number, type and party, v1) the mail is about.
    Private Sub FrmSendEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From Config where MasterCode = 12", 1)
        If Not Rs.EOF Then
            ' T(i) reads column t1 to t10 as text, and the appended empty string turns a Null into
            ' empty text.
            Dim T = Function(i As Integer) Rs.Fields("t" & i).Value & ""
            CnfgSenderOption = T(1) : CnfgSendReport = T(2) : CnfgSMTPServer = T(3) : CnfgUserName = T(4) : CnfgPassword = T(5)
            CnfgPort = Val(T(6)) : CnfgFrom = T(7) : CnfgReplyTo = T(8) : CnfgEmailHeader = T(9) : CnfgEmailFooter = T(10)
        End If
        KpBackScreen1.lblTitle.Text = "Send E-Mail"
        txtHeader.Text = CnfgEmailHeader & ""
        txtFooter.Text = CnfgEmailFooter & ""
        ' Any stored report option other than the three captions, including an empty one, leaves
        ' RadioButton1 checked.
        Select Case CStr(CnfgSendReport & "")
            Case "Email body text" : RadioButton2.Checked = True
            Case "XML Attachment (only for invoice)" : RadioButton3.Checked = True
            Case "PDF + XML Attachment (only for invoice)" : RadioButton4.Checked = True
            Case Else : RadioButton1.Checked = True
        End Select
        Rs = GlobalConstant.KP_Query("Select vchtype, VchNo, v1 From Tran1 where vchcode = ?", 1, VchCode)
        If Not Rs.EOF Then
            VchType = CInt(Val(Rs.Fields("vchtype").Value & ""))
            VchNO = Trim(Rs.Fields("VchNo").Value & "")
            Dim Party As Long = CLng(Val(Rs.Fields("v1").Value & ""))
            ' The recipient is filled in only for a positive party code, so a voucher with no
            ' party leaves the To box as it was.
            If Party > 0 Then txtTo.TextBox1.Text = MasterStuctures.LoadAccMaster(Party, 0).EMAil & ""
            txtSubject.TextBox1.Text = "Voucher No. " & VchNO
        End If
    End Sub

    ' Sends the mail directly over SMTP (the Outlook options need Outlook, which this program cannot drive):
    ' header, footer and the attached and external files; the outcome goes to lblStatus and UdtSendEmail.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Msg As String = ""
        Dim Files As New List(Of String)
        For Each F As String In New String() {Trim(txtAttchedFileName.TextBox1.Text), Trim(txtExternalAtch.TextBox1.Text)}
            ' A filled box whose file is missing sets Msg; that stops the send unless a check
            ' below replaces it with its own message.
            If Len(F) > 0 Then If IO.File.Exists(F) Then Files.Add(F) Else Msg = "File not found : " & F
        Next
        ' The checks run in order and only the first one that fails sets the message.
        If Len(Trim(txtTo.TextBox1.Text)) = 0 Then
            Msg = "Blank E-Mail Id is not Allowed."
        ElseIf (CnfgSenderOption & "") <> "Send Directly" Or Len(Trim(CnfgSMTPServer & "")) = 0 Then
            Msg = "Set the E-Mail Configuration to Send Directly with an SMTP server."
        ElseIf Not RadioButton2.Checked And Files.Count = 0 And Msg = "" Then
            Msg = "Give the file to be attached."
        End If
        If Msg = "" Then
            Try
                Using Mail As New Net.Mail.MailMessage()
                    Mail.From = New Net.Mail.MailAddress(CStr(CnfgUserName & ""), Trim(CnfgFrom & ""))
                    If Len(Trim(CnfgReplyTo & "")) > 0 Then Mail.ReplyToList.Add(CStr(CnfgReplyTo))
                    For Each Pair In New Object()() {New Object() {txtTo, Mail.To}, New Object() {txtCC, Mail.CC}, New Object() {txtBcc, Mail.Bcc}}
                        For Each A As String In Split(Replace(CType(Pair(0), KPTextBox).TextBox1.Text, ";", ","), ",")
                            If Len(Trim(A)) > 0 Then CType(Pair(1), Net.Mail.MailAddressCollection).Add(Trim(A))
                        Next
                    Next
                    Mail.Subject = txtSubject.TextBox1.Text
                    Mail.Body = txtHeader.Text & vbCrLf & vbCrLf & txtFooter.Text
                    For Each F As String In Files : Mail.Attachments.Add(New Net.Mail.Attachment(F)) : Next
                    ' A port that is unset or zero falls back to 25.
                    Using Smtp As New Net.Mail.SmtpClient(CStr(CnfgSMTPServer), If(Val(CnfgPort) > 0, CInt(Val(CnfgPort)), 25))
                        Smtp.Credentials = New Net.NetworkCredential(CStr(CnfgUserName & ""), CStr(CnfgPassword & ""))
                        ' SSL is on for any port other than 25 or 0; for example, 587 uses SSL,
                        ' while 0 connects on 25 without it.
                        Smtp.EnableSsl = Val(CnfgPort) <> 25 And Val(CnfgPort) <> 0
                        Smtp.Send(Mail)
                    End Using
                End Using
                Msg = "Mail Sent."
            Catch Ex As Exception
                ' Errors from a bad address, a missing file or the server all end here, and the
                ' exception text is shown.
                Msg = "Unable to send the mail. " & Ex.Message
            End Try
        End If
        UdtSendEmail.EmailStatus = Msg
        lblStatus.Text = Msg
        lblStatus.Visible = True
        ' The form closes only when the mail is sent; after any failure it stays open showing the
        ' status.
        If Msg = "Mail Sent." Then MsgBox(Msg & " (" & Trim(txtTo.TextBox1.Text) & ")", MsgBoxStyle.Information) : YesNoClick = 1 : Me.Close()
    End Sub

    ' Enter in the format list goes on to Send.
    Private Sub txtRALBETOFormat_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then cmdSave.Focus()
    End Sub

    ' The format list draws over the fields next to it while it has focus.
    Private Sub txtRALBETOFormat_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        txtRALBETOFormat.BringToFront()
    End Sub
End Class
