<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigEmailSend
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtEmailHeader = New System.Windows.Forms.RichTextBox()
        Me.LblConfig = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BtnSetDefault = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEmailFooter = New System.Windows.Forms.RichTextBox()
        Me.txtSenderOption = New CybeVia.KPListDefault()
        Me.txtSendReport = New CybeVia.KPListDefault()
        Me.txtReplyTo = New CybeVia.KPTextBox()
        Me.txtFrom = New CybeVia.KPTextBox()
        Me.txtPort = New CybeVia.KPTextBox()
        Me.txtPassword = New CybeVia.KPTextBox()
        Me.txtUserName = New CybeVia.KPTextBox()
        Me.txtSMTPServer = New CybeVia.KPTextBox()
        Me.KpGroup5 = New CybeVia.KPGroup()
        Me.KpGroup4 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'txtEmailHeader
        '
        Me.txtEmailHeader.Location = New System.Drawing.Point(188, 293)
        Me.txtEmailHeader.MaxLength = 200
        Me.txtEmailHeader.Name = "txtEmailHeader"
        Me.txtEmailHeader.Size = New System.Drawing.Size(249, 89)
        Me.txtEmailHeader.TabIndex = 9
        Me.txtEmailHeader.Text = ""
        '
        'LblConfig
        '
        Me.LblConfig.AutoSize = True
        Me.LblConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblConfig.Location = New System.Drawing.Point(306, 42)
        Me.LblConfig.Name = "LblConfig"
        Me.LblConfig.Size = New System.Drawing.Size(83, 16)
        Me.LblConfig.TabIndex = 15290
        Me.LblConfig.Text = "Email Config"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(30, 158)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 16)
        Me.Label9.TabIndex = 15297
        Me.Label9.Text = "SMTP Server"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(465, 158)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 16)
        Me.Label2.TabIndex = 15298
        Me.Label2.Text = "User Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(469, 182)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 15299
        Me.Label3.Text = "Password"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(33, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 16)
        Me.Label4.TabIndex = 15300
        Me.Label4.Text = "Port "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(87, 206)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 13)
        Me.Label5.TabIndex = 15301
        Me.Label5.Text = "(Leave 0 for Default Port)"
        '
        'BtnSetDefault
        '
        Me.BtnSetDefault.Enabled = False
        Me.BtnSetDefault.Location = New System.Drawing.Point(253, 182)
        Me.BtnSetDefault.Name = "BtnSetDefault"
        Me.BtnSetDefault.Size = New System.Drawing.Size(72, 23)
        Me.BtnSetDefault.TabIndex = 60
        Me.BtnSetDefault.Text = "Set Default"
        Me.BtnSetDefault.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(30, 301)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 16)
        Me.Label8.TabIndex = 15309
        Me.Label8.Text = "Email Header"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(564, 265)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(216, 16)
        Me.Label10.TabIndex = 15310
        Me.Label10.Text = "(e.g. - jane.doe@mail.example)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(189, 265)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(126, 16)
        Me.Label11.TabIndex = 15311
        Me.Label11.Text = "(e.g. - Jane Doe)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(465, 246)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 15312
        Me.Label12.Text = "Reply To"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(30, 246)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 16)
        Me.Label13.TabIndex = 15313
        Me.Label13.Text = "From"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(372, 411)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(77, 22)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(465, 411)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(77, 23)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "Quit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 16)
        Me.Label1.TabIndex = 15319
        Me.Label1.Text = "Email Sending Option"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(20, 109)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(102, 16)
        Me.Label14.TabIndex = 15320
        Me.Label14.Text = "Send Report as"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(465, 301)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(84, 16)
        Me.Label15.TabIndex = 15325
        Me.Label15.Text = "Email Footer"
        '
        'txtEmailFooter
        '
        Me.txtEmailFooter.Location = New System.Drawing.Point(566, 293)
        Me.txtEmailFooter.MaxLength = 200
        Me.txtEmailFooter.Name = "txtEmailFooter"
        Me.txtEmailFooter.Size = New System.Drawing.Size(258, 89)
        Me.txtEmailFooter.TabIndex = 10
        Me.txtEmailFooter.Text = ""
        '
        'txtSenderOption
        '
        Me.txtSenderOption.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenderOption.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSenderOption.Location = New System.Drawing.Point(188, 73)
        Me.txtSenderOption.Name = "txtSenderOption"
        Me.txtSenderOption.Size = New System.Drawing.Size(301, 25)
        Me.txtSenderOption.TabIndex = 0
        Me.txtSenderOption.TextControl = ""
        Me.txtSenderOption.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSenderOption.TextListHeight = 114
        '
        'txtSendReport
        '
        Me.txtSendReport.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSendReport.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSendReport.Location = New System.Drawing.Point(188, 106)
        Me.txtSendReport.Name = "txtSendReport"
        Me.txtSendReport.Size = New System.Drawing.Size(301, 25)
        Me.txtSendReport.TabIndex = 1
        Me.txtSendReport.TextControl = ""
        Me.txtSendReport.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSendReport.TextListHeight = 114
        '
        'txtReplyTo
        '
        Me.txtReplyTo.Enabled = False
        Me.txtReplyTo.Location = New System.Drawing.Point(566, 241)
        Me.txtReplyTo.Name = "txtReplyTo"
        Me.txtReplyTo.Size = New System.Drawing.Size(261, 24)
        Me.txtReplyTo.TabIndex = 7
        Me.txtReplyTo.TextControl = ""
        Me.txtReplyTo.TextDecimalLen = 2
        Me.txtReplyTo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtReplyTo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtReplyTo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtReplyTo.TextLoadType = CybeVia.TextLoadType.Email
        Me.txtReplyTo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtReplyTo.TextMaxLength = CType(0, Short)
        Me.txtReplyTo.TextPasswordChar = Nothing
        '
        'txtFrom
        '
        Me.txtFrom.Enabled = False
        Me.txtFrom.Location = New System.Drawing.Point(188, 241)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(256, 24)
        Me.txtFrom.TabIndex = 6
        Me.txtFrom.TextControl = ""
        Me.txtFrom.TextDecimalLen = 2
        Me.txtFrom.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFrom.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFrom.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFrom.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFrom.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFrom.TextMaxLength = CType(0, Short)
        Me.txtFrom.TextPasswordChar = Nothing
        '
        'txtPort
        '
        Me.txtPort.Enabled = False
        Me.txtPort.Location = New System.Drawing.Point(188, 181)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(57, 24)
        Me.txtPort.TabIndex = 3
        Me.txtPort.TextControl = "0"
        Me.txtPort.TextDecimalLen = 2
        Me.txtPort.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPort.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPort.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPort.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtPort.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPort.TextMaxLength = CType(0, Short)
        Me.txtPort.TextPasswordChar = Nothing
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(567, 181)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(260, 24)
        Me.txtPassword.TabIndex = 5
        Me.txtPassword.TextControl = ""
        Me.txtPassword.TextDecimalLen = 2
        Me.txtPassword.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPassword.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPassword.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPassword.TextMaxLength = CType(0, Short)
        Me.txtPassword.TextPasswordChar = "*"
        '
        'txtUserName
        '
        Me.txtUserName.Enabled = False
        Me.txtUserName.Location = New System.Drawing.Point(566, 155)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(261, 22)
        Me.txtUserName.TabIndex = 4
        Me.txtUserName.TextControl = ""
        Me.txtUserName.TextDecimalLen = 2
        Me.txtUserName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUserName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUserName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUserName.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtUserName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUserName.TextMaxLength = CType(0, Short)
        Me.txtUserName.TextPasswordChar = Nothing
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Enabled = False
        Me.txtSMTPServer.Location = New System.Drawing.Point(188, 155)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(257, 22)
        Me.txtSMTPServer.TabIndex = 2
        Me.txtSMTPServer.TextControl = ""
        Me.txtSMTPServer.TextDecimalLen = 2
        Me.txtSMTPServer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSMTPServer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSMTPServer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSMTPServer.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtSMTPServer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSMTPServer.TextMaxLength = CType(0, Short)
        Me.txtSMTPServer.TextPasswordChar = Nothing
        '
        'KpGroup5
        '
        Me.KpGroup5.Enabled = False
        Me.KpGroup5.Location = New System.Drawing.Point(20, 136)
        Me.KpGroup5.Name = "KpGroup5"
        Me.KpGroup5.Size = New System.Drawing.Size(834, 91)
        Me.KpGroup5.TabIndex = 15296
        Me.KpGroup5.TextControl = "Server Configuration"
        '
        'KpGroup4
        '
        Me.KpGroup4.Location = New System.Drawing.Point(20, 224)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(835, 172)
        Me.KpGroup4.TabIndex = 15323
        Me.KpGroup4.TextControl = "Sender Information" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(12, 55)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(855, 350)
        Me.KpGroup2.TabIndex = 15258
        Me.KpGroup2.TextControl = ""
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(874, 423)
        Me.KpGroup1.TabIndex = 15257
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, -2)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15256
        Me.KpBackScreen1.TabStop = False
        '
        'frmConfigEmailSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1270, 651)
        Me.Controls.Add(Me.txtSenderOption)
        Me.Controls.Add(Me.txtSendReport)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtEmailFooter)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtReplyTo)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.BtnSetDefault)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.txtSMTPServer)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.KpGroup5)
        Me.Controls.Add(Me.LblConfig)
        Me.Controls.Add(Me.txtEmailHeader)
        Me.Controls.Add(Me.KpGroup4)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigEmailSend"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigEmailSend"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents txtEmailHeader As System.Windows.Forms.RichTextBox
    Friend WithEvents LblConfig As System.Windows.Forms.Label
    Friend WithEvents KpGroup5 As CybeVia.KPGroup
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As CybeVia.KPTextBox
    Friend WithEvents txtUserName As CybeVia.KPTextBox
    Friend WithEvents txtPassword As CybeVia.KPTextBox
    Friend WithEvents txtPort As CybeVia.KPTextBox
    Friend WithEvents BtnSetDefault As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtFrom As CybeVia.KPTextBox
    Friend WithEvents txtReplyTo As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSenderOption As CybeVia.KPListDefault
    Friend WithEvents txtSendReport As CybeVia.KPListDefault
    Friend WithEvents KpGroup4 As CybeVia.KPGroup
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtEmailFooter As System.Windows.Forms.RichTextBox
End Class
