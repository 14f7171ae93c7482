<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigRALBETOSend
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
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFormatName = New CybeVia.KPListDefault()
        Me.txtNoChar = New CybeVia.KPTextBox()
        Me.txtShowEMail1 = New CybeVia.KPTextBox()
        Me.txtSenderIdValue = New CybeVia.KPTextBox()
        Me.txtPassValue = New CybeVia.KPTextBox()
        Me.txtUserNameValue = New CybeVia.KPTextBox()
        Me.txtMessage = New CybeVia.KPTextBox()
        Me.txtMobile = New CybeVia.KPTextBox()
        Me.txtSenderId = New CybeVia.KPTextBox()
        Me.txtPassword = New CybeVia.KPTextBox()
        Me.txtUserName = New CybeVia.KPTextBox()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtUploadPDF = New CybeVia.KPTextBox()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(25, 116)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(681, 68)
        Me.TextBox1.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(312, 44)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(107, 16)
        Me.Label14.TabIndex = 15321
        Me.Label14.Text = "(Format Name : )"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 16)
        Me.Label1.TabIndex = 15322
        Me.Label1.Text = "Format Name"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(355, 476)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(77, 23)
        Me.Button3.TabIndex = 14
        Me.Button3.Text = "Quit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(262, 476)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(77, 22)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(326, 69)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(77, 22)
        Me.Button1.TabIndex = 15325
        Me.Button1.Text = "Add Format"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 257)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 16)
        Me.Label2.TabIndex = 15336
        Me.Label2.Text = "User Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 282)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 15337
        Me.Label3.Text = "Password"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 307)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 15338
        Me.Label4.Text = "Sender ID"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 332)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 16)
        Me.Label5.TabIndex = 15339
        Me.Label5.Text = "Mobile"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 358)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 16)
        Me.Label6.TabIndex = 15340
        Me.Label6.Text = "Message"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 385)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(222, 16)
        Me.Label7.TabIndex = 15341
        Me.Label7.Text = "Number of Character Allow Per RALBETO"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(159, 232)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 16)
        Me.Label9.TabIndex = 15343
        Me.Label9.Text = "Parameter Name"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(142, 202)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(459, 18)
        Me.Label10.TabIndex = 15344
        Me.Label10.Text = "(Parameter Name and Parameter Value are Case Sensetive)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(388, 232)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(124, 16)
        Me.Label11.TabIndex = 15345
        Me.Label11.Text = "Parameter Value"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(586, 232)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(148, 16)
        Me.Label13.TabIndex = 15347
        Me.Label13.Text = "Change at Run Time"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Purple
        Me.Label15.Location = New System.Drawing.Point(346, 332)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(170, 16)
        Me.Label15.TabIndex = 15348
        Me.Label15.Text = "(To be while Sending RALBETO)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Purple
        Me.Label8.Location = New System.Drawing.Point(345, 359)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 16)
        Me.Label8.TabIndex = 15350
        Me.Label8.Text = "(To be while Sending RALBETO)"
        '
        'txtFormatName
        '
        Me.txtFormatName.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatName.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFormatName.Location = New System.Drawing.Point(112, 69)
        Me.txtFormatName.Name = "txtFormatName"
        Me.txtFormatName.Size = New System.Drawing.Size(209, 24)
        Me.txtFormatName.TabIndex = 0
        Me.txtFormatName.TextControl = ""
        Me.txtFormatName.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFormatName.TextListHeight = 114
        '
        'txtNoChar
        '
        Me.txtNoChar.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoChar.Location = New System.Drawing.Point(280, 382)
        Me.txtNoChar.Name = "txtNoChar"
        Me.txtNoChar.Size = New System.Drawing.Size(57, 24)
        Me.txtNoChar.TabIndex = 11
        Me.txtNoChar.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoChar.TextControl = "160"
        Me.txtNoChar.TextDecimalLen = 2
        Me.txtNoChar.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoChar.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoChar.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoChar.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoChar.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoChar.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoChar.TextMaxLength = 0
        Me.txtNoChar.TextPasswordChar = Nothing
        '
        'txtShowEMail1
        '
        Me.txtShowEMail1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowEMail1.Location = New System.Drawing.Point(598, 304)
        Me.txtShowEMail1.Name = "txtShowEMail1"
        Me.txtShowEMail1.Size = New System.Drawing.Size(23, 26)
        Me.txtShowEMail1.TabIndex = 8
        Me.txtShowEMail1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowEMail1.TextControl = "N"
        Me.txtShowEMail1.TextDecimalLen = 2
        Me.txtShowEMail1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowEMail1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowEMail1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowEMail1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowEMail1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowEMail1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowEMail1.TextMaxLength = 0
        Me.txtShowEMail1.TextPasswordChar = Nothing
        '
        'txtSenderIdValue
        '
        Me.txtSenderIdValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSenderIdValue.Location = New System.Drawing.Point(344, 304)
        Me.txtSenderIdValue.Name = "txtSenderIdValue"
        Me.txtSenderIdValue.Size = New System.Drawing.Size(226, 22)
        Me.txtSenderIdValue.TabIndex = 7
        Me.txtSenderIdValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSenderIdValue.TextControl = ""
        Me.txtSenderIdValue.TextDecimalLen = 2
        Me.txtSenderIdValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSenderIdValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSenderIdValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSenderIdValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSenderIdValue.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSenderIdValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSenderIdValue.TextMaxLength = 0
        Me.txtSenderIdValue.TextPasswordChar = Nothing
        '
        'txtPassValue
        '
        Me.txtPassValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPassValue.Location = New System.Drawing.Point(344, 279)
        Me.txtPassValue.Name = "txtPassValue"
        Me.txtPassValue.Size = New System.Drawing.Size(226, 22)
        Me.txtPassValue.TabIndex = 5
        Me.txtPassValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPassValue.TextControl = ""
        Me.txtPassValue.TextDecimalLen = 2
        Me.txtPassValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPassValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPassValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPassValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPassValue.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtPassValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPassValue.TextMaxLength = 0
        Me.txtPassValue.TextPasswordChar = "*"
        '
        'txtUserNameValue
        '
        Me.txtUserNameValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUserNameValue.Location = New System.Drawing.Point(344, 254)
        Me.txtUserNameValue.Name = "txtUserNameValue"
        Me.txtUserNameValue.Size = New System.Drawing.Size(226, 22)
        Me.txtUserNameValue.TabIndex = 3
        Me.txtUserNameValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUserNameValue.TextControl = ""
        Me.txtUserNameValue.TextDecimalLen = 2
        Me.txtUserNameValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUserNameValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUserNameValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUserNameValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUserNameValue.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtUserNameValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUserNameValue.TextMaxLength = 0
        Me.txtUserNameValue.TextPasswordChar = Nothing
        '
        'txtMessage
        '
        Me.txtMessage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMessage.Location = New System.Drawing.Point(110, 355)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(226, 22)
        Me.txtMessage.TabIndex = 10
        Me.txtMessage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMessage.TextControl = ""
        Me.txtMessage.TextDecimalLen = 2
        Me.txtMessage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMessage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMessage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMessage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMessage.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtMessage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMessage.TextMaxLength = 0
        Me.txtMessage.TextPasswordChar = Nothing
        '
        'txtMobile
        '
        Me.txtMobile.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMobile.Location = New System.Drawing.Point(110, 329)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(226, 22)
        Me.txtMobile.TabIndex = 9
        Me.txtMobile.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMobile.TextControl = ""
        Me.txtMobile.TextDecimalLen = 2
        Me.txtMobile.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMobile.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMobile.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMobile.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMobile.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtMobile.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMobile.TextMaxLength = 0
        Me.txtMobile.TextPasswordChar = Nothing
        '
        'txtSenderId
        '
        Me.txtSenderId.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSenderId.Location = New System.Drawing.Point(110, 304)
        Me.txtSenderId.Name = "txtSenderId"
        Me.txtSenderId.Size = New System.Drawing.Size(226, 22)
        Me.txtSenderId.TabIndex = 6
        Me.txtSenderId.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSenderId.TextControl = ""
        Me.txtSenderId.TextDecimalLen = 2
        Me.txtSenderId.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSenderId.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSenderId.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSenderId.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSenderId.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSenderId.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSenderId.TextMaxLength = 0
        Me.txtSenderId.TextPasswordChar = Nothing
        '
        'txtPassword
        '
        Me.txtPassword.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPassword.Location = New System.Drawing.Point(110, 279)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(226, 22)
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPassword.TextControl = ""
        Me.txtPassword.TextDecimalLen = 2
        Me.txtPassword.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPassword.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPassword.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPassword.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPassword.TextMaxLength = 0
        Me.txtPassword.TextPasswordChar = Nothing
        '
        'txtUserName
        '
        Me.txtUserName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUserName.Location = New System.Drawing.Point(110, 254)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(226, 22)
        Me.txtUserName.TabIndex = 2
        Me.txtUserName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUserName.TextControl = ""
        Me.txtUserName.TextDecimalLen = 2
        Me.txtUserName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUserName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUserName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUserName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUserName.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtUserName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUserName.TextMaxLength = 0
        Me.txtUserName.TextPasswordChar = Nothing
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(17, 98)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(696, 98)
        Me.KpGroup2.TabIndex = 15259
        Me.KpGroup2.TextControl = "RALBETO API"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(4, 27)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(752, 485)
        Me.KpGroup1.TabIndex = 15258
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15257
        Me.KpBackScreen1.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 411)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 16)
        Me.Label12.TabIndex = 15352
        Me.Label12.Text = "Upload PDF"
        '
        'txtUploadPDF
        '
        Me.txtUploadPDF.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUploadPDF.Location = New System.Drawing.Point(280, 410)
        Me.txtUploadPDF.Name = "txtUploadPDF"
        Me.txtUploadPDF.Size = New System.Drawing.Size(23, 26)
        Me.txtUploadPDF.TabIndex = 12
        Me.txtUploadPDF.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUploadPDF.TextControl = "N"
        Me.txtUploadPDF.TextDecimalLen = 2
        Me.txtUploadPDF.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUploadPDF.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUploadPDF.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUploadPDF.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUploadPDF.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtUploadPDF.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUploadPDF.TextMaxLength = 0
        Me.txtUploadPDF.TextPasswordChar = Nothing
        '
        'frmConfigRALBETOSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1300, 777)
        Me.Controls.Add(Me.txtUploadPDF)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtFormatName)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtNoChar)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtShowEMail1)
        Me.Controls.Add(Me.txtSenderIdValue)
        Me.Controls.Add(Me.txtPassValue)
        Me.Controls.Add(Me.txtUserNameValue)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.txtMobile)
        Me.Controls.Add(Me.txtSenderId)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigRALBETOSend"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigRALBETOSend"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtUserName As KPTextBox
    Friend WithEvents txtPassword As KPTextBox
    Friend WithEvents txtSenderId As KPTextBox
    Friend WithEvents txtMobile As KPTextBox
    Friend WithEvents txtMessage As KPTextBox
    Friend WithEvents txtUserNameValue As KPTextBox
    Friend WithEvents txtPassValue As KPTextBox
    Friend WithEvents txtSenderIdValue As KPTextBox
    Friend WithEvents txtShowEMail1 As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNoChar As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFormatName As KPListDefault
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtUploadPDF As KPTextBox
End Class
