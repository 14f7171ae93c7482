Partial Class frmLicManagement
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdProceed = New System.Windows.Forms.Button()
        Me.CmdResetEmail = New System.Windows.Forms.Button()
        Me.RadForgotPass = New System.Windows.Forms.RadioButton()
        Me.RadResetPass = New System.Windows.Forms.RadioButton()
        Me.RadResrtEmail = New System.Windows.Forms.RadioButton()
        Me.KpTextBox9 = New CybeVia.KPTextBox()
        Me.KpTextBox10 = New CybeVia.KPTextBox()
        Me.KpTextBox8 = New CybeVia.KPTextBox()
        Me.KpTextBox7 = New CybeVia.KPTextBox()
        Me.KpTextBox6 = New CybeVia.KPTextBox()
        Me.KpTextBox4 = New CybeVia.KPTextBox()
        Me.KpTextBox5 = New CybeVia.KPTextBox()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.KpGroup10 = New CybeVia.KPGroup()
        Me.KpGroup11 = New CybeVia.KPGroup()
        Me.KpGroup8 = New CybeVia.KPGroup()
        Me.KpGroup9 = New CybeVia.KPGroup()
        Me.KpGroup7 = New CybeVia.KPGroup()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Submit = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.BtnReActive = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmdSurrender = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtemaild = New CybeVia.KPTextBox()
        Me.txtpass = New CybeVia.KPTextBox()
        Me.txtserno = New CybeVia.KPTextBox()
        Me.KpGroup6 = New CybeVia.KPGroup()
        Me.txtregpassw = New CybeVia.KPTextBox()
        Me.txtregemail = New CybeVia.KPTextBox()
        Me.txtsrno = New CybeVia.KPTextBox()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.KpGroup4 = New CybeVia.KPGroup()
        Me.KpGroup5 = New CybeVia.KPGroup()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.txtinvoice = New CybeVia.KPTextBox()
        Me.txtConfirmPass = New CybeVia.KPTextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtPassword = New CybeVia.KPTextBox()
        Me.txtcontactno = New CybeVia.KPTextBox()
        Me.txtRegistrationID = New CybeVia.KPTextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtinvoicedate = New CybeVia.KPTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtInstallBy = New CybeVia.KPTextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GrpExecutiveDet = New CybeVia.KPGroup()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblCurrentIP = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.GroupBoxValidate = New System.Windows.Forms.GroupBox()
        Me.txtCountry = New CybeVia.KPListBox()
        Me.txtState = New CybeVia.KPListBox()
        Me.txtEmail = New CybeVia.KPTextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txttradetype = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txttelno = New CybeVia.KPTextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtdesignation = New CybeVia.KPTextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtCity = New CybeVia.KPTextBox()
        Me.txtPinCode = New CybeVia.KPTextBox()
        Me.txtMobile = New CybeVia.KPTextBox()
        Me.txtContactPerson = New CybeVia.KPTextBox()
        Me.txtAddress2 = New CybeVia.KPTextBox()
        Me.txtAddress1 = New CybeVia.KPTextBox()
        Me.txtOrganisation = New CybeVia.KPTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRegkey6 = New CybeVia.KPTextBox()
        Me.txtRegkey5 = New CybeVia.KPTextBox()
        Me.txtRegkey4 = New CybeVia.KPTextBox()
        Me.txtRegkey3 = New CybeVia.KPTextBox()
        Me.txtRegkey2 = New CybeVia.KPTextBox()
        Me.txtRegkey1 = New CybeVia.KPTextBox()
        Me.txtSerialNo = New CybeVia.KPTextBox()
        Me.CmdValidate = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.GenReqButton = New System.Windows.Forms.Button()
        Me.GroupBoxOnline = New System.Windows.Forms.GroupBox()
        Me.lblProcessor = New System.Windows.Forms.Label()
        Me.lblMac = New System.Windows.Forms.Label()
        Me.lblHardisk = New System.Windows.Forms.Label()
        Me.RadioProcessor = New System.Windows.Forms.RadioButton()
        Me.RadioHardisk = New System.Windows.Forms.RadioButton()
        Me.RadioMotherBoard = New System.Windows.Forms.RadioButton()
        Me.ValiReqButton = New System.Windows.Forms.Button()
        Me.RadioOffline = New System.Windows.Forms.RadioButton()
        Me.RadOnline = New System.Windows.Forms.RadioButton()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.GrpBoxEmailPass = New CybeVia.KPGroup()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBoxValidate.SuspendLayout()
        Me.GroupBoxOnline.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Button12)
        Me.TabPage5.Controls.Add(Me.Label29)
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Controls.Add(Me.Button7)
        Me.TabPage5.Controls.Add(Me.Button8)
        Me.TabPage5.Controls.Add(Me.Label28)
        Me.TabPage5.Controls.Add(Me.Label27)
        Me.TabPage5.Controls.Add(Me.Label26)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.Label22)
        Me.TabPage5.Controls.Add(Me.Button2)
        Me.TabPage5.Controls.Add(Me.Button6)
        Me.TabPage5.Controls.Add(Me.Label19)
        Me.TabPage5.Controls.Add(Me.Label18)
        Me.TabPage5.Controls.Add(Me.Label21)
        Me.TabPage5.Controls.Add(Me.Button1)
        Me.TabPage5.Controls.Add(Me.cmdProceed)
        Me.TabPage5.Controls.Add(Me.CmdResetEmail)
        Me.TabPage5.Controls.Add(Me.RadForgotPass)
        Me.TabPage5.Controls.Add(Me.RadResetPass)
        Me.TabPage5.Controls.Add(Me.RadResrtEmail)
        Me.TabPage5.Controls.Add(Me.KpTextBox9)
        Me.TabPage5.Controls.Add(Me.KpTextBox10)
        Me.TabPage5.Controls.Add(Me.KpTextBox8)
        Me.TabPage5.Controls.Add(Me.KpTextBox7)
        Me.TabPage5.Controls.Add(Me.KpTextBox6)
        Me.TabPage5.Controls.Add(Me.KpTextBox4)
        Me.TabPage5.Controls.Add(Me.KpTextBox5)
        Me.TabPage5.Controls.Add(Me.KpTextBox3)
        Me.TabPage5.Controls.Add(Me.KpTextBox2)
        Me.TabPage5.Controls.Add(Me.KpTextBox1)
        Me.TabPage5.Controls.Add(Me.KpGroup10)
        Me.TabPage5.Controls.Add(Me.KpGroup11)
        Me.TabPage5.Controls.Add(Me.KpGroup8)
        Me.TabPage5.Controls.Add(Me.KpGroup9)
        Me.TabPage5.Controls.Add(Me.KpGroup7)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1104, 569)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Reset Email ID /Password /Forgot Password"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(3, 543)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 69
        Me.Button12.Text = "<<= Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Enabled = False
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(732, 135)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 16)
        Me.Label29.TabIndex = 101
        Me.Label29.Text = "Reg. Email ID"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(732, 108)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 16)
        Me.Label30.TabIndex = 100
        Me.Label30.Text = "Serial No"
        '
        'Button7
        '
        Me.Button7.Enabled = False
        Me.Button7.Location = New System.Drawing.Point(940, 260)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(64, 23)
        Me.Button7.TabIndex = 68
        Me.Button7.Text = "Quit"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Enabled = False
        Me.Button8.Location = New System.Drawing.Point(870, 260)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(64, 23)
        Me.Button8.TabIndex = 67
        Me.Button8.Text = "Submit"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Enabled = False
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(371, 222)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(131, 16)
        Me.Label28.TabIndex = 95
        Me.Label28.Text = "Re-Check Password"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Enabled = False
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(371, 192)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(98, 16)
        Me.Label27.TabIndex = 93
        Me.Label27.Text = "New Password"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Enabled = False
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(371, 164)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(92, 16)
        Me.Label26.TabIndex = 91
        Me.Label26.Text = "Old Password"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Enabled = False
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(371, 135)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(90, 16)
        Me.Label20.TabIndex = 89
        Me.Label20.Text = "Reg. Email ID"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Enabled = False
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(371, 108)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 88
        Me.Label22.Text = "Serial No"
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(614, 260)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 23)
        Me.Button2.TabIndex = 64
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Enabled = False
        Me.Button6.Location = New System.Drawing.Point(535, 260)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(64, 23)
        Me.Button6.TabIndex = 63
        Me.Button6.Text = "Save"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Enabled = False
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(30, 238)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 16)
        Me.Label19.TabIndex = 83
        Me.Label19.Text = "New Email ID"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(25, 135)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 16)
        Me.Label18.TabIndex = 82
        Me.Label18.Text = "Password"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(25, 108)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 81
        Me.Label21.Text = "Serial No"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(221, 157)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 23)
        Me.Button1.TabIndex = 55
        Me.Button1.Text = "Quit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdProceed
        '
        Me.cmdProceed.Enabled = False
        Me.cmdProceed.Location = New System.Drawing.Point(151, 157)
        Me.cmdProceed.Name = "cmdProceed"
        Me.cmdProceed.Size = New System.Drawing.Size(64, 23)
        Me.cmdProceed.TabIndex = 54
        Me.cmdProceed.Text = "Proceed"
        Me.cmdProceed.UseVisualStyleBackColor = True
        '
        'CmdResetEmail
        '
        Me.CmdResetEmail.Enabled = False
        Me.CmdResetEmail.Location = New System.Drawing.Point(188, 269)
        Me.CmdResetEmail.Name = "CmdResetEmail"
        Me.CmdResetEmail.Size = New System.Drawing.Size(64, 23)
        Me.CmdResetEmail.TabIndex = 57
        Me.CmdResetEmail.Text = "Save"
        Me.CmdResetEmail.UseVisualStyleBackColor = True
        '
        'RadForgotPass
        '
        Me.RadForgotPass.AutoSize = True
        Me.RadForgotPass.Location = New System.Drawing.Point(613, 30)
        Me.RadForgotPass.Name = "RadForgotPass"
        Me.RadForgotPass.Size = New System.Drawing.Size(104, 17)
        Me.RadForgotPass.TabIndex = 67
        Me.RadForgotPass.Text = "Forgot Password"
        Me.RadForgotPass.UseVisualStyleBackColor = True
        '
        'RadResetPass
        '
        Me.RadResetPass.AutoSize = True
        Me.RadResetPass.Location = New System.Drawing.Point(480, 30)
        Me.RadResetPass.Name = "RadResetPass"
        Me.RadResetPass.Size = New System.Drawing.Size(102, 17)
        Me.RadResetPass.TabIndex = 66
        Me.RadResetPass.Text = "Reset Password"
        Me.RadResetPass.UseVisualStyleBackColor = True
        '
        'RadResrtEmail
        '
        Me.RadResrtEmail.AutoSize = True
        Me.RadResrtEmail.Checked = True
        Me.RadResrtEmail.Location = New System.Drawing.Point(353, 30)
        Me.RadResrtEmail.Name = "RadResrtEmail"
        Me.RadResrtEmail.Size = New System.Drawing.Size(95, 17)
        Me.RadResrtEmail.TabIndex = 65
        Me.RadResrtEmail.TabStop = True
        Me.RadResrtEmail.Text = "Reset Email ID"
        Me.RadResrtEmail.UseVisualStyleBackColor = True
        '
        'KpTextBox9
        '
        Me.KpTextBox9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox9.Enabled = False
        Me.KpTextBox9.Location = New System.Drawing.Point(831, 128)
        Me.KpTextBox9.Name = "KpTextBox9"
        Me.KpTextBox9.Size = New System.Drawing.Size(173, 23)
        Me.KpTextBox9.TabIndex = 66
        Me.KpTextBox9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox9.TextControl = ""
        Me.KpTextBox9.TextDecimalLen = 2
        Me.KpTextBox9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox9.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.KpTextBox9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox9.TextMaxLength = 80
        Me.KpTextBox9.TextPasswordChar = Nothing
        '
        'KpTextBox10
        '
        Me.KpTextBox10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox10.Enabled = False
        Me.KpTextBox10.Location = New System.Drawing.Point(831, 101)
        Me.KpTextBox10.Name = "KpTextBox10"
        Me.KpTextBox10.Size = New System.Drawing.Size(103, 29)
        Me.KpTextBox10.TabIndex = 65
        Me.KpTextBox10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox10.TextControl = ""
        Me.KpTextBox10.TextDecimalLen = 2
        Me.KpTextBox10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox10.TextMaxLength = 9
        Me.KpTextBox10.TextPasswordChar = Nothing
        '
        'KpTextBox8
        '
        Me.KpTextBox8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox8.Enabled = False
        Me.KpTextBox8.Location = New System.Drawing.Point(507, 214)
        Me.KpTextBox8.Name = "KpTextBox8"
        Me.KpTextBox8.Size = New System.Drawing.Size(173, 23)
        Me.KpTextBox8.TabIndex = 62
        Me.KpTextBox8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox8.TextControl = ""
        Me.KpTextBox8.TextDecimalLen = 2
        Me.KpTextBox8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox8.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.KpTextBox8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox8.TextMaxLength = 25
        Me.KpTextBox8.TextPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'KpTextBox7
        '
        Me.KpTextBox7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox7.Enabled = False
        Me.KpTextBox7.Location = New System.Drawing.Point(507, 185)
        Me.KpTextBox7.Name = "KpTextBox7"
        Me.KpTextBox7.Size = New System.Drawing.Size(173, 23)
        Me.KpTextBox7.TabIndex = 61
        Me.KpTextBox7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox7.TextControl = ""
        Me.KpTextBox7.TextDecimalLen = 2
        Me.KpTextBox7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox7.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.KpTextBox7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox7.TextMaxLength = 25
        Me.KpTextBox7.TextPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'KpTextBox6
        '
        Me.KpTextBox6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox6.Enabled = False
        Me.KpTextBox6.Location = New System.Drawing.Point(506, 156)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(173, 23)
        Me.KpTextBox6.TabIndex = 60
        Me.KpTextBox6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox6.TextControl = ""
        Me.KpTextBox6.TextDecimalLen = 2
        Me.KpTextBox6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox6.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.KpTextBox6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 25
        Me.KpTextBox6.TextPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'KpTextBox4
        '
        Me.KpTextBox4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox4.Enabled = False
        Me.KpTextBox4.Location = New System.Drawing.Point(505, 128)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(173, 23)
        Me.KpTextBox4.TabIndex = 59
        Me.KpTextBox4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox4.TextControl = ""
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 80
        Me.KpTextBox4.TextPasswordChar = Nothing
        '
        'KpTextBox5
        '
        Me.KpTextBox5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox5.Enabled = False
        Me.KpTextBox5.Location = New System.Drawing.Point(505, 101)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(103, 29)
        Me.KpTextBox5.TabIndex = 58
        Me.KpTextBox5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox5.TextControl = ""
        Me.KpTextBox5.TextDecimalLen = 2
        Me.KpTextBox5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 9
        Me.KpTextBox5.TextPasswordChar = Nothing
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Enabled = False
        Me.KpTextBox3.Location = New System.Drawing.Point(124, 231)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(192, 23)
        Me.KpTextBox3.TabIndex = 56
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = ""
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 80
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(112, 128)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(173, 23)
        Me.KpTextBox2.TabIndex = 53
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 25
        Me.KpTextBox2.TextPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(112, 102)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(103, 29)
        Me.KpTextBox1.TabIndex = 52
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 9
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpGroup10
        '
        Me.KpGroup10.Enabled = False
        Me.KpGroup10.Location = New System.Drawing.Point(713, 80)
        Me.KpGroup10.Name = "KpGroup10"
        Me.KpGroup10.Size = New System.Drawing.Size(321, 248)
        Me.KpGroup10.TabIndex = 70
        Me.KpGroup10.TextControl = "Forgot Password"
        '
        'KpGroup11
        '
        Me.KpGroup11.Enabled = False
        Me.KpGroup11.Location = New System.Drawing.Point(21, 201)
        Me.KpGroup11.Name = "KpGroup11"
        Me.KpGroup11.Size = New System.Drawing.Size(314, 108)
        Me.KpGroup11.TabIndex = 77
        Me.KpGroup11.TextControl = ""
        '
        'KpGroup8
        '
        Me.KpGroup8.Location = New System.Drawing.Point(16, 80)
        Me.KpGroup8.Name = "KpGroup8"
        Me.KpGroup8.Size = New System.Drawing.Size(330, 248)
        Me.KpGroup8.TabIndex = 68
        Me.KpGroup8.TextControl = "Reset Email ID"
        '
        'KpGroup9
        '
        Me.KpGroup9.Enabled = False
        Me.KpGroup9.Location = New System.Drawing.Point(363, 80)
        Me.KpGroup9.Name = "KpGroup9"
        Me.KpGroup9.Size = New System.Drawing.Size(332, 248)
        Me.KpGroup9.TabIndex = 69
        Me.KpGroup9.TextControl = "Reset Password"
        '
        'KpGroup7
        '
        Me.KpGroup7.Location = New System.Drawing.Point(3, 0)
        Me.KpGroup7.Name = "KpGroup7"
        Me.KpGroup7.Size = New System.Drawing.Size(1070, 452)
        Me.KpGroup7.TabIndex = 64
        Me.KpGroup7.TextControl = "Reset Email ID / Password / Forgot Password"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Button10)
        Me.TabPage6.Controls.Add(Me.Button11)
        Me.TabPage6.Controls.Add(Me.RadioButton6)
        Me.TabPage6.Controls.Add(Me.Button5)
        Me.TabPage6.Controls.Add(Me.Submit)
        Me.TabPage6.Controls.Add(Me.Label3)
        Me.TabPage6.Controls.Add(Me.Label2)
        Me.TabPage6.Controls.Add(Me.Label1)
        Me.TabPage6.Controls.Add(Me.Button4)
        Me.TabPage6.Controls.Add(Me.Button3)
        Me.TabPage6.Controls.Add(Me.RadioButton2)
        Me.TabPage6.Controls.Add(Me.RadioButton1)
        Me.TabPage6.Controls.Add(Me.BtnReActive)
        Me.TabPage6.Controls.Add(Me.Label25)
        Me.TabPage6.Controls.Add(Me.cmdSurrender)
        Me.TabPage6.Controls.Add(Me.Label24)
        Me.TabPage6.Controls.Add(Me.Label23)
        Me.TabPage6.Controls.Add(Me.txtemaild)
        Me.TabPage6.Controls.Add(Me.txtpass)
        Me.TabPage6.Controls.Add(Me.txtserno)
        Me.TabPage6.Controls.Add(Me.KpGroup6)
        Me.TabPage6.Controls.Add(Me.txtregpassw)
        Me.TabPage6.Controls.Add(Me.txtregemail)
        Me.TabPage6.Controls.Add(Me.txtsrno)
        Me.TabPage6.Controls.Add(Me.KpGroup3)
        Me.TabPage6.Controls.Add(Me.KpGroup4)
        Me.TabPage6.Controls.Add(Me.KpGroup5)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1104, 569)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Get/Surrender/Re-Activate SoftLock License "
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(7, 540)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(93, 23)
        Me.Button10.TabIndex = 53
        Me.Button10.Text = "<<= Back"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(991, 540)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(93, 23)
        Me.Button11.TabIndex = 52
        Me.Button11.Text = "Next =>>"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Checked = True
        Me.RadioButton6.Location = New System.Drawing.Point(257, 49)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(148, 17)
        Me.RadioButton6.TabIndex = 105
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "Get SoftLock Licence File"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(279, 213)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(76, 26)
        Me.Button5.TabIndex = 44
        Me.Button5.Text = "Quit"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Submit
        '
        Me.Submit.Enabled = False
        Me.Submit.Location = New System.Drawing.Point(187, 213)
        Me.Submit.Name = "Submit"
        Me.Submit.Size = New System.Drawing.Size(76, 26)
        Me.Submit.TabIndex = 43
        Me.Submit.Text = "Proceed"
        Me.Submit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(19, 155)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 99
        Me.Label3.Text = "Registered Email ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(19, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 16)
        Me.Label2.TabIndex = 98
        Me.Label2.Text = "Registered Password"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(19, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 16)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Serial Number"
        '
        'Button4
        '
        Me.Button4.Enabled = False
        Me.Button4.Location = New System.Drawing.Point(537, 163)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(97, 35)
        Me.Button4.TabIndex = 46
        Me.Button4.Text = "Quit"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(940, 213)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(79, 28)
        Me.Button3.TabIndex = 51
        Me.Button3.Text = "Quit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(487, 49)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(102, 17)
        Me.RadioButton2.TabIndex = 93
        Me.RadioButton2.Text = "Re-Activate Key"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(682, 49)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(92, 17)
        Me.RadioButton1.TabIndex = 92
        Me.RadioButton1.Text = "Surrender Key"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'BtnReActive
        '
        Me.BtnReActive.Enabled = False
        Me.BtnReActive.Location = New System.Drawing.Point(415, 163)
        Me.BtnReActive.Name = "BtnReActive"
        Me.BtnReActive.Size = New System.Drawing.Size(97, 35)
        Me.BtnReActive.TabIndex = 45
        Me.BtnReActive.Text = "Re-Activate Key"
        Me.BtnReActive.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Enabled = False
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(679, 155)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(128, 16)
        Me.Label25.TabIndex = 66
        Me.Label25.Text = "Registered Email ID"
        '
        'cmdSurrender
        '
        Me.cmdSurrender.Enabled = False
        Me.cmdSurrender.Location = New System.Drawing.Point(851, 213)
        Me.cmdSurrender.Name = "cmdSurrender"
        Me.cmdSurrender.Size = New System.Drawing.Size(83, 28)
        Me.cmdSurrender.TabIndex = 50
        Me.cmdSurrender.Text = "Surrender"
        Me.cmdSurrender.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Enabled = False
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(679, 182)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(138, 16)
        Me.Label24.TabIndex = 63
        Me.Label24.Text = "Registered Password"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Enabled = False
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(679, 128)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(94, 16)
        Me.Label23.TabIndex = 34
        Me.Label23.Text = "Serial Number"
        '
        'txtemaild
        '
        Me.txtemaild.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtemaild.Location = New System.Drawing.Point(157, 148)
        Me.txtemaild.Name = "txtemaild"
        Me.txtemaild.Size = New System.Drawing.Size(204, 22)
        Me.txtemaild.TabIndex = 41
        Me.txtemaild.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtemaild.TextControl = ""
        Me.txtemaild.TextDecimalLen = 2
        Me.txtemaild.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtemaild.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtemaild.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtemaild.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtemaild.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtemaild.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtemaild.TextMaxLength = 80
        Me.txtemaild.TextPasswordChar = Nothing
        '
        'txtpass
        '
        Me.txtpass.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtpass.Location = New System.Drawing.Point(157, 176)
        Me.txtpass.Name = "txtpass"
        Me.txtpass.Size = New System.Drawing.Size(204, 22)
        Me.txtpass.TabIndex = 42
        Me.txtpass.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtpass.TextControl = ""
        Me.txtpass.TextDecimalLen = 2
        Me.txtpass.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtpass.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtpass.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtpass.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtpass.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtpass.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtpass.TextMaxLength = 25
        Me.txtpass.TextPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'txtserno
        '
        Me.txtserno.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtserno.Location = New System.Drawing.Point(157, 120)
        Me.txtserno.Name = "txtserno"
        Me.txtserno.Size = New System.Drawing.Size(135, 22)
        Me.txtserno.TabIndex = 40
        Me.txtserno.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtserno.TextControl = ""
        Me.txtserno.TextDecimalLen = 2
        Me.txtserno.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtserno.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtserno.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtserno.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtserno.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtserno.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtserno.TextMaxLength = 9
        Me.txtserno.TextPasswordChar = Nothing
        '
        'KpGroup6
        '
        Me.KpGroup6.Location = New System.Drawing.Point(10, 101)
        Me.KpGroup6.Name = "KpGroup6"
        Me.KpGroup6.Size = New System.Drawing.Size(364, 188)
        Me.KpGroup6.TabIndex = 103
        Me.KpGroup6.TextControl = "Get SoftLock Licence File"
        '
        'txtregpassw
        '
        Me.txtregpassw.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtregpassw.Enabled = False
        Me.txtregpassw.Location = New System.Drawing.Point(825, 176)
        Me.txtregpassw.Name = "txtregpassw"
        Me.txtregpassw.Size = New System.Drawing.Size(218, 22)
        Me.txtregpassw.TabIndex = 49
        Me.txtregpassw.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtregpassw.TextControl = ""
        Me.txtregpassw.TextDecimalLen = 2
        Me.txtregpassw.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtregpassw.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtregpassw.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtregpassw.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtregpassw.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtregpassw.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtregpassw.TextMaxLength = 25
        Me.txtregpassw.TextPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'txtregemail
        '
        Me.txtregemail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtregemail.Enabled = False
        Me.txtregemail.Location = New System.Drawing.Point(825, 148)
        Me.txtregemail.Name = "txtregemail"
        Me.txtregemail.Size = New System.Drawing.Size(218, 22)
        Me.txtregemail.TabIndex = 48
        Me.txtregemail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtregemail.TextControl = ""
        Me.txtregemail.TextDecimalLen = 2
        Me.txtregemail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtregemail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtregemail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtregemail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtregemail.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtregemail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtregemail.TextMaxLength = 80
        Me.txtregemail.TextPasswordChar = Nothing
        '
        'txtsrno
        '
        Me.txtsrno.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtsrno.Enabled = False
        Me.txtsrno.Location = New System.Drawing.Point(825, 120)
        Me.txtsrno.Name = "txtsrno"
        Me.txtsrno.Size = New System.Drawing.Size(120, 22)
        Me.txtsrno.TabIndex = 47
        Me.txtsrno.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtsrno.TextControl = ""
        Me.txtsrno.TextDecimalLen = 2
        Me.txtsrno.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtsrno.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtsrno.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtsrno.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtsrno.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtsrno.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtsrno.TextMaxLength = 9
        Me.txtsrno.TextPasswordChar = Nothing
        '
        'KpGroup3
        '
        Me.KpGroup3.Enabled = False
        Me.KpGroup3.Location = New System.Drawing.Point(671, 101)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(390, 188)
        Me.KpGroup3.TabIndex = 89
        Me.KpGroup3.TextControl = "Surrender Key"
        '
        'KpGroup4
        '
        Me.KpGroup4.Enabled = False
        Me.KpGroup4.Location = New System.Drawing.Point(375, 101)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(290, 188)
        Me.KpGroup4.TabIndex = 90
        Me.KpGroup4.TextControl = "Re-Activate Key"
        '
        'KpGroup5
        '
        Me.KpGroup5.Location = New System.Drawing.Point(3, 3)
        Me.KpGroup5.Name = "KpGroup5"
        Me.KpGroup5.Size = New System.Drawing.Size(1082, 464)
        Me.KpGroup5.TabIndex = 91
        Me.KpGroup5.TextControl = "Get SoftLock Licence File /Surrender Key/ Re-Activate Key "
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.txtinvoice)
        Me.TabPage1.Controls.Add(Me.txtConfirmPass)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.txtPassword)
        Me.TabPage1.Controls.Add(Me.txtcontactno)
        Me.TabPage1.Controls.Add(Me.txtRegistrationID)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtinvoicedate)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.txtInstallBy)
        Me.TabPage1.Controls.Add(Me.Label38)
        Me.TabPage1.Controls.Add(Me.GrpExecutiveDet)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.Label33)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.lblCurrentIP)
        Me.TabPage1.Controls.Add(Me.cmdSave)
        Me.TabPage1.Controls.Add(Me.cmdQuit)
        Me.TabPage1.Controls.Add(Me.GroupBoxValidate)
        Me.TabPage1.Controls.Add(Me.txtRegkey6)
        Me.TabPage1.Controls.Add(Me.txtRegkey5)
        Me.TabPage1.Controls.Add(Me.txtRegkey4)
        Me.TabPage1.Controls.Add(Me.txtRegkey3)
        Me.TabPage1.Controls.Add(Me.txtRegkey2)
        Me.TabPage1.Controls.Add(Me.txtRegkey1)
        Me.TabPage1.Controls.Add(Me.txtSerialNo)
        Me.TabPage1.Controls.Add(Me.CmdValidate)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.KpGroup2)
        Me.TabPage1.Controls.Add(Me.GenReqButton)
        Me.TabPage1.Controls.Add(Me.GroupBoxOnline)
        Me.TabPage1.Controls.Add(Me.ValiReqButton)
        Me.TabPage1.Controls.Add(Me.RadioOffline)
        Me.TabPage1.Controls.Add(Me.RadOnline)
        Me.TabPage1.Controls.Add(Me.KpGroup1)
        Me.TabPage1.Controls.Add(Me.GrpBoxEmailPass)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1104, 569)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "SoftLock Registration"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(962, 513)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(93, 23)
        Me.Button9.TabIndex = 29
        Me.Button9.Text = "Next =>>"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'txtinvoice
        '
        Me.txtinvoice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtinvoice.Enabled = False
        Me.txtinvoice.Location = New System.Drawing.Point(657, 177)
        Me.txtinvoice.Name = "txtinvoice"
        Me.txtinvoice.Size = New System.Drawing.Size(167, 22)
        Me.txtinvoice.TabIndex = 11
        Me.txtinvoice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtinvoice.TextControl = ""
        Me.txtinvoice.TextDecimalLen = 2
        Me.txtinvoice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtinvoice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtinvoice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtinvoice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtinvoice.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtinvoice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtinvoice.TextMaxLength = 25
        Me.txtinvoice.TextPasswordChar = Nothing
        '
        'txtConfirmPass
        '
        Me.txtConfirmPass.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConfirmPass.Enabled = False
        Me.txtConfirmPass.Location = New System.Drawing.Point(761, 303)
        Me.txtConfirmPass.Name = "txtConfirmPass"
        Me.txtConfirmPass.Size = New System.Drawing.Size(276, 22)
        Me.txtConfirmPass.TabIndex = 28
        Me.txtConfirmPass.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConfirmPass.TextControl = ""
        Me.txtConfirmPass.TextDecimalLen = 2
        Me.txtConfirmPass.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConfirmPass.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConfirmPass.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConfirmPass.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConfirmPass.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtConfirmPass.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConfirmPass.TextMaxLength = 25
        Me.txtConfirmPass.TextPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Enabled = False
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(577, 183)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(83, 16)
        Me.Label41.TabIndex = 87
        Me.Label41.Text = "Invoice No. *"
        '
        'txtPassword
        '
        Me.txtPassword.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(761, 271)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(276, 22)
        Me.txtPassword.TabIndex = 27
        Me.txtPassword.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPassword.TextControl = ""
        Me.txtPassword.TextDecimalLen = 2
        Me.txtPassword.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPassword.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPassword.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPassword.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPassword.TextMaxLength = 25
        Me.txtPassword.TextPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'txtcontactno
        '
        Me.txtcontactno.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtcontactno.Enabled = False
        Me.txtcontactno.Location = New System.Drawing.Point(391, 177)
        Me.txtcontactno.Name = "txtcontactno"
        Me.txtcontactno.Size = New System.Drawing.Size(167, 22)
        Me.txtcontactno.TabIndex = 10
        Me.txtcontactno.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtcontactno.TextControl = ""
        Me.txtcontactno.TextDecimalLen = 2
        Me.txtcontactno.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtcontactno.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtcontactno.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtcontactno.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtcontactno.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtcontactno.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtcontactno.TextMaxLength = 25
        Me.txtcontactno.TextPasswordChar = Nothing
        '
        'txtRegistrationID
        '
        Me.txtRegistrationID.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRegistrationID.Enabled = False
        Me.txtRegistrationID.Location = New System.Drawing.Point(761, 240)
        Me.txtRegistrationID.Name = "txtRegistrationID"
        Me.txtRegistrationID.Size = New System.Drawing.Size(276, 22)
        Me.txtRegistrationID.TabIndex = 26
        Me.txtRegistrationID.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRegistrationID.TextControl = ""
        Me.txtRegistrationID.TextDecimalLen = 2
        Me.txtRegistrationID.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRegistrationID.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRegistrationID.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegistrationID.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRegistrationID.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtRegistrationID.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegistrationID.TextMaxLength = 40
        Me.txtRegistrationID.TextPasswordChar = Nothing
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Enabled = False
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(311, 183)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(77, 16)
        Me.Label40.TabIndex = 85
        Me.Label40.Text = "Contact No."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(598, 309)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(155, 16)
        Me.Label9.TabIndex = 95
        Me.Label9.Text = "Re-Checked Password *"
        '
        'txtinvoicedate
        '
        Me.txtinvoicedate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtinvoicedate.Enabled = False
        Me.txtinvoicedate.Location = New System.Drawing.Point(935, 177)
        Me.txtinvoicedate.Name = "txtinvoicedate"
        Me.txtinvoicedate.Size = New System.Drawing.Size(96, 22)
        Me.txtinvoicedate.TabIndex = 12
        Me.txtinvoicedate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtinvoicedate.TextControl = "18-10-2018"
        Me.txtinvoicedate.TextDecimalLen = 2
        Me.txtinvoicedate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtinvoicedate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtinvoicedate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtinvoicedate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtinvoicedate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtinvoicedate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtinvoicedate.TextMaxLength = 0
        Me.txtinvoicedate.TextPasswordChar = Nothing
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Enabled = False
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(598, 277)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(151, 16)
        Me.Label14.TabIndex = 91
        Me.Label14.Text = "Registration Password *"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Enabled = False
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(846, 183)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(83, 16)
        Me.Label39.TabIndex = 83
        Me.Label39.Text = "Invoice Date"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Enabled = False
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(598, 246)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 16)
        Me.Label15.TabIndex = 90
        Me.Label15.Text = "Registration ID *"
        '
        'txtInstallBy
        '
        Me.txtInstallBy.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInstallBy.Enabled = False
        Me.txtInstallBy.Location = New System.Drawing.Point(105, 177)
        Me.txtInstallBy.Name = "txtInstallBy"
        Me.txtInstallBy.Size = New System.Drawing.Size(197, 22)
        Me.txtInstallBy.TabIndex = 9
        Me.txtInstallBy.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInstallBy.TextControl = ""
        Me.txtInstallBy.TextDecimalLen = 2
        Me.txtInstallBy.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInstallBy.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInstallBy.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInstallBy.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInstallBy.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtInstallBy.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInstallBy.TextMaxLength = 40
        Me.txtInstallBy.TextPasswordChar = Nothing
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Enabled = False
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(22, 183)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(85, 16)
        Me.Label38.TabIndex = 81
        Me.Label38.Text = "Installed By *"
        '
        'GrpExecutiveDet
        '
        Me.GrpExecutiveDet.Enabled = False
        Me.GrpExecutiveDet.Location = New System.Drawing.Point(6, 160)
        Me.GrpExecutiveDet.Name = "GrpExecutiveDet"
        Me.GrpExecutiveDet.Size = New System.Drawing.Size(1053, 60)
        Me.GrpExecutiveDet.TabIndex = 80
        Me.GrpExecutiveDet.TextControl = "Executive Detail"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(692, 125)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(10, 13)
        Me.Label34.TabIndex = 79
        Me.Label34.Text = "-"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(628, 126)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(10, 13)
        Me.Label33.TabIndex = 78
        Me.Label33.Text = "-"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(562, 126)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(10, 13)
        Me.Label32.TabIndex = 77
        Me.Label32.Text = "-"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(494, 126)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(10, 13)
        Me.Label37.TabIndex = 76
        Me.Label37.Text = "-"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(426, 126)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(10, 13)
        Me.Label31.TabIndex = 70
        Me.Label31.Text = "-"
        '
        'lblCurrentIP
        '
        Me.lblCurrentIP.AutoSize = True
        Me.lblCurrentIP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCurrentIP.Location = New System.Drawing.Point(19, 548)
        Me.lblCurrentIP.Name = "lblCurrentIP"
        Me.lblCurrentIP.Size = New System.Drawing.Size(63, 13)
        Me.lblCurrentIP.TabIndex = 69
        Me.lblCurrentIP.Text = "Current IP : "
        '
        'cmdSave
        '
        Me.cmdSave.Enabled = False
        Me.cmdSave.Location = New System.Drawing.Point(846, 541)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 30
        Me.cmdSave.Text = "Submit"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(962, 539)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 31
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'GroupBoxValidate
        '
        Me.GroupBoxValidate.Controls.Add(Me.txtCountry)
        Me.GroupBoxValidate.Controls.Add(Me.txtState)
        Me.GroupBoxValidate.Controls.Add(Me.txtEmail)
        Me.GroupBoxValidate.Controls.Add(Me.Label42)
        Me.GroupBoxValidate.Controls.Add(Me.txttradetype)
        Me.GroupBoxValidate.Controls.Add(Me.Label10)
        Me.GroupBoxValidate.Controls.Add(Me.txttelno)
        Me.GroupBoxValidate.Controls.Add(Me.Label36)
        Me.GroupBoxValidate.Controls.Add(Me.txtdesignation)
        Me.GroupBoxValidate.Controls.Add(Me.Label35)
        Me.GroupBoxValidate.Controls.Add(Me.txtCity)
        Me.GroupBoxValidate.Controls.Add(Me.txtPinCode)
        Me.GroupBoxValidate.Controls.Add(Me.txtMobile)
        Me.GroupBoxValidate.Controls.Add(Me.txtContactPerson)
        Me.GroupBoxValidate.Controls.Add(Me.txtAddress2)
        Me.GroupBoxValidate.Controls.Add(Me.txtAddress1)
        Me.GroupBoxValidate.Controls.Add(Me.txtOrganisation)
        Me.GroupBoxValidate.Controls.Add(Me.Label12)
        Me.GroupBoxValidate.Controls.Add(Me.Label13)
        Me.GroupBoxValidate.Controls.Add(Me.Label16)
        Me.GroupBoxValidate.Controls.Add(Me.Label17)
        Me.GroupBoxValidate.Controls.Add(Me.Label11)
        Me.GroupBoxValidate.Controls.Add(Me.Label8)
        Me.GroupBoxValidate.Controls.Add(Me.Label7)
        Me.GroupBoxValidate.Controls.Add(Me.Label6)
        Me.GroupBoxValidate.Enabled = False
        Me.GroupBoxValidate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBoxValidate.Location = New System.Drawing.Point(11, 220)
        Me.GroupBoxValidate.Name = "GroupBoxValidate"
        Me.GroupBoxValidate.Size = New System.Drawing.Size(542, 292)
        Me.GroupBoxValidate.TabIndex = 66
        Me.GroupBoxValidate.TabStop = False
        Me.GroupBoxValidate.Text = "Registration Details"
        '
        'txtCountry
        '
        Me.txtCountry.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtCountry.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCountry.ListLoadType = CybeVia.ListLoadType.CountryCompany
        Me.txtCountry.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCountry.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCountry.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCountry.Location = New System.Drawing.Point(400, 151)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(127, 22)
        Me.txtCountry.TabIndex = 20
        Me.txtCountry.TextControl = "India"
        Me.txtCountry.TextGridListName = ""
        Me.txtCountry.TextListBefore = ""
        Me.txtCountry.TextListHeight = 114
        Me.txtCountry.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCountry.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtState
        '
        Me.txtState.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtState.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtState.ListLoadType = CybeVia.ListLoadType.StateCompany
        Me.txtState.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(158, 151)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(143, 22)
        Me.txtState.TabIndex = 19
        Me.txtState.TextControl = "Haryana"
        Me.txtState.TextGridListName = ""
        Me.txtState.TextListBefore = ""
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtState.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtEmail
        '
        Me.txtEmail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEmail.Location = New System.Drawing.Point(158, 226)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(369, 22)
        Me.txtEmail.TabIndex = 25
        Me.txtEmail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEmail.TextControl = ""
        Me.txtEmail.TextDecimalLen = 2
        Me.txtEmail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEmail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEmail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEmail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEmail.TextLoadType = CybeVia.TextLoadType.Email
        Me.txtEmail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEmail.TextMaxLength = 40
        Me.txtEmail.TextPasswordChar = Nothing
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(12, 232)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(58, 16)
        Me.Label42.TabIndex = 97
        Me.Label42.Text = "Email ID"
        '
        'txttradetype
        '
        Me.txttradetype.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txttradetype.Location = New System.Drawing.Point(158, 47)
        Me.txttradetype.Name = "txttradetype"
        Me.txttradetype.Size = New System.Drawing.Size(369, 22)
        Me.txttradetype.TabIndex = 14
        Me.txttradetype.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txttradetype.TextControl = ""
        Me.txttradetype.TextDecimalLen = 2
        Me.txttradetype.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txttradetype.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txttradetype.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txttradetype.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txttradetype.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txttradetype.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txttradetype.TextMaxLength = 40
        Me.txttradetype.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(11, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 97
        Me.Label10.Text = "Trade Type"
        '
        'txttelno
        '
        Me.txttelno.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txttelno.Location = New System.Drawing.Point(400, 202)
        Me.txttelno.Name = "txttelno"
        Me.txttelno.Size = New System.Drawing.Size(127, 22)
        Me.txttelno.TabIndex = 24
        Me.txttelno.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txttelno.TextControl = ""
        Me.txttelno.TextDecimalLen = 2
        Me.txttelno.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txttelno.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txttelno.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txttelno.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txttelno.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txttelno.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txttelno.TextMaxLength = 25
        Me.txttelno.TextPasswordChar = Nothing
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(307, 207)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(52, 16)
        Me.Label36.TabIndex = 61
        Me.Label36.Text = "Tel. No"
        '
        'txtdesignation
        '
        Me.txtdesignation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtdesignation.Location = New System.Drawing.Point(400, 176)
        Me.txtdesignation.Name = "txtdesignation"
        Me.txtdesignation.Size = New System.Drawing.Size(127, 22)
        Me.txtdesignation.TabIndex = 22
        Me.txtdesignation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtdesignation.TextControl = ""
        Me.txtdesignation.TextDecimalLen = 2
        Me.txtdesignation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtdesignation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtdesignation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtdesignation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtdesignation.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtdesignation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtdesignation.TextMaxLength = 25
        Me.txtdesignation.TextPasswordChar = Nothing
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(306, 182)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(88, 16)
        Me.Label35.TabIndex = 59
        Me.Label35.Text = "Designation *"
        '
        'txtCity
        '
        Me.txtCity.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCity.Location = New System.Drawing.Point(158, 127)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(143, 22)
        Me.txtCity.TabIndex = 17
        Me.txtCity.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCity.TextControl = ""
        Me.txtCity.TextDecimalLen = 2
        Me.txtCity.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCity.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCity.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCity.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCity.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCity.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCity.TextMaxLength = 25
        Me.txtCity.TextPasswordChar = Nothing
        '
        'txtPinCode
        '
        Me.txtPinCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPinCode.Location = New System.Drawing.Point(400, 127)
        Me.txtPinCode.Name = "txtPinCode"
        Me.txtPinCode.Size = New System.Drawing.Size(127, 22)
        Me.txtPinCode.TabIndex = 18
        Me.txtPinCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPinCode.TextControl = ""
        Me.txtPinCode.TextDecimalLen = 2
        Me.txtPinCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPinCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPinCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPinCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPinCode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPinCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPinCode.TextMaxLength = 10
        Me.txtPinCode.TextPasswordChar = Nothing
        '
        'txtMobile
        '
        Me.txtMobile.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMobile.Location = New System.Drawing.Point(158, 201)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(143, 22)
        Me.txtMobile.TabIndex = 23
        Me.txtMobile.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMobile.TextControl = ""
        Me.txtMobile.TextDecimalLen = 2
        Me.txtMobile.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMobile.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMobile.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMobile.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMobile.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMobile.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMobile.TextMaxLength = 25
        Me.txtMobile.TextPasswordChar = Nothing
        '
        'txtContactPerson
        '
        Me.txtContactPerson.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtContactPerson.Location = New System.Drawing.Point(158, 176)
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.Size = New System.Drawing.Size(143, 22)
        Me.txtContactPerson.TabIndex = 21
        Me.txtContactPerson.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtContactPerson.TextControl = ""
        Me.txtContactPerson.TextDecimalLen = 2
        Me.txtContactPerson.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtContactPerson.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtContactPerson.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtContactPerson.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtContactPerson.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtContactPerson.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtContactPerson.TextMaxLength = 25
        Me.txtContactPerson.TextPasswordChar = Nothing
        '
        'txtAddress2
        '
        Me.txtAddress2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAddress2.Location = New System.Drawing.Point(158, 101)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(369, 22)
        Me.txtAddress2.TabIndex = 16
        Me.txtAddress2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAddress2.TextControl = ""
        Me.txtAddress2.TextDecimalLen = 2
        Me.txtAddress2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAddress2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAddress2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAddress2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAddress2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAddress2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAddress2.TextMaxLength = 39
        Me.txtAddress2.TextPasswordChar = Nothing
        '
        'txtAddress1
        '
        Me.txtAddress1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAddress1.Location = New System.Drawing.Point(158, 73)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(369, 22)
        Me.txtAddress1.TabIndex = 15
        Me.txtAddress1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAddress1.TextControl = ""
        Me.txtAddress1.TextDecimalLen = 2
        Me.txtAddress1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAddress1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAddress1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAddress1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAddress1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAddress1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAddress1.TextMaxLength = 39
        Me.txtAddress1.TextPasswordChar = Nothing
        '
        'txtOrganisation
        '
        Me.txtOrganisation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOrganisation.Location = New System.Drawing.Point(158, 19)
        Me.txtOrganisation.Name = "txtOrganisation"
        Me.txtOrganisation.Size = New System.Drawing.Size(369, 22)
        Me.txtOrganisation.TabIndex = 13
        Me.txtOrganisation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOrganisation.TextControl = ""
        Me.txtOrganisation.TextDecimalLen = 2
        Me.txtOrganisation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOrganisation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOrganisation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOrganisation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOrganisation.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOrganisation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOrganisation.TextMaxLength = 40
        Me.txtOrganisation.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(305, 158)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 16)
        Me.Label12.TabIndex = 51
        Me.Label12.Text = "Country *"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(307, 133)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 16)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "Pincode"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(11, 208)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 16)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "Mobile No *"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(11, 182)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 16)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "Contact Person *"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(12, 158)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 16)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "State *"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(12, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(30, 16)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "City"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(12, 79)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 16)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "Address *"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(10, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 16)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Organization Name *"
        '
        'txtRegkey6
        '
        Me.txtRegkey6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRegkey6.Location = New System.Drawing.Point(708, 122)
        Me.txtRegkey6.Name = "txtRegkey6"
        Me.txtRegkey6.Size = New System.Drawing.Size(48, 22)
        Me.txtRegkey6.TabIndex = 7
        Me.txtRegkey6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRegkey6.TextControl = ""
        Me.txtRegkey6.TextDecimalLen = 2
        Me.txtRegkey6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRegkey6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRegkey6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRegkey6.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtRegkey6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey6.TextMaxLength = 4
        Me.txtRegkey6.TextPasswordChar = Nothing
        '
        'txtRegkey5
        '
        Me.txtRegkey5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRegkey5.Location = New System.Drawing.Point(644, 122)
        Me.txtRegkey5.Name = "txtRegkey5"
        Me.txtRegkey5.Size = New System.Drawing.Size(48, 22)
        Me.txtRegkey5.TabIndex = 6
        Me.txtRegkey5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRegkey5.TextControl = ""
        Me.txtRegkey5.TextDecimalLen = 2
        Me.txtRegkey5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRegkey5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRegkey5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRegkey5.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtRegkey5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey5.TextMaxLength = 4
        Me.txtRegkey5.TextPasswordChar = Nothing
        '
        'txtRegkey4
        '
        Me.txtRegkey4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRegkey4.Location = New System.Drawing.Point(580, 122)
        Me.txtRegkey4.Name = "txtRegkey4"
        Me.txtRegkey4.Size = New System.Drawing.Size(48, 22)
        Me.txtRegkey4.TabIndex = 5
        Me.txtRegkey4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRegkey4.TextControl = ""
        Me.txtRegkey4.TextDecimalLen = 2
        Me.txtRegkey4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRegkey4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRegkey4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRegkey4.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtRegkey4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey4.TextMaxLength = 4
        Me.txtRegkey4.TextPasswordChar = Nothing
        '
        'txtRegkey3
        '
        Me.txtRegkey3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRegkey3.Location = New System.Drawing.Point(510, 122)
        Me.txtRegkey3.Name = "txtRegkey3"
        Me.txtRegkey3.Size = New System.Drawing.Size(48, 22)
        Me.txtRegkey3.TabIndex = 4
        Me.txtRegkey3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRegkey3.TextControl = ""
        Me.txtRegkey3.TextDecimalLen = 2
        Me.txtRegkey3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRegkey3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRegkey3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRegkey3.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtRegkey3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey3.TextMaxLength = 4
        Me.txtRegkey3.TextPasswordChar = Nothing
        '
        'txtRegkey2
        '
        Me.txtRegkey2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRegkey2.Location = New System.Drawing.Point(442, 122)
        Me.txtRegkey2.Name = "txtRegkey2"
        Me.txtRegkey2.Size = New System.Drawing.Size(48, 22)
        Me.txtRegkey2.TabIndex = 3
        Me.txtRegkey2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRegkey2.TextControl = ""
        Me.txtRegkey2.TextDecimalLen = 2
        Me.txtRegkey2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRegkey2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRegkey2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRegkey2.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtRegkey2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey2.TextMaxLength = 4
        Me.txtRegkey2.TextPasswordChar = Nothing
        '
        'txtRegkey1
        '
        Me.txtRegkey1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRegkey1.Location = New System.Drawing.Point(378, 121)
        Me.txtRegkey1.Name = "txtRegkey1"
        Me.txtRegkey1.Size = New System.Drawing.Size(48, 22)
        Me.txtRegkey1.TabIndex = 2
        Me.txtRegkey1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRegkey1.TextControl = ""
        Me.txtRegkey1.TextDecimalLen = 2
        Me.txtRegkey1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRegkey1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRegkey1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRegkey1.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtRegkey1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey1.TextMaxLength = 4
        Me.txtRegkey1.TextPasswordChar = Nothing
        '
        'txtSerialNo
        '
        Me.txtSerialNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSerialNo.Location = New System.Drawing.Point(97, 126)
        Me.txtSerialNo.Name = "txtSerialNo"
        Me.txtSerialNo.Size = New System.Drawing.Size(96, 22)
        Me.txtSerialNo.TabIndex = 0
        Me.txtSerialNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSerialNo.TextControl = ""
        Me.txtSerialNo.TextDecimalLen = 2
        Me.txtSerialNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSerialNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSerialNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSerialNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSerialNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSerialNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSerialNo.TextMaxLength = 9
        Me.txtSerialNo.TextPasswordChar = Nothing
        '
        'CmdValidate
        '
        Me.CmdValidate.Location = New System.Drawing.Point(785, 121)
        Me.CmdValidate.Name = "CmdValidate"
        Me.CmdValidate.Size = New System.Drawing.Size(97, 29)
        Me.CmdValidate.TabIndex = 8
        Me.CmdValidate.Text = "Validate Key"
        Me.CmdValidate.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(255, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 16)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Registration Key"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(22, 129)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 16)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Serial Key"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(6, 103)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(1053, 60)
        Me.KpGroup2.TabIndex = 55
        Me.KpGroup2.TextControl = "Serial Key Details"
        '
        'GenReqButton
        '
        Me.GenReqButton.Enabled = False
        Me.GenReqButton.Location = New System.Drawing.Point(149, 60)
        Me.GenReqButton.Name = "GenReqButton"
        Me.GenReqButton.Size = New System.Drawing.Size(146, 27)
        Me.GenReqButton.TabIndex = 53
        Me.GenReqButton.Text = "Generate Request File"
        Me.GenReqButton.UseVisualStyleBackColor = True
        '
        'GroupBoxOnline
        '
        Me.GroupBoxOnline.Controls.Add(Me.lblProcessor)
        Me.GroupBoxOnline.Controls.Add(Me.lblMac)
        Me.GroupBoxOnline.Controls.Add(Me.lblHardisk)
        Me.GroupBoxOnline.Controls.Add(Me.RadioProcessor)
        Me.GroupBoxOnline.Controls.Add(Me.RadioHardisk)
        Me.GroupBoxOnline.Controls.Add(Me.RadioMotherBoard)
        Me.GroupBoxOnline.Location = New System.Drawing.Point(143, 19)
        Me.GroupBoxOnline.Name = "GroupBoxOnline"
        Me.GroupBoxOnline.Size = New System.Drawing.Size(846, 38)
        Me.GroupBoxOnline.TabIndex = 52
        Me.GroupBoxOnline.TabStop = False
        '
        'lblProcessor
        '
        Me.lblProcessor.AutoSize = True
        Me.lblProcessor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProcessor.Location = New System.Drawing.Point(362, 16)
        Me.lblProcessor.Name = "lblProcessor"
        Me.lblProcessor.Size = New System.Drawing.Size(53, 13)
        Me.lblProcessor.TabIndex = 25
        Me.lblProcessor.Text = "Database"
        '
        'lblMac
        '
        Me.lblMac.AutoSize = True
        Me.lblMac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMac.Location = New System.Drawing.Point(100, 16)
        Me.lblMac.Name = "lblMac"
        Me.lblMac.Size = New System.Drawing.Size(53, 13)
        Me.lblMac.TabIndex = 24
        Me.lblMac.Text = "Database"
        '
        'lblHardisk
        '
        Me.lblHardisk.AutoSize = True
        Me.lblHardisk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHardisk.Location = New System.Drawing.Point(615, 16)
        Me.lblHardisk.Name = "lblHardisk"
        Me.lblHardisk.Size = New System.Drawing.Size(53, 13)
        Me.lblHardisk.TabIndex = 23
        Me.lblHardisk.Text = "Database"
        '
        'RadioProcessor
        '
        Me.RadioProcessor.AutoSize = True
        Me.RadioProcessor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioProcessor.Location = New System.Drawing.Point(246, 12)
        Me.RadioProcessor.Name = "RadioProcessor"
        Me.RadioProcessor.Size = New System.Drawing.Size(95, 20)
        Me.RadioProcessor.TabIndex = 22
        Me.RadioProcessor.Text = "Proccessor"
        Me.RadioProcessor.UseVisualStyleBackColor = True
        '
        'RadioHardisk
        '
        Me.RadioHardisk.AutoSize = True
        Me.RadioHardisk.Checked = True
        Me.RadioHardisk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioHardisk.Location = New System.Drawing.Point(6, 12)
        Me.RadioHardisk.Name = "RadioHardisk"
        Me.RadioHardisk.Size = New System.Drawing.Size(86, 20)
        Me.RadioHardisk.TabIndex = 21
        Me.RadioHardisk.TabStop = True
        Me.RadioHardisk.Text = "Hard Disk"
        Me.RadioHardisk.UseVisualStyleBackColor = True
        '
        'RadioMotherBoard
        '
        Me.RadioMotherBoard.AutoSize = True
        Me.RadioMotherBoard.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioMotherBoard.Location = New System.Drawing.Point(501, 12)
        Me.RadioMotherBoard.Name = "RadioMotherBoard"
        Me.RadioMotherBoard.Size = New System.Drawing.Size(107, 20)
        Me.RadioMotherBoard.TabIndex = 20
        Me.RadioMotherBoard.Text = "Mother Board"
        Me.RadioMotherBoard.UseVisualStyleBackColor = True
        '
        'ValiReqButton
        '
        Me.ValiReqButton.Enabled = False
        Me.ValiReqButton.Location = New System.Drawing.Point(367, 63)
        Me.ValiReqButton.Name = "ValiReqButton"
        Me.ValiReqButton.Size = New System.Drawing.Size(133, 27)
        Me.ValiReqButton.TabIndex = 51
        Me.ValiReqButton.Text = "Validate Request File"
        Me.ValiReqButton.UseVisualStyleBackColor = True
        '
        'RadioOffline
        '
        Me.RadioOffline.AutoSize = True
        Me.RadioOffline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioOffline.Location = New System.Drawing.Point(21, 63)
        Me.RadioOffline.Name = "RadioOffline"
        Me.RadioOffline.Size = New System.Drawing.Size(70, 20)
        Me.RadioOffline.TabIndex = 50
        Me.RadioOffline.Text = "Off Line"
        Me.RadioOffline.UseVisualStyleBackColor = True
        '
        'RadOnline
        '
        Me.RadOnline.AutoSize = True
        Me.RadOnline.Checked = True
        Me.RadOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadOnline.Location = New System.Drawing.Point(20, 37)
        Me.RadOnline.Name = "RadOnline"
        Me.RadOnline.Size = New System.Drawing.Size(64, 20)
        Me.RadOnline.TabIndex = 49
        Me.RadOnline.TabStop = True
        Me.RadOnline.Text = "Online"
        Me.RadOnline.UseVisualStyleBackColor = True
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(6, 6)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1053, 100)
        Me.KpGroup1.TabIndex = 18
        Me.KpGroup1.TextControl = "Register For"
        '
        'GrpBoxEmailPass
        '
        Me.GrpBoxEmailPass.Enabled = False
        Me.GrpBoxEmailPass.Location = New System.Drawing.Point(565, 217)
        Me.GrpBoxEmailPass.Name = "GrpBoxEmailPass"
        Me.GrpBoxEmailPass.Size = New System.Drawing.Size(494, 296)
        Me.GrpBoxEmailPass.TabIndex = 96
        Me.GrpBoxEmailPass.TextControl = "Email ID / Password"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(12, 37)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1112, 595)
        Me.TabControl1.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 1000
        Me.KpBackScreen1.TabStop = False
        '
        'frmLicManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1282, 749)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmLicManagement"
        Me.ShowInTaskbar = False
        Me.Text = "frmLicManagement"
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBoxValidate.ResumeLayout(False)
        Me.GroupBoxValidate.PerformLayout()
        Me.GroupBoxOnline.ResumeLayout(False)
        Me.GroupBoxOnline.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
