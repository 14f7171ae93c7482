' Loads, edits and saves the email-sending settings kept as a single Config row with MasterCode
' 12, whose columns t1 to t10 map one-to-one onto the form's fields. Load fills two pick lists,
' then overwrites their defaults and the other boxes from the stored row if one exists. The sender
' option decides which SMTP fields are enabled, and saving validates only the enabled ones. Saving
' confirms with the user, deletes the old row, inserts a new one and closes the form.
Imports ADODB

Public Class frmConfigEmailSend


    ''' <summary>
    ''' Escape asks before closing, and Ctrl+S, Alt+S or F2 run the same save path as the Save
    ''' button.
    ''' </summary>
    Private Sub frmConfigEmailSend_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            'CHECK YESNO
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' A result of 27 or 1 closes the form, 0 leaves it open, and any other nonzero value
            ' also closes it.
            If YesNoClick = 27 Or YesNoClick = 1 Then
                Me.Close()
                Exit Sub
            ElseIf YesNoClick = 0 Then
                Exit Sub
            Else
                Me.Close()
            End If
            e.Handled = True
        End If

        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            ' The key event arguments are passed on as the click's EventArgs, and cmdSave_Click
            ' does not read them.
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigEmailSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        KpBackScreen1.frm = Me
        ' The form fills the screen width and sits 22 pixels from the top, leaving 112 pixels of
        ' height for surrounding chrome.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)

        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpBackScreen1.lblTitle.Text = "Email Configuration"
        LblConfig.Text = "Email Configuration for the User - " & CurrentUser

        'SENDER OPTION
        txtSenderOption.ListBox1.Items.Add("Send Through Miscrosoft Outlook")
        txtSenderOption.ListBox1.Items.Add("Send Directly")
        txtSenderOption.ListBox1.Items.Add("Send Through Outlook Express")
        ' Selecting index 0 gives a default that the stored row replaces below when one exists.
        txtSenderOption.ListBox1.SelectedIndex = 0
        txtSenderOption.TextBox1.Text = txtSenderOption.ListBox1.Text

        'SEND REPORT LIST
        txtSendReport.ListBox1.Items.Add("Email body text")
        txtSendReport.ListBox1.Items.Add("PDF Attachment")
        txtSendReport.ListBox1.Items.Add("XML Attachment (only for invoice)")
        txtSendReport.ListBox1.Items.Add("PDF + XML Attachment (only for invoice)")
        txtSendReport.ListBox1.SelectedIndex = 0
        txtSendReport.TextBox1.Text = txtSendReport.ListBox1.Text

        'FETCH THE EXSISTING DATA
        Dim Rs As Recordset = New Recordset
        Dim Rs1 As Recordset = New Recordset
        ' The rows read here are the ones cmdSave_Click writes, so the delete-then-insert there
        ' leaves exactly one row to load.
        Rs = C_EQ.RunSqlQueryReturn(" SELECT * FROM Config where masterCode = 12", 1)
        If Rs.RecordCount > 0 Then
            ' Setting the sender text also drives txtSenderOption_Text_Change if that event
            ' follows text changes, so the SMTP fields match the stored option.
            txtSenderOption.TextBox1.Text = Rs.Fields("t1").Value
            txtSendReport.TextBox1.Text = Rs.Fields("t2").Value
            txtSMTPServer.TextBox1.Text = Rs.Fields("t3").Value
            txtUserName.TextBox1.Text = Rs.Fields("t4").Value
            txtPassword.TextBox1.Text = Rs.Fields("t5").Value
            txtPort.TextBox1.Text = Rs.Fields("t6").Value
            txtFrom.TextBox1.Text = Rs.Fields("t7").Value
            txtReplyTo.TextBox1.Text = Rs.Fields("t8").Value
            txtEmailHeader.Text = Rs.Fields("t9").Value
            txtEmailFooter.Text = Rs.Fields("t10").Value

            ' A port that is blank or non-numeric gives Val of 0 and is replaced with "0", so ""
            ' or "abc" both show as 0.
            If Val(txtPort.TextBox1.Text) = 0 Then
                txtPort.TextBox1.Text = 0
            End If
        End If
        Rs.Close()

    End Sub

    Private Sub txtSenderOption_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSenderOption.Text_Change

        ' Only the exact text "Send Directly" enables the SMTP group, and every other option
        ' disables it.
        If txtSenderOption.TextBox1.Text = "Send Directly" Then
            KpGroup5.Enabled = True
            Label9.Enabled = True
            txtSMTPServer.Enabled = True
            Label2.Enabled = True
            txtUserName.Enabled = True
            Label3.Enabled = True
            txtPassword.Enabled = True
            Label4.Enabled = True
            txtPort.Enabled = True
            Label5.Enabled = True
            ' Because cmdSave_Click checks Enabled before requiring a value, disabling these
            ' fields lets the Outlook options save with blank server, user and password.
            BtnSetDefault.Enabled = True
            Label13.Enabled = True
            txtFrom.Enabled = True
            Label11.Enabled = True
            Label12.Enabled = True
            txtReplyTo.Enabled = True
            Label10.Enabled = True
        Else
            KpGroup5.Enabled = False
            Label9.Enabled = False
            txtSMTPServer.Enabled = False
            Label2.Enabled = False
            txtUserName.Enabled = False
            Label3.Enabled = False
            txtPassword.Enabled = False
            Label4.Enabled = False
            txtPort.Enabled = False
            Label5.Enabled = False
            BtnSetDefault.Enabled = False
            Label13.Enabled = False
            txtFrom.Enabled = False
            Label11.Enabled = False
            Label12.Enabled = False
            txtReplyTo.Enabled = False
            Label10.Enabled = False
        End If
    End Sub

    Private Sub BtnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetDefault.Click

        ' The server name is trimmed before comparing, so " smtp.gmail.com " gives 465, and any
        ' unlisted server falls back to 25.
        If Trim(txtSMTPServer.TextBox1.Text) = "smtp.gmail.com" Then
            txtPort.TextBox1.Text = "465"
        ElseIf Trim(txtSMTPServer.TextBox1.Text) = "smtp.yahoo.com" Then
            txtPort.TextBox1.Text = "587"
        Else
            txtPort.TextBox1.Text = "25"
        End If

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Checks run in order and stop at the first blank enabled field, moving focus there.
        If txtSMTPServer.Enabled And Len(Trim(txtSMTPServer.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "SMTP server detail should not be blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSMTPServer.Focus()
            Exit Sub
        ElseIf txtUserName.Enabled And Len(Trim(txtUserName.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Username should not be blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtUserName.Focus()
            Exit Sub
        ElseIf txtPassword.Enabled And Len(Trim(txtPassword.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Password should not be blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPassword.Focus()
            Exit Sub
        End If

        'Check yesno
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Email Configuration Setting ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' A result of 0 means no confirmation, so nothing is written.
        If YesNoClick = 0 Then Exit Sub

        ' The old row is removed first so that the insert below leaves a single MasterCode 12 row
        ' for the Load query.
        C_EQ.RunSqlQueryExecute("delete from Config where MasterCode = 12", 1, 0, "")

        Dim SqlStr As String
        SqlStr = " "
        SqlStr = " INSERT INTO Config ([MasterCode],[MasterType],[Name],[t1],[t2],[t3],[t4],[t5],[t6],[t7],[t8],[t9],[t10]) VALUES  ("
        ' Every value goes through SqlText and is written as quoted text, so the port is stored as
        ' a string such as '465'.
        SqlStr = SqlStr & "12,12,'Email','" & SqlText(txtSenderOption.TextBox1.Text) & "','" & SqlText(txtSendReport.TextBox1.Text) & "','" & SqlText(txtSMTPServer.TextBox1.Text) & "','" & SqlText(txtUserName.TextBox1.Text) & "','" & SqlText(txtPassword.TextBox1.Text) & "','" & SqlText(txtPort.TextBox1.Text) & "','" & SqlText(txtFrom.TextBox1.Text) & "','" & SqlText(txtReplyTo.TextBox1.Text) & "','" & SqlText(txtEmailHeader.Text) & "','" & SqlText(txtEmailFooter.Text) & "' "
        SqlStr = SqlStr & " )"
        C_EQ.RunSqlQueryExecute(SqlStr, 1, 0, "")

        Me.Close()
    End Sub

    Private Function SqlText(ByVal Value As String) As String
        ' Nothing becomes an empty string, and each single quote is doubled, so O'Neil is written
        ' as O''Neil inside the SQL literal.
        If Value Is Nothing Then Return ""
        Return Value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Closes without asking and without saving.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

End Class
