<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSoftLockRegister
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
        Me.BackPic = New System.Windows.Forms.PictureBox()
        Me.RadOnline = New System.Windows.Forms.RadioButton()
        Me.RadioOffline = New System.Windows.Forms.RadioButton()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.GroupBoxOnline = New System.Windows.Forms.GroupBox()
        Me.lblProcessor = New System.Windows.Forms.Label()
        Me.lblMac = New System.Windows.Forms.Label()
        Me.lblHardisk = New System.Windows.Forms.Label()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CmdValidate = New System.Windows.Forms.Button()
        Me.GroupBoxValidate = New System.Windows.Forms.GroupBox()
        Me.txtCountry = New CybeVia.KPListBox()
        Me.txtState = New CybeVia.KPListBox()
        Me.txtCity = New CybeVia.KPTextBox()
        Me.txtPinCode = New CybeVia.KPTextBox()
        Me.txtMobile = New CybeVia.KPTextBox()
        Me.txtConfirmPass = New CybeVia.KPTextBox()
        Me.txtPassword = New CybeVia.KPTextBox()
        Me.txtRegistrationID = New CybeVia.KPTextBox()
        Me.txtEmail = New CybeVia.KPTextBox()
        Me.txtContactPerson = New CybeVia.KPTextBox()
        Me.txtAddress2 = New CybeVia.KPTextBox()
        Me.txtAddress1 = New CybeVia.KPTextBox()
        Me.txtOrganisation = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.txtRegkey6 = New CybeVia.KPTextBox()
        Me.txtRegkey5 = New CybeVia.KPTextBox()
        Me.txtRegkey4 = New CybeVia.KPTextBox()
        Me.txtRegkey3 = New CybeVia.KPTextBox()
        Me.txtRegkey2 = New CybeVia.KPTextBox()
        Me.txtRegkey1 = New CybeVia.KPTextBox()
        Me.txtSerialNo = New CybeVia.KPTextBox()
        Me.txtDataDir = New CybeVia.KPTextBox()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.lblCurrentIP = New System.Windows.Forms.Label()
        CType(Me.BackPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxOnline.SuspendLayout()
        Me.GroupBoxValidate.SuspendLayout()
        Me.SuspendLayout()
        '
        'BackPic
        '
        Me.BackPic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BackPic.Location = New System.Drawing.Point(0, 24)
        Me.BackPic.Name = "BackPic"
        Me.BackPic.Size = New System.Drawing.Size(906, 611)
        Me.BackPic.TabIndex = 16
        Me.BackPic.TabStop = False
        '
        'RadOnline
        '
        Me.RadOnline.AutoSize = True
        Me.RadOnline.Checked = True
        Me.RadOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadOnline.Location = New System.Drawing.Point(34, 78)
        Me.RadOnline.Name = "RadOnline"
        Me.RadOnline.Size = New System.Drawing.Size(64, 20)
        Me.RadOnline.TabIndex = 18
        Me.RadOnline.TabStop = True
        Me.RadOnline.Text = "Online"
        Me.RadOnline.UseVisualStyleBackColor = True
        '
        'RadioOffline
        '
        Me.RadioOffline.AutoSize = True
        Me.RadioOffline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioOffline.Location = New System.Drawing.Point(34, 137)
        Me.RadioOffline.Name = "RadioOffline"
        Me.RadioOffline.Size = New System.Drawing.Size(70, 20)
        Me.RadioOffline.TabIndex = 19
        Me.RadioOffline.Text = "Off Line"
        Me.RadioOffline.UseVisualStyleBackColor = True
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Enabled = False
        Me.cmdBrowse.Location = New System.Drawing.Point(761, 130)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(97, 35)
        Me.cmdBrowse.TabIndex = 20
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'GroupBoxOnline
        '
        Me.GroupBoxOnline.Controls.Add(Me.lblProcessor)
        Me.GroupBoxOnline.Controls.Add(Me.lblMac)
        Me.GroupBoxOnline.Controls.Add(Me.lblHardisk)
        Me.GroupBoxOnline.Controls.Add(Me.RadioButton5)
        Me.GroupBoxOnline.Controls.Add(Me.RadioButton4)
        Me.GroupBoxOnline.Controls.Add(Me.RadioButton3)
        Me.GroupBoxOnline.Location = New System.Drawing.Point(157, 61)
        Me.GroupBoxOnline.Name = "GroupBoxOnline"
        Me.GroupBoxOnline.Size = New System.Drawing.Size(693, 63)
        Me.GroupBoxOnline.TabIndex = 22
        Me.GroupBoxOnline.TabStop = False
        '
        'lblProcessor
        '
        Me.lblProcessor.AutoSize = True
        Me.lblProcessor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProcessor.Location = New System.Drawing.Point(477, 39)
        Me.lblProcessor.Name = "lblProcessor"
        Me.lblProcessor.Size = New System.Drawing.Size(53, 13)
        Me.lblProcessor.TabIndex = 25
        Me.lblProcessor.Text = "Database"
        '
        'lblMac
        '
        Me.lblMac.AutoSize = True
        Me.lblMac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMac.Location = New System.Drawing.Point(237, 39)
        Me.lblMac.Name = "lblMac"
        Me.lblMac.Size = New System.Drawing.Size(53, 13)
        Me.lblMac.TabIndex = 24
        Me.lblMac.Text = "Database"
        '
        'lblHardisk
        '
        Me.lblHardisk.AutoSize = True
        Me.lblHardisk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHardisk.Location = New System.Drawing.Point(24, 40)
        Me.lblHardisk.Name = "lblHardisk"
        Me.lblHardisk.Size = New System.Drawing.Size(53, 13)
        Me.lblHardisk.TabIndex = 23
        Me.lblHardisk.Text = "Database"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton5.Location = New System.Drawing.Point(461, 17)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(95, 20)
        Me.RadioButton5.TabIndex = 22
        Me.RadioButton5.Text = "Proccessor"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(220, 17)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton4.TabIndex = 21
        Me.RadioButton4.Text = "Mac Address"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.Location = New System.Drawing.Point(6, 17)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(86, 20)
        Me.RadioButton3.TabIndex = 20
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Hard Disk"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(36, 218)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Serial Key"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(36, 253)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Register Key"
        '
        'CmdValidate
        '
        Me.CmdValidate.Location = New System.Drawing.Point(761, 245)
        Me.CmdValidate.Name = "CmdValidate"
        Me.CmdValidate.Size = New System.Drawing.Size(97, 35)
        Me.CmdValidate.TabIndex = 35
        Me.CmdValidate.Text = "Validate Key"
        Me.CmdValidate.UseVisualStyleBackColor = True
        '
        'GroupBoxValidate
        '
        Me.GroupBoxValidate.Controls.Add(Me.txtCountry)
        Me.GroupBoxValidate.Controls.Add(Me.txtState)
        Me.GroupBoxValidate.Controls.Add(Me.txtCity)
        Me.GroupBoxValidate.Controls.Add(Me.txtPinCode)
        Me.GroupBoxValidate.Controls.Add(Me.txtMobile)
        Me.GroupBoxValidate.Controls.Add(Me.txtConfirmPass)
        Me.GroupBoxValidate.Controls.Add(Me.txtPassword)
        Me.GroupBoxValidate.Controls.Add(Me.txtRegistrationID)
        Me.GroupBoxValidate.Controls.Add(Me.txtEmail)
        Me.GroupBoxValidate.Controls.Add(Me.txtContactPerson)
        Me.GroupBoxValidate.Controls.Add(Me.txtAddress2)
        Me.GroupBoxValidate.Controls.Add(Me.txtAddress1)
        Me.GroupBoxValidate.Controls.Add(Me.txtOrganisation)
        Me.GroupBoxValidate.Controls.Add(Me.Label9)
        Me.GroupBoxValidate.Controls.Add(Me.Label12)
        Me.GroupBoxValidate.Controls.Add(Me.Label13)
        Me.GroupBoxValidate.Controls.Add(Me.Label14)
        Me.GroupBoxValidate.Controls.Add(Me.Label15)
        Me.GroupBoxValidate.Controls.Add(Me.Label16)
        Me.GroupBoxValidate.Controls.Add(Me.Label17)
        Me.GroupBoxValidate.Controls.Add(Me.Label10)
        Me.GroupBoxValidate.Controls.Add(Me.Label11)
        Me.GroupBoxValidate.Controls.Add(Me.Label8)
        Me.GroupBoxValidate.Controls.Add(Me.Label7)
        Me.GroupBoxValidate.Controls.Add(Me.Label6)
        Me.GroupBoxValidate.Enabled = False
        Me.GroupBoxValidate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBoxValidate.Location = New System.Drawing.Point(16, 314)
        Me.GroupBoxValidate.Name = "GroupBoxValidate"
        Me.GroupBoxValidate.Size = New System.Drawing.Size(855, 268)
        Me.GroupBoxValidate.TabIndex = 36
        Me.GroupBoxValidate.TabStop = False
        Me.GroupBoxValidate.Text = "Registration Details"
        '
        'txtCountry
        '
        Me.txtCountry.ListLoadType = CybeVia.ListLoadType.CountryCompany
        Me.txtCountry.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCountry.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCountry.Location = New System.Drawing.Point(611, 30)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(231, 23)
        Me.txtCountry.TabIndex = 65
        Me.txtCountry.TextControl = "India"
        Me.txtCountry.TextListHeight = 114
        Me.txtCountry.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'txtState
        '
        Me.txtState.ListLoadType = CybeVia.ListLoadType.StateCompany
        Me.txtState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(611, 60)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(231, 23)
        Me.txtState.TabIndex = 66
        Me.txtState.TextControl = "Haryana"
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(611, 91)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(238, 22)
        Me.txtCity.TabIndex = 64
        Me.txtCity.TextControl = ""
        Me.txtCity.TextDecimalLen = 2
        Me.txtCity.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCity.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCity.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCity.TextMaxLength = 0
        Me.txtCity.TextPasswordChar = Nothing
        '
        'txtPinCode
        '
        Me.txtPinCode.Location = New System.Drawing.Point(611, 119)
        Me.txtPinCode.Name = "txtPinCode"
        Me.txtPinCode.Size = New System.Drawing.Size(238, 22)
        Me.txtPinCode.TabIndex = 63
        Me.txtPinCode.TextControl = ""
        Me.txtPinCode.TextDecimalLen = 2
        Me.txtPinCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPinCode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPinCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPinCode.TextMaxLength = 0
        Me.txtPinCode.TextPasswordChar = Nothing
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(611, 146)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(238, 22)
        Me.txtMobile.TabIndex = 62
        Me.txtMobile.TextControl = ""
        Me.txtMobile.TextDecimalLen = 2
        Me.txtMobile.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMobile.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMobile.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMobile.TextMaxLength = 0
        Me.txtMobile.TextPasswordChar = Nothing
        '
        'txtConfirmPass
        '
        Me.txtConfirmPass.Location = New System.Drawing.Point(158, 230)
        Me.txtConfirmPass.Name = "txtConfirmPass"
        Me.txtConfirmPass.Size = New System.Drawing.Size(369, 22)
        Me.txtConfirmPass.TabIndex = 61
        Me.txtConfirmPass.TextControl = ""
        Me.txtConfirmPass.TextDecimalLen = 2
        Me.txtConfirmPass.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConfirmPass.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtConfirmPass.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConfirmPass.TextMaxLength = 0
        Me.txtConfirmPass.TextPasswordChar = Nothing
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(158, 202)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(369, 22)
        Me.txtPassword.TabIndex = 60
        Me.txtPassword.TextControl = ""
        Me.txtPassword.TextDecimalLen = 2
        Me.txtPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPassword.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPassword.TextMaxLength = 0
        Me.txtPassword.TextPasswordChar = Nothing
        '
        'txtRegistrationID
        '
        Me.txtRegistrationID.Location = New System.Drawing.Point(158, 174)
        Me.txtRegistrationID.Name = "txtRegistrationID"
        Me.txtRegistrationID.Size = New System.Drawing.Size(369, 22)
        Me.txtRegistrationID.TabIndex = 59
        Me.txtRegistrationID.TextControl = ""
        Me.txtRegistrationID.TextDecimalLen = 2
        Me.txtRegistrationID.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegistrationID.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRegistrationID.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegistrationID.TextMaxLength = 0
        Me.txtRegistrationID.TextPasswordChar = Nothing
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(158, 146)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(369, 22)
        Me.txtEmail.TabIndex = 58
        Me.txtEmail.TextControl = ""
        Me.txtEmail.TextDecimalLen = 2
        Me.txtEmail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEmail.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtEmail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEmail.TextMaxLength = 0
        Me.txtEmail.TextPasswordChar = Nothing
        '
        'txtContactPerson
        '
        Me.txtContactPerson.Location = New System.Drawing.Point(158, 119)
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.Size = New System.Drawing.Size(369, 22)
        Me.txtContactPerson.TabIndex = 57
        Me.txtContactPerson.TextControl = ""
        Me.txtContactPerson.TextDecimalLen = 2
        Me.txtContactPerson.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtContactPerson.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtContactPerson.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtContactPerson.TextMaxLength = 0
        Me.txtContactPerson.TextPasswordChar = Nothing
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(158, 88)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(369, 22)
        Me.txtAddress2.TabIndex = 56
        Me.txtAddress2.TextControl = ""
        Me.txtAddress2.TextDecimalLen = 2
        Me.txtAddress2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAddress2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAddress2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAddress2.TextMaxLength = 0
        Me.txtAddress2.TextPasswordChar = Nothing
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(158, 59)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(369, 22)
        Me.txtAddress1.TabIndex = 55
        Me.txtAddress1.TextControl = ""
        Me.txtAddress1.TextDecimalLen = 2
        Me.txtAddress1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAddress1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAddress1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAddress1.TextMaxLength = 0
        Me.txtAddress1.TextPasswordChar = Nothing
        '
        'txtOrganisation
        '
        Me.txtOrganisation.Location = New System.Drawing.Point(158, 30)
        Me.txtOrganisation.Name = "txtOrganisation"
        Me.txtOrganisation.Size = New System.Drawing.Size(369, 22)
        Me.txtOrganisation.TabIndex = 46
        Me.txtOrganisation.TextControl = ""
        Me.txtOrganisation.TextDecimalLen = 2
        Me.txtOrganisation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOrganisation.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOrganisation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOrganisation.TextMaxLength = 0
        Me.txtOrganisation.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(6, 230)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(124, 16)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Confirm Password *"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(537, 35)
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
        Me.Label13.Location = New System.Drawing.Point(537, 119)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 16)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "Pincode"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(10, 202)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(151, 16)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "Registration Password *"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(10, 174)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 16)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "Registration ID *"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(537, 146)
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
        Me.Label17.Location = New System.Drawing.Point(11, 119)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 16)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "Contact Person *"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(11, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 16)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "Email ID *"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(537, 64)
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
        Me.Label8.Location = New System.Drawing.Point(537, 94)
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
        Me.Label7.Location = New System.Drawing.Point(11, 58)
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
        Me.Label6.Location = New System.Drawing.Point(10, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 16)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Organisation Name *"
        '
        'cmdSave
        '
        Me.cmdSave.Enabled = False
        Me.cmdSave.Location = New System.Drawing.Point(678, 590)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 37
        Me.cmdSave.Text = "Submit"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(777, 588)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 38
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'txtRegkey6
        '
        Me.txtRegkey6.Location = New System.Drawing.Point(654, 252)
        Me.txtRegkey6.Name = "txtRegkey6"
        Me.txtRegkey6.Size = New System.Drawing.Size(92, 22)
        Me.txtRegkey6.TabIndex = 45
        Me.txtRegkey6.TextControl = ""
        Me.txtRegkey6.TextDecimalLen = 2
        Me.txtRegkey6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRegkey6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey6.TextMaxLength = 0
        Me.txtRegkey6.TextPasswordChar = Nothing
        '
        'txtRegkey5
        '
        Me.txtRegkey5.Location = New System.Drawing.Point(556, 251)
        Me.txtRegkey5.Name = "txtRegkey5"
        Me.txtRegkey5.Size = New System.Drawing.Size(92, 22)
        Me.txtRegkey5.TabIndex = 44
        Me.txtRegkey5.TextControl = ""
        Me.txtRegkey5.TextDecimalLen = 2
        Me.txtRegkey5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRegkey5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey5.TextMaxLength = 0
        Me.txtRegkey5.TextPasswordChar = Nothing
        '
        'txtRegkey4
        '
        Me.txtRegkey4.Location = New System.Drawing.Point(458, 252)
        Me.txtRegkey4.Name = "txtRegkey4"
        Me.txtRegkey4.Size = New System.Drawing.Size(92, 22)
        Me.txtRegkey4.TabIndex = 43
        Me.txtRegkey4.TextControl = ""
        Me.txtRegkey4.TextDecimalLen = 2
        Me.txtRegkey4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRegkey4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey4.TextMaxLength = 0
        Me.txtRegkey4.TextPasswordChar = Nothing
        '
        'txtRegkey3
        '
        Me.txtRegkey3.Location = New System.Drawing.Point(353, 251)
        Me.txtRegkey3.Name = "txtRegkey3"
        Me.txtRegkey3.Size = New System.Drawing.Size(92, 22)
        Me.txtRegkey3.TabIndex = 42
        Me.txtRegkey3.TextControl = ""
        Me.txtRegkey3.TextDecimalLen = 2
        Me.txtRegkey3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRegkey3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey3.TextMaxLength = 0
        Me.txtRegkey3.TextPasswordChar = Nothing
        '
        'txtRegkey2
        '
        Me.txtRegkey2.Location = New System.Drawing.Point(255, 251)
        Me.txtRegkey2.Name = "txtRegkey2"
        Me.txtRegkey2.Size = New System.Drawing.Size(92, 22)
        Me.txtRegkey2.TabIndex = 41
        Me.txtRegkey2.TextControl = ""
        Me.txtRegkey2.TextDecimalLen = 2
        Me.txtRegkey2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRegkey2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey2.TextMaxLength = 0
        Me.txtRegkey2.TextPasswordChar = Nothing
        '
        'txtRegkey1
        '
        Me.txtRegkey1.Location = New System.Drawing.Point(157, 251)
        Me.txtRegkey1.Name = "txtRegkey1"
        Me.txtRegkey1.Size = New System.Drawing.Size(92, 22)
        Me.txtRegkey1.TabIndex = 40
        Me.txtRegkey1.TextControl = ""
        Me.txtRegkey1.TextDecimalLen = 2
        Me.txtRegkey1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRegkey1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRegkey1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRegkey1.TextMaxLength = 0
        Me.txtRegkey1.TextPasswordChar = Nothing
        '
        'txtSerialNo
        '
        Me.txtSerialNo.Location = New System.Drawing.Point(157, 212)
        Me.txtSerialNo.Name = "txtSerialNo"
        Me.txtSerialNo.Size = New System.Drawing.Size(190, 22)
        Me.txtSerialNo.TabIndex = 39
        Me.txtSerialNo.TextControl = ""
        Me.txtSerialNo.TextDecimalLen = 2
        Me.txtSerialNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSerialNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSerialNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSerialNo.TextMaxLength = 0
        Me.txtSerialNo.TextPasswordChar = Nothing
        '
        'txtDataDir
        '
        Me.txtDataDir.Location = New System.Drawing.Point(157, 140)
        Me.txtDataDir.Name = "txtDataDir"
        Me.txtDataDir.Size = New System.Drawing.Size(598, 25)
        Me.txtDataDir.TabIndex = 0
        Me.txtDataDir.TextControl = ""
        Me.txtDataDir.TextDecimalLen = 2
        Me.txtDataDir.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDataDir.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDataDir.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDataDir.TextMaxLength = 0
        Me.txtDataDir.TextPasswordChar = Nothing
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(16, 187)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(855, 113)
        Me.KpGroup2.TabIndex = 23
        Me.KpGroup2.TextControl = "Serial Key Details"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(8, 32)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(863, 144)
        Me.KpGroup1.TabIndex = 17
        Me.KpGroup1.TextControl = "Register For"
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'lblCurrentIP
        '
        Me.lblCurrentIP.AutoSize = True
        Me.lblCurrentIP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCurrentIP.Location = New System.Drawing.Point(22, 600)
        Me.lblCurrentIP.Name = "lblCurrentIP"
        Me.lblCurrentIP.Size = New System.Drawing.Size(63, 13)
        Me.lblCurrentIP.TabIndex = 46
        Me.lblCurrentIP.Text = "Current IP : "
        '
        'frmSoftLockRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1119, 788)
        Me.Controls.Add(Me.lblCurrentIP)
        Me.Controls.Add(Me.txtRegkey6)
        Me.Controls.Add(Me.txtRegkey5)
        Me.Controls.Add(Me.txtRegkey4)
        Me.Controls.Add(Me.txtRegkey3)
        Me.Controls.Add(Me.txtRegkey2)
        Me.Controls.Add(Me.txtRegkey1)
        Me.Controls.Add(Me.txtSerialNo)
        Me.Controls.Add(Me.txtDataDir)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.GroupBoxValidate)
        Me.Controls.Add(Me.CmdValidate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.GroupBoxOnline)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.RadioOffline)
        Me.Controls.Add(Me.RadOnline)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.BackPic)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSoftLockRegister"
        Me.ShowInTaskbar = False
        Me.Text = "frmSoftLockRegister"
        CType(Me.BackPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxOnline.ResumeLayout(False)
        Me.GroupBoxOnline.PerformLayout()
        Me.GroupBoxValidate.ResumeLayout(False)
        Me.GroupBoxValidate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents BackPic As System.Windows.Forms.PictureBox
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents RadOnline As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOffline As System.Windows.Forms.RadioButton
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents GroupBoxOnline As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents lblProcessor As System.Windows.Forms.Label
    Friend WithEvents lblMac As System.Windows.Forms.Label
    Friend WithEvents lblHardisk As System.Windows.Forms.Label
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmdValidate As System.Windows.Forms.Button
    Friend WithEvents GroupBoxValidate As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtOrganisation As CybeVia.KPTextBox
    Friend WithEvents txtDataDir As CybeVia.KPTextBox
    Friend WithEvents txtSerialNo As CybeVia.KPTextBox
    Friend WithEvents txtRegkey1 As CybeVia.KPTextBox
    Friend WithEvents txtRegkey2 As CybeVia.KPTextBox
    Friend WithEvents txtRegkey3 As CybeVia.KPTextBox
    Friend WithEvents txtRegkey4 As CybeVia.KPTextBox
    Friend WithEvents txtRegkey5 As CybeVia.KPTextBox
    Friend WithEvents txtRegkey6 As CybeVia.KPTextBox
    Friend WithEvents txtCity As CybeVia.KPTextBox
    Friend WithEvents txtPinCode As CybeVia.KPTextBox
    Friend WithEvents txtMobile As CybeVia.KPTextBox
    Friend WithEvents txtConfirmPass As CybeVia.KPTextBox
    Friend WithEvents txtPassword As CybeVia.KPTextBox
    Friend WithEvents txtRegistrationID As CybeVia.KPTextBox
    Friend WithEvents txtEmail As CybeVia.KPTextBox
    Friend WithEvents txtContactPerson As CybeVia.KPTextBox
    Friend WithEvents txtAddress2 As CybeVia.KPTextBox
    Friend WithEvents txtAddress1 As CybeVia.KPTextBox
    Friend WithEvents txtCountry As CybeVia.KPListBox
    Friend WithEvents txtState As CybeVia.KPListBox
    Friend WithEvents lblCurrentIP As System.Windows.Forms.Label
End Class
