Partial Class frmContact
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContact))
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabAddress = New System.Windows.Forms.TabPage
        Me.txtConnectLedger = New KPTextBox
        Me.txtDateofAnniversary = New KPTextBox
        Me.txtLedger = New KPListBox
        Me.txtDate = New KPTextBox
        Me.txtSpcDateOfAnniversery = New KPTextBox
        Me.txtSpcDateOfBirth = New KPTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtAddCity = New KPListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtState = New KPListBox
        Me.txtCountry = New KPListBox
        Me.txtTeleNo = New KPTextBox
        Me.txtContactPerson = New KPTextBox
        Me.txtMob1 = New KPTextBox
        Me.txtEmail = New KPTextBox
        Me.txtSkype = New KPTextBox
        Me.txtWebSite = New KPTextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtAdd4 = New KPTextBox
        Me.txtAdd3 = New KPTextBox
        Me.txtAdd2 = New KPTextBox
        Me.txtAdd1 = New KPTextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TabOptionalFld = New System.Windows.Forms.TabPage
        Me.LM11 = New KPListBox
        Me.LM12 = New KPListBox
        Me.LM13 = New KPListBox
        Me.LM14 = New KPListBox
        Me.LM15 = New KPListBox
        Me.LM16 = New KPListBox
        Me.LM17 = New KPListBox
        Me.LM18 = New KPListBox
        Me.LM19 = New KPListBox
        Me.LM20 = New KPListBox
        Me.LM1 = New KPListBox
        Me.LM10 = New KPListBox
        Me.LM9 = New KPListBox
        Me.LM8 = New KPListBox
        Me.LM7 = New KPListBox
        Me.LM6 = New KPListBox
        Me.LM5 = New KPListBox
        Me.LM4 = New KPListBox
        Me.LM3 = New KPListBox
        Me.LM2 = New KPListBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.lblOp20 = New System.Windows.Forms.Label
        Me.lblOp19 = New System.Windows.Forms.Label
        Me.lblOp18 = New System.Windows.Forms.Label
        Me.lblOp17 = New System.Windows.Forms.Label
        Me.lblOp16 = New System.Windows.Forms.Label
        Me.lblOp15 = New System.Windows.Forms.Label
        Me.lblOp14 = New System.Windows.Forms.Label
        Me.lblOp13 = New System.Windows.Forms.Label
        Me.lblOp12 = New System.Windows.Forms.Label
        Me.lblOp11 = New System.Windows.Forms.Label
        Me.lblOp10 = New System.Windows.Forms.Label
        Me.lblOp9 = New System.Windows.Forms.Label
        Me.lblOp8 = New System.Windows.Forms.Label
        Me.lblOp7 = New System.Windows.Forms.Label
        Me.lblOp6 = New System.Windows.Forms.Label
        Me.lblOp5 = New System.Windows.Forms.Label
        Me.lblOp4 = New System.Windows.Forms.Label
        Me.lblOp3 = New System.Windows.Forms.Label
        Me.lblOp2 = New System.Windows.Forms.Label
        Me.lblOp1 = New System.Windows.Forms.Label
        Me.txtOp20 = New KPTextBox
        Me.txtOp19 = New KPTextBox
        Me.txtOp18 = New KPTextBox
        Me.txtOp17 = New KPTextBox
        Me.txtOp16 = New KPTextBox
        Me.txtOp15 = New KPTextBox
        Me.txtOp14 = New KPTextBox
        Me.txtOp13 = New KPTextBox
        Me.txtOp12 = New KPTextBox
        Me.txtOp11 = New KPTextBox
        Me.txtOp10 = New KPTextBox
        Me.txtOp9 = New KPTextBox
        Me.txtOp8 = New KPTextBox
        Me.txtOp7 = New KPTextBox
        Me.txtOp6 = New KPTextBox
        Me.txtOp5 = New KPTextBox
        Me.txtOp4 = New KPTextBox
        Me.txtOp3 = New KPTextBox
        Me.txtOp2 = New KPTextBox
        Me.txtOp1 = New KPTextBox
        Me.TabAccImage = New System.Windows.Forms.TabPage
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.AccImage = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtOrganisation = New KPTextBox
        Me.txtTypeTrade = New KPListBox
        Me.txtDepartment = New KPListBox
        Me.txtGrpName = New KPListBox
        Me.txtPrintName = New KPTextBox
        Me.txtName = New KPTextBox
        Me.txtAlias = New KPTextBox
        Me.KpGroup1 = New KPGroup
        Me.KpBackScreen1 = New KPBackScreen
        Me.LblCheckListDetail = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabAddress.SuspendLayout()
        Me.TabOptionalFld.SuspendLayout()
        Me.TabAccImage.SuspendLayout()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(815, 598)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15257
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(914, 596)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15258
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 16)
        Me.Label5.TabIndex = 15263
        Me.Label5.Text = "Group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 15262
        Me.Label3.Text = "Print Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15261
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15260
        Me.Label1.Text = "Name"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabAddress)
        Me.TabControl1.Controls.Add(Me.TabOptionalFld)
        Me.TabControl1.Controls.Add(Me.TabAccImage)
        Me.TabControl1.Location = New System.Drawing.Point(15, 149)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(993, 390)
        Me.TabControl1.TabIndex = 9
        Me.TabControl1.TabStop = False
        '
        'TabAddress
        '
        Me.TabAddress.BackColor = System.Drawing.SystemColors.Control
        Me.TabAddress.Controls.Add(Me.txtConnectLedger)
        Me.TabAddress.Controls.Add(Me.txtDateofAnniversary)
        Me.TabAddress.Controls.Add(Me.txtLedger)
        Me.TabAddress.Controls.Add(Me.txtDate)
        Me.TabAddress.Controls.Add(Me.txtSpcDateOfAnniversery)
        Me.TabAddress.Controls.Add(Me.txtSpcDateOfBirth)
        Me.TabAddress.Controls.Add(Me.Label9)
        Me.TabAddress.Controls.Add(Me.Label11)
        Me.TabAddress.Controls.Add(Me.Button2)
        Me.TabAddress.Controls.Add(Me.txtAddCity)
        Me.TabAddress.Controls.Add(Me.Label4)
        Me.TabAddress.Controls.Add(Me.txtState)
        Me.TabAddress.Controls.Add(Me.txtCountry)
        Me.TabAddress.Controls.Add(Me.txtTeleNo)
        Me.TabAddress.Controls.Add(Me.txtContactPerson)
        Me.TabAddress.Controls.Add(Me.txtMob1)
        Me.TabAddress.Controls.Add(Me.txtEmail)
        Me.TabAddress.Controls.Add(Me.txtSkype)
        Me.TabAddress.Controls.Add(Me.txtWebSite)
        Me.TabAddress.Controls.Add(Me.Label12)
        Me.TabAddress.Controls.Add(Me.txtAdd4)
        Me.TabAddress.Controls.Add(Me.txtAdd3)
        Me.TabAddress.Controls.Add(Me.txtAdd2)
        Me.TabAddress.Controls.Add(Me.txtAdd1)
        Me.TabAddress.Controls.Add(Me.Label22)
        Me.TabAddress.Controls.Add(Me.Label39)
        Me.TabAddress.Controls.Add(Me.Label10)
        Me.TabAddress.Controls.Add(Me.Label37)
        Me.TabAddress.Controls.Add(Me.Label28)
        Me.TabAddress.Controls.Add(Me.Label26)
        Me.TabAddress.Controls.Add(Me.Label40)
        Me.TabAddress.Controls.Add(Me.Label27)
        Me.TabAddress.Controls.Add(Me.Label23)
        Me.TabAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabAddress.Location = New System.Drawing.Point(4, 22)
        Me.TabAddress.Name = "TabAddress"
        Me.TabAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAddress.Size = New System.Drawing.Size(985, 364)
        Me.TabAddress.TabIndex = 1
        Me.TabAddress.Text = "Address Info"
        '
        'txtConnectLedger
        '
        Me.txtConnectLedger.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtConnectLedger.Location = New System.Drawing.Point(635, 137)
        Me.txtConnectLedger.Name = "txtConnectLedger"
        Me.txtConnectLedger.Size = New System.Drawing.Size(33, 25)
        Me.txtConnectLedger.TabIndex = 4
        Me.txtConnectLedger.TextAlign = TextAlign.TextAlignLeft
        Me.txtConnectLedger.TextControl = "N"
        Me.txtConnectLedger.TextDecimalLen = 1
        Me.txtConnectLedger.TextListLocked = TextListLocked.LockFalse
        Me.txtConnectLedger.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtConnectLedger.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConnectLedger.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtConnectLedger.TextLoadType = TextLoadType.YesNo
        Me.txtConnectLedger.TextLocked = TextLocked.LockFalse
        Me.txtConnectLedger.TextMaxLength = 50
        Me.txtConnectLedger.TextPasswordChar = Nothing
        Me.txtConnectLedger.Visible = False
        '
        'txtDateofAnniversary
        '
        Me.txtDateofAnniversary.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDateofAnniversary.Location = New System.Drawing.Point(736, 35)
        Me.txtDateofAnniversary.Name = "txtDateofAnniversary"
        Me.txtDateofAnniversary.Size = New System.Drawing.Size(118, 29)
        Me.txtDateofAnniversary.TabIndex = 30
        Me.txtDateofAnniversary.TextAlign = TextAlign.TextAlignLeft
        Me.txtDateofAnniversary.TextControl = "04-01-2018"
        Me.txtDateofAnniversary.TextDecimalLen = 2
        Me.txtDateofAnniversary.TextListLocked = TextListLocked.LockFalse
        Me.txtDateofAnniversary.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDateofAnniversary.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDateofAnniversary.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDateofAnniversary.TextLoadType = TextLoadType.DateText
        Me.txtDateofAnniversary.TextLocked = TextLocked.LockFalse
        Me.txtDateofAnniversary.TextMaxLength = 0
        Me.txtDateofAnniversary.TextPasswordChar = Nothing
        Me.txtDateofAnniversary.Visible = False
        '
        'txtLedger
        '
        Me.txtLedger.ListBinMC_CodeAllocate = 201
        Me.txtLedger.ListLoadType = ListLoadType.Account
        Me.txtLedger.ListParameterGrpCode_CodeAllocate = -1
        Me.txtLedger.ListTextCategoryType = TextCategoryType.Category1
        Me.txtLedger.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtLedger.Location = New System.Drawing.Point(679, 137)
        Me.txtLedger.Name = "txtLedger"
        Me.txtLedger.Size = New System.Drawing.Size(147, 28)
        Me.txtLedger.TabIndex = 5
        Me.txtLedger.TextControl = ""
        Me.txtLedger.TextListHeight = 114
        Me.txtLedger.TextListLocked = TextListLocked.LockFalse
        Me.txtLedger.TextListValid = TextListValid.ValidTrue
        Me.txtLedger.Visible = False
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(736, 10)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(118, 29)
        Me.txtDate.TabIndex = 28
        Me.txtDate.TextAlign = TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "04-01-2018"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextListLocked = TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = TextLoadType.DateText
        Me.txtDate.TextLocked = TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        Me.txtDate.Visible = False
        '
        'txtSpcDateOfAnniversery
        '
        Me.txtSpcDateOfAnniversery.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSpcDateOfAnniversery.Location = New System.Drawing.Point(676, 35)
        Me.txtSpcDateOfAnniversery.Name = "txtSpcDateOfAnniversery"
        Me.txtSpcDateOfAnniversery.Size = New System.Drawing.Size(33, 25)
        Me.txtSpcDateOfAnniversery.TabIndex = 29
        Me.txtSpcDateOfAnniversery.TextAlign = TextAlign.TextAlignLeft
        Me.txtSpcDateOfAnniversery.TextControl = "N"
        Me.txtSpcDateOfAnniversery.TextDecimalLen = 1
        Me.txtSpcDateOfAnniversery.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcDateOfAnniversery.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSpcDateOfAnniversery.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcDateOfAnniversery.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSpcDateOfAnniversery.TextLoadType = TextLoadType.YesNo
        Me.txtSpcDateOfAnniversery.TextLocked = TextLocked.LockFalse
        Me.txtSpcDateOfAnniversery.TextMaxLength = 50
        Me.txtSpcDateOfAnniversery.TextPasswordChar = Nothing
        '
        'txtSpcDateOfBirth
        '
        Me.txtSpcDateOfBirth.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSpcDateOfBirth.Location = New System.Drawing.Point(675, 10)
        Me.txtSpcDateOfBirth.Name = "txtSpcDateOfBirth"
        Me.txtSpcDateOfBirth.Size = New System.Drawing.Size(33, 25)
        Me.txtSpcDateOfBirth.TabIndex = 27
        Me.txtSpcDateOfBirth.TextAlign = TextAlign.TextAlignLeft
        Me.txtSpcDateOfBirth.TextControl = "N"
        Me.txtSpcDateOfBirth.TextDecimalLen = 1
        Me.txtSpcDateOfBirth.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcDateOfBirth.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSpcDateOfBirth.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcDateOfBirth.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSpcDateOfBirth.TextLoadType = TextLoadType.YesNo
        Me.txtSpcDateOfBirth.TextLocked = TextLocked.LockFalse
        Me.txtSpcDateOfBirth.TextMaxLength = 50
        Me.txtSpcDateOfBirth.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(497, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(173, 16)
        Me.Label9.TabIndex = 15270
        Me.Label9.Text = "Specify Date of Anniversary"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(497, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 16)
        Me.Label11.TabIndex = 15269
        Me.Label11.Text = "Specify Date of Birth"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(872, 335)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 31
        Me.Button2.Text = "Next - F2 =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtAddCity
        '
        Me.txtAddCity.ListBinMC_CodeAllocate = 201
        Me.txtAddCity.ListLoadType = ListLoadType.City
        Me.txtAddCity.ListParameterGrpCode_CodeAllocate = -1
        Me.txtAddCity.ListTextCategoryType = TextCategoryType.Category1
        Me.txtAddCity.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtAddCity.Location = New System.Drawing.Point(117, 110)
        Me.txtAddCity.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.txtAddCity.Name = "txtAddCity"
        Me.txtAddCity.Size = New System.Drawing.Size(145, 25)
        Me.txtAddCity.TabIndex = 18
        Me.txtAddCity.TextControl = "Default City"
        Me.txtAddCity.TextListHeight = 114
        Me.txtAddCity.TextListLocked = TextListLocked.LockFalse
        Me.txtAddCity.TextListValid = TextListValid.ValidTrue
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(601, 163)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 15265
        Me.Label4.Text = "Connect with Ledger"
        Me.Label4.Visible = False
        '
        'txtState
        '
        Me.txtState.ListBinMC_CodeAllocate = 201
        Me.txtState.ListLoadType = ListLoadType.State
        Me.txtState.ListParameterGrpCode_CodeAllocate = -1
        Me.txtState.ListTextCategoryType = TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(317, 110)
        Me.txtState.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(133, 22)
        Me.txtState.TabIndex = 19
        Me.txtState.TextControl = "Delhi"
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = TextListLocked.LockFalse
        Me.txtState.TextListValid = TextListValid.ValidTrue
        '
        'txtCountry
        '
        Me.txtCountry.ListBinMC_CodeAllocate = 201
        Me.txtCountry.ListLoadType = ListLoadType.Country
        Me.txtCountry.ListParameterGrpCode_CodeAllocate = -1
        Me.txtCountry.ListTextCategoryType = TextCategoryType.Category1
        Me.txtCountry.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtCountry.Location = New System.Drawing.Point(117, 135)
        Me.txtCountry.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(145, 22)
        Me.txtCountry.TabIndex = 20
        Me.txtCountry.TextControl = "India"
        Me.txtCountry.TextListHeight = 114
        Me.txtCountry.TextListLocked = TextListLocked.LockFalse
        Me.txtCountry.TextListValid = TextListValid.ValidTrue
        '
        'txtTeleNo
        '
        Me.txtTeleNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTeleNo.Location = New System.Drawing.Point(317, 135)
        Me.txtTeleNo.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtTeleNo.Name = "txtTeleNo"
        Me.txtTeleNo.Size = New System.Drawing.Size(133, 22)
        Me.txtTeleNo.TabIndex = 21
        Me.txtTeleNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtTeleNo.TextControl = ""
        Me.txtTeleNo.TextDecimalLen = 2
        Me.txtTeleNo.TextListLocked = TextListLocked.LockFalse
        Me.txtTeleNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTeleNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTeleNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTeleNo.TextLoadType = TextLoadType.ProperCase
        Me.txtTeleNo.TextLocked = TextLocked.LockFalse
        Me.txtTeleNo.TextMaxLength = 50
        Me.txtTeleNo.TextPasswordChar = Nothing
        '
        'txtContactPerson
        '
        Me.txtContactPerson.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtContactPerson.Location = New System.Drawing.Point(117, 160)
        Me.txtContactPerson.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.Size = New System.Drawing.Size(145, 22)
        Me.txtContactPerson.TabIndex = 22
        Me.txtContactPerson.TextAlign = TextAlign.TextAlignLeft
        Me.txtContactPerson.TextControl = ""
        Me.txtContactPerson.TextDecimalLen = 2
        Me.txtContactPerson.TextListLocked = TextListLocked.LockFalse
        Me.txtContactPerson.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtContactPerson.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtContactPerson.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtContactPerson.TextLoadType = TextLoadType.ProperCase
        Me.txtContactPerson.TextLocked = TextLocked.LockFalse
        Me.txtContactPerson.TextMaxLength = 50
        Me.txtContactPerson.TextPasswordChar = Nothing
        '
        'txtMob1
        '
        Me.txtMob1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMob1.Location = New System.Drawing.Point(317, 160)
        Me.txtMob1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMob1.Name = "txtMob1"
        Me.txtMob1.Size = New System.Drawing.Size(133, 22)
        Me.txtMob1.TabIndex = 23
        Me.txtMob1.TextAlign = TextAlign.TextAlignLeft
        Me.txtMob1.TextControl = ""
        Me.txtMob1.TextDecimalLen = 2
        Me.txtMob1.TextListLocked = TextListLocked.LockFalse
        Me.txtMob1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMob1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMob1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMob1.TextLoadType = TextLoadType.ProperCase
        Me.txtMob1.TextLocked = TextLocked.LockFalse
        Me.txtMob1.TextMaxLength = 50
        Me.txtMob1.TextPasswordChar = Nothing
        '
        'txtEmail
        '
        Me.txtEmail.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEmail.Location = New System.Drawing.Point(117, 185)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(333, 22)
        Me.txtEmail.TabIndex = 24
        Me.txtEmail.TextAlign = TextAlign.TextAlignLeft
        Me.txtEmail.TextControl = ""
        Me.txtEmail.TextDecimalLen = 2
        Me.txtEmail.TextListLocked = TextListLocked.LockFalse
        Me.txtEmail.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEmail.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEmail.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEmail.TextLoadType = TextLoadType.LowerCase
        Me.txtEmail.TextLocked = TextLocked.LockFalse
        Me.txtEmail.TextMaxLength = 80
        Me.txtEmail.TextPasswordChar = Nothing
        '
        'txtSkype
        '
        Me.txtSkype.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSkype.Location = New System.Drawing.Point(117, 210)
        Me.txtSkype.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtSkype.Name = "txtSkype"
        Me.txtSkype.Size = New System.Drawing.Size(145, 22)
        Me.txtSkype.TabIndex = 25
        Me.txtSkype.TextAlign = TextAlign.TextAlignLeft
        Me.txtSkype.TextControl = ""
        Me.txtSkype.TextDecimalLen = 2
        Me.txtSkype.TextListLocked = TextListLocked.LockFalse
        Me.txtSkype.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSkype.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSkype.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSkype.TextLoadType = TextLoadType.NormalCase
        Me.txtSkype.TextLocked = TextLocked.LockFalse
        Me.txtSkype.TextMaxLength = 40
        Me.txtSkype.TextPasswordChar = Nothing
        '
        'txtWebSite
        '
        Me.txtWebSite.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtWebSite.Location = New System.Drawing.Point(317, 210)
        Me.txtWebSite.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(133, 22)
        Me.txtWebSite.TabIndex = 26
        Me.txtWebSite.TextAlign = TextAlign.TextAlignLeft
        Me.txtWebSite.TextControl = ""
        Me.txtWebSite.TextDecimalLen = 2
        Me.txtWebSite.TextListLocked = TextListLocked.LockFalse
        Me.txtWebSite.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtWebSite.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWebSite.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtWebSite.TextLoadType = TextLoadType.LowerCase
        Me.txtWebSite.TextLocked = TextLocked.LockFalse
        Me.txtWebSite.TextMaxLength = 40
        Me.txtWebSite.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 16)
        Me.Label12.TabIndex = 15130
        Me.Label12.Text = "City"
        '
        'txtAdd4
        '
        Me.txtAdd4.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd4.Location = New System.Drawing.Point(117, 85)
        Me.txtAdd4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd4.Name = "txtAdd4"
        Me.txtAdd4.Size = New System.Drawing.Size(333, 22)
        Me.txtAdd4.TabIndex = 17
        Me.txtAdd4.TextAlign = TextAlign.TextAlignLeft
        Me.txtAdd4.TextControl = ""
        Me.txtAdd4.TextDecimalLen = 2
        Me.txtAdd4.TextListLocked = TextListLocked.LockFalse
        Me.txtAdd4.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAdd4.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd4.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAdd4.TextLoadType = TextLoadType.ProperCase
        Me.txtAdd4.TextLocked = TextLocked.LockFalse
        Me.txtAdd4.TextMaxLength = 50
        Me.txtAdd4.TextPasswordChar = Nothing
        '
        'txtAdd3
        '
        Me.txtAdd3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd3.Location = New System.Drawing.Point(117, 60)
        Me.txtAdd3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(333, 22)
        Me.txtAdd3.TabIndex = 16
        Me.txtAdd3.TextAlign = TextAlign.TextAlignLeft
        Me.txtAdd3.TextControl = ""
        Me.txtAdd3.TextDecimalLen = 2
        Me.txtAdd3.TextListLocked = TextListLocked.LockFalse
        Me.txtAdd3.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAdd3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd3.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAdd3.TextLoadType = TextLoadType.ProperCase
        Me.txtAdd3.TextLocked = TextLocked.LockFalse
        Me.txtAdd3.TextMaxLength = 50
        Me.txtAdd3.TextPasswordChar = Nothing
        '
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(117, 35)
        Me.txtAdd2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(334, 22)
        Me.txtAdd2.TabIndex = 15
        Me.txtAdd2.TextAlign = TextAlign.TextAlignLeft
        Me.txtAdd2.TextControl = ""
        Me.txtAdd2.TextDecimalLen = 2
        Me.txtAdd2.TextListLocked = TextListLocked.LockFalse
        Me.txtAdd2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAdd2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAdd2.TextLoadType = TextLoadType.ProperCase
        Me.txtAdd2.TextLocked = TextLocked.LockFalse
        Me.txtAdd2.TextMaxLength = 50
        Me.txtAdd2.TextPasswordChar = Nothing
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(117, 10)
        Me.txtAdd1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(334, 22)
        Me.txtAdd1.TabIndex = 9
        Me.txtAdd1.TextAlign = TextAlign.TextAlignLeft
        Me.txtAdd1.TextControl = ""
        Me.txtAdd1.TextDecimalLen = 2
        Me.txtAdd1.TextListLocked = TextListLocked.LockFalse
        Me.txtAdd1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAdd1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAdd1.TextLoadType = TextLoadType.ProperCase
        Me.txtAdd1.TextLocked = TextLocked.LockFalse
        Me.txtAdd1.TextMaxLength = 50
        Me.txtAdd1.TextPasswordChar = Nothing
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(12, 10)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 22)
        Me.Label22.TabIndex = 15123
        Me.Label22.Text = "Address"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(260, 212)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(58, 16)
        Me.Label39.TabIndex = 15106
        Me.Label39.Text = "Website"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(260, 162)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 16)
        Me.Label10.TabIndex = 15102
        Me.Label10.Text = "Mob. No."
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(12, 187)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(46, 16)
        Me.Label37.TabIndex = 15100
        Me.Label37.Text = "E-Mail"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(12, 162)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(99, 16)
        Me.Label28.TabIndex = 15099
        Me.Label28.Text = "Contact Person"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(12, 212)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(63, 16)
        Me.Label26.TabIndex = 15080
        Me.Label26.Text = "Skype ID"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(262, 137)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(55, 16)
        Me.Label40.TabIndex = 15079
        Me.Label40.Text = "Tel. No."
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(262, 112)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 16)
        Me.Label27.TabIndex = 15075
        Me.Label27.Text = "State"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(12, 137)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 16)
        Me.Label23.TabIndex = 15074
        Me.Label23.Text = "Country"
        '
        'TabOptionalFld
        '
        Me.TabOptionalFld.BackColor = System.Drawing.SystemColors.Control
        Me.TabOptionalFld.Controls.Add(Me.LM11)
        Me.TabOptionalFld.Controls.Add(Me.LM12)
        Me.TabOptionalFld.Controls.Add(Me.LM13)
        Me.TabOptionalFld.Controls.Add(Me.LM14)
        Me.TabOptionalFld.Controls.Add(Me.LM15)
        Me.TabOptionalFld.Controls.Add(Me.LM16)
        Me.TabOptionalFld.Controls.Add(Me.LM17)
        Me.TabOptionalFld.Controls.Add(Me.LM18)
        Me.TabOptionalFld.Controls.Add(Me.LM19)
        Me.TabOptionalFld.Controls.Add(Me.LM20)
        Me.TabOptionalFld.Controls.Add(Me.LM1)
        Me.TabOptionalFld.Controls.Add(Me.LM10)
        Me.TabOptionalFld.Controls.Add(Me.LM9)
        Me.TabOptionalFld.Controls.Add(Me.LM8)
        Me.TabOptionalFld.Controls.Add(Me.LM7)
        Me.TabOptionalFld.Controls.Add(Me.LM6)
        Me.TabOptionalFld.Controls.Add(Me.LM5)
        Me.TabOptionalFld.Controls.Add(Me.LM4)
        Me.TabOptionalFld.Controls.Add(Me.LM3)
        Me.TabOptionalFld.Controls.Add(Me.LM2)
        Me.TabOptionalFld.Controls.Add(Me.Button12)
        Me.TabOptionalFld.Controls.Add(Me.Button13)
        Me.TabOptionalFld.Controls.Add(Me.lblOp20)
        Me.TabOptionalFld.Controls.Add(Me.lblOp19)
        Me.TabOptionalFld.Controls.Add(Me.lblOp18)
        Me.TabOptionalFld.Controls.Add(Me.lblOp17)
        Me.TabOptionalFld.Controls.Add(Me.lblOp16)
        Me.TabOptionalFld.Controls.Add(Me.lblOp15)
        Me.TabOptionalFld.Controls.Add(Me.lblOp14)
        Me.TabOptionalFld.Controls.Add(Me.lblOp13)
        Me.TabOptionalFld.Controls.Add(Me.lblOp12)
        Me.TabOptionalFld.Controls.Add(Me.lblOp11)
        Me.TabOptionalFld.Controls.Add(Me.lblOp10)
        Me.TabOptionalFld.Controls.Add(Me.lblOp9)
        Me.TabOptionalFld.Controls.Add(Me.lblOp8)
        Me.TabOptionalFld.Controls.Add(Me.lblOp7)
        Me.TabOptionalFld.Controls.Add(Me.lblOp6)
        Me.TabOptionalFld.Controls.Add(Me.lblOp5)
        Me.TabOptionalFld.Controls.Add(Me.lblOp4)
        Me.TabOptionalFld.Controls.Add(Me.lblOp3)
        Me.TabOptionalFld.Controls.Add(Me.lblOp2)
        Me.TabOptionalFld.Controls.Add(Me.lblOp1)
        Me.TabOptionalFld.Controls.Add(Me.txtOp20)
        Me.TabOptionalFld.Controls.Add(Me.txtOp19)
        Me.TabOptionalFld.Controls.Add(Me.txtOp18)
        Me.TabOptionalFld.Controls.Add(Me.txtOp17)
        Me.TabOptionalFld.Controls.Add(Me.txtOp16)
        Me.TabOptionalFld.Controls.Add(Me.txtOp15)
        Me.TabOptionalFld.Controls.Add(Me.txtOp14)
        Me.TabOptionalFld.Controls.Add(Me.txtOp13)
        Me.TabOptionalFld.Controls.Add(Me.txtOp12)
        Me.TabOptionalFld.Controls.Add(Me.txtOp11)
        Me.TabOptionalFld.Controls.Add(Me.txtOp10)
        Me.TabOptionalFld.Controls.Add(Me.txtOp9)
        Me.TabOptionalFld.Controls.Add(Me.txtOp8)
        Me.TabOptionalFld.Controls.Add(Me.txtOp7)
        Me.TabOptionalFld.Controls.Add(Me.txtOp6)
        Me.TabOptionalFld.Controls.Add(Me.txtOp5)
        Me.TabOptionalFld.Controls.Add(Me.txtOp4)
        Me.TabOptionalFld.Controls.Add(Me.txtOp3)
        Me.TabOptionalFld.Controls.Add(Me.txtOp2)
        Me.TabOptionalFld.Controls.Add(Me.txtOp1)
        Me.TabOptionalFld.Location = New System.Drawing.Point(4, 22)
        Me.TabOptionalFld.Name = "TabOptionalFld"
        Me.TabOptionalFld.Size = New System.Drawing.Size(985, 364)
        Me.TabOptionalFld.TabIndex = 8
        Me.TabOptionalFld.Text = "Optional Fields"
        '
        'LM11
        '
        Me.LM11.ListBinMC_CodeAllocate = 201
        Me.LM11.ListLoadType = ListLoadType.AccCategory
        Me.LM11.ListParameterGrpCode_CodeAllocate = -1
        Me.LM11.ListTextCategoryType = TextCategoryType.Category1
        Me.LM11.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM11.Location = New System.Drawing.Point(514, 304)
        Me.LM11.Name = "LM11"
        Me.LM11.Size = New System.Drawing.Size(26, 21)
        Me.LM11.TabIndex = 15328
        Me.LM11.TextControl = ""
        Me.LM11.TextListHeight = 114
        Me.LM11.TextListLocked = TextListLocked.LockFalse
        Me.LM11.TextListValid = TextListValid.ValidTrue
        Me.LM11.Visible = False
        '
        'LM12
        '
        Me.LM12.ListBinMC_CodeAllocate = 201
        Me.LM12.ListLoadType = ListLoadType.AccCategory
        Me.LM12.ListParameterGrpCode_CodeAllocate = -1
        Me.LM12.ListTextCategoryType = TextCategoryType.Category1
        Me.LM12.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM12.Location = New System.Drawing.Point(549, 306)
        Me.LM12.Name = "LM12"
        Me.LM12.Size = New System.Drawing.Size(26, 21)
        Me.LM12.TabIndex = 15329
        Me.LM12.TextControl = ""
        Me.LM12.TextListHeight = 114
        Me.LM12.TextListLocked = TextListLocked.LockFalse
        Me.LM12.TextListValid = TextListValid.ValidTrue
        Me.LM12.Visible = False
        '
        'LM13
        '
        Me.LM13.ListBinMC_CodeAllocate = 201
        Me.LM13.ListLoadType = ListLoadType.AccCategory
        Me.LM13.ListParameterGrpCode_CodeAllocate = -1
        Me.LM13.ListTextCategoryType = TextCategoryType.Category1
        Me.LM13.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM13.Location = New System.Drawing.Point(581, 306)
        Me.LM13.Name = "LM13"
        Me.LM13.Size = New System.Drawing.Size(26, 21)
        Me.LM13.TabIndex = 15330
        Me.LM13.TextControl = ""
        Me.LM13.TextListHeight = 114
        Me.LM13.TextListLocked = TextListLocked.LockFalse
        Me.LM13.TextListValid = TextListValid.ValidTrue
        Me.LM13.Visible = False
        '
        'LM14
        '
        Me.LM14.ListBinMC_CodeAllocate = 201
        Me.LM14.ListLoadType = ListLoadType.AccCategory
        Me.LM14.ListParameterGrpCode_CodeAllocate = -1
        Me.LM14.ListTextCategoryType = TextCategoryType.Category1
        Me.LM14.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM14.Location = New System.Drawing.Point(611, 306)
        Me.LM14.Name = "LM14"
        Me.LM14.Size = New System.Drawing.Size(26, 21)
        Me.LM14.TabIndex = 15331
        Me.LM14.TextControl = ""
        Me.LM14.TextListHeight = 114
        Me.LM14.TextListLocked = TextListLocked.LockFalse
        Me.LM14.TextListValid = TextListValid.ValidTrue
        Me.LM14.Visible = False
        '
        'LM15
        '
        Me.LM15.ListBinMC_CodeAllocate = 201
        Me.LM15.ListLoadType = ListLoadType.AccCategory
        Me.LM15.ListParameterGrpCode_CodeAllocate = -1
        Me.LM15.ListTextCategoryType = TextCategoryType.Category1
        Me.LM15.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM15.Location = New System.Drawing.Point(643, 306)
        Me.LM15.Name = "LM15"
        Me.LM15.Size = New System.Drawing.Size(26, 21)
        Me.LM15.TabIndex = 15332
        Me.LM15.TextControl = ""
        Me.LM15.TextListHeight = 114
        Me.LM15.TextListLocked = TextListLocked.LockFalse
        Me.LM15.TextListValid = TextListValid.ValidTrue
        Me.LM15.Visible = False
        '
        'LM16
        '
        Me.LM16.ListBinMC_CodeAllocate = 201
        Me.LM16.ListLoadType = ListLoadType.AccCategory
        Me.LM16.ListParameterGrpCode_CodeAllocate = -1
        Me.LM16.ListTextCategoryType = TextCategoryType.Category1
        Me.LM16.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM16.Location = New System.Drawing.Point(514, 331)
        Me.LM16.Name = "LM16"
        Me.LM16.Size = New System.Drawing.Size(26, 21)
        Me.LM16.TabIndex = 15333
        Me.LM16.TextControl = ""
        Me.LM16.TextListHeight = 114
        Me.LM16.TextListLocked = TextListLocked.LockFalse
        Me.LM16.TextListValid = TextListValid.ValidTrue
        Me.LM16.Visible = False
        '
        'LM17
        '
        Me.LM17.ListBinMC_CodeAllocate = 201
        Me.LM17.ListLoadType = ListLoadType.AccCategory
        Me.LM17.ListParameterGrpCode_CodeAllocate = -1
        Me.LM17.ListTextCategoryType = TextCategoryType.Category1
        Me.LM17.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM17.Location = New System.Drawing.Point(549, 333)
        Me.LM17.Name = "LM17"
        Me.LM17.Size = New System.Drawing.Size(26, 21)
        Me.LM17.TabIndex = 15334
        Me.LM17.TextControl = ""
        Me.LM17.TextListHeight = 114
        Me.LM17.TextListLocked = TextListLocked.LockFalse
        Me.LM17.TextListValid = TextListValid.ValidTrue
        Me.LM17.Visible = False
        '
        'LM18
        '
        Me.LM18.ListBinMC_CodeAllocate = 201
        Me.LM18.ListLoadType = ListLoadType.AccCategory
        Me.LM18.ListParameterGrpCode_CodeAllocate = -1
        Me.LM18.ListTextCategoryType = TextCategoryType.Category1
        Me.LM18.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM18.Location = New System.Drawing.Point(581, 333)
        Me.LM18.Name = "LM18"
        Me.LM18.Size = New System.Drawing.Size(26, 21)
        Me.LM18.TabIndex = 15335
        Me.LM18.TextControl = ""
        Me.LM18.TextListHeight = 114
        Me.LM18.TextListLocked = TextListLocked.LockFalse
        Me.LM18.TextListValid = TextListValid.ValidTrue
        Me.LM18.Visible = False
        '
        'LM19
        '
        Me.LM19.ListBinMC_CodeAllocate = 201
        Me.LM19.ListLoadType = ListLoadType.AccCategory
        Me.LM19.ListParameterGrpCode_CodeAllocate = -1
        Me.LM19.ListTextCategoryType = TextCategoryType.Category1
        Me.LM19.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM19.Location = New System.Drawing.Point(611, 331)
        Me.LM19.Name = "LM19"
        Me.LM19.Size = New System.Drawing.Size(26, 21)
        Me.LM19.TabIndex = 15336
        Me.LM19.TextControl = ""
        Me.LM19.TextListHeight = 114
        Me.LM19.TextListLocked = TextListLocked.LockFalse
        Me.LM19.TextListValid = TextListValid.ValidTrue
        Me.LM19.Visible = False
        '
        'LM20
        '
        Me.LM20.ListBinMC_CodeAllocate = 201
        Me.LM20.ListLoadType = ListLoadType.AccCategory
        Me.LM20.ListParameterGrpCode_CodeAllocate = -1
        Me.LM20.ListTextCategoryType = TextCategoryType.Category1
        Me.LM20.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM20.Location = New System.Drawing.Point(647, 333)
        Me.LM20.Name = "LM20"
        Me.LM20.Size = New System.Drawing.Size(26, 21)
        Me.LM20.TabIndex = 15337
        Me.LM20.TextControl = ""
        Me.LM20.TextListHeight = 114
        Me.LM20.TextListLocked = TextListLocked.LockFalse
        Me.LM20.TextListValid = TextListValid.ValidTrue
        Me.LM20.Visible = False
        '
        'LM1
        '
        Me.LM1.ListBinMC_CodeAllocate = 201
        Me.LM1.ListLoadType = ListLoadType.AccCategory
        Me.LM1.ListParameterGrpCode_CodeAllocate = -1
        Me.LM1.ListTextCategoryType = TextCategoryType.Category1
        Me.LM1.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM1.Location = New System.Drawing.Point(302, 304)
        Me.LM1.Name = "LM1"
        Me.LM1.Size = New System.Drawing.Size(26, 21)
        Me.LM1.TabIndex = 15318
        Me.LM1.TextControl = ""
        Me.LM1.TextListHeight = 114
        Me.LM1.TextListLocked = TextListLocked.LockFalse
        Me.LM1.TextListValid = TextListValid.ValidTrue
        Me.LM1.Visible = False
        '
        'LM10
        '
        Me.LM10.ListBinMC_CodeAllocate = 201
        Me.LM10.ListLoadType = ListLoadType.AccCategory
        Me.LM10.ListParameterGrpCode_CodeAllocate = -1
        Me.LM10.ListTextCategoryType = TextCategoryType.Category1
        Me.LM10.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM10.Location = New System.Drawing.Point(430, 331)
        Me.LM10.Name = "LM10"
        Me.LM10.Size = New System.Drawing.Size(26, 21)
        Me.LM10.TabIndex = 15327
        Me.LM10.TextControl = ""
        Me.LM10.TextListHeight = 114
        Me.LM10.TextListLocked = TextListLocked.LockFalse
        Me.LM10.TextListValid = TextListValid.ValidTrue
        Me.LM10.Visible = False
        '
        'LM9
        '
        Me.LM9.ListBinMC_CodeAllocate = 201
        Me.LM9.ListLoadType = ListLoadType.AccCategory
        Me.LM9.ListParameterGrpCode_CodeAllocate = -1
        Me.LM9.ListTextCategoryType = TextCategoryType.Category1
        Me.LM9.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM9.Location = New System.Drawing.Point(398, 331)
        Me.LM9.Name = "LM9"
        Me.LM9.Size = New System.Drawing.Size(26, 21)
        Me.LM9.TabIndex = 15326
        Me.LM9.TextControl = ""
        Me.LM9.TextListHeight = 114
        Me.LM9.TextListLocked = TextListLocked.LockFalse
        Me.LM9.TextListValid = TextListValid.ValidTrue
        Me.LM9.Visible = False
        '
        'LM8
        '
        Me.LM8.ListBinMC_CodeAllocate = 201
        Me.LM8.ListLoadType = ListLoadType.AccCategory
        Me.LM8.ListParameterGrpCode_CodeAllocate = -1
        Me.LM8.ListTextCategoryType = TextCategoryType.Category1
        Me.LM8.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM8.Location = New System.Drawing.Point(366, 331)
        Me.LM8.Name = "LM8"
        Me.LM8.Size = New System.Drawing.Size(26, 21)
        Me.LM8.TabIndex = 15325
        Me.LM8.TextControl = ""
        Me.LM8.TextListHeight = 114
        Me.LM8.TextListLocked = TextListLocked.LockFalse
        Me.LM8.TextListValid = TextListValid.ValidTrue
        Me.LM8.Visible = False
        '
        'LM7
        '
        Me.LM7.ListBinMC_CodeAllocate = 201
        Me.LM7.ListLoadType = ListLoadType.AccCategory
        Me.LM7.ListParameterGrpCode_CodeAllocate = -1
        Me.LM7.ListTextCategoryType = TextCategoryType.Category1
        Me.LM7.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM7.Location = New System.Drawing.Point(334, 331)
        Me.LM7.Name = "LM7"
        Me.LM7.Size = New System.Drawing.Size(26, 21)
        Me.LM7.TabIndex = 15324
        Me.LM7.TextControl = ""
        Me.LM7.TextListHeight = 114
        Me.LM7.TextListLocked = TextListLocked.LockFalse
        Me.LM7.TextListValid = TextListValid.ValidTrue
        Me.LM7.Visible = False
        '
        'LM6
        '
        Me.LM6.ListBinMC_CodeAllocate = 201
        Me.LM6.ListLoadType = ListLoadType.AccCategory
        Me.LM6.ListParameterGrpCode_CodeAllocate = -1
        Me.LM6.ListTextCategoryType = TextCategoryType.Category1
        Me.LM6.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM6.Location = New System.Drawing.Point(302, 331)
        Me.LM6.Name = "LM6"
        Me.LM6.Size = New System.Drawing.Size(26, 21)
        Me.LM6.TabIndex = 15323
        Me.LM6.TextControl = ""
        Me.LM6.TextListHeight = 114
        Me.LM6.TextListLocked = TextListLocked.LockFalse
        Me.LM6.TextListValid = TextListValid.ValidTrue
        Me.LM6.Visible = False
        '
        'LM5
        '
        Me.LM5.ListBinMC_CodeAllocate = 201
        Me.LM5.ListLoadType = ListLoadType.AccCategory
        Me.LM5.ListParameterGrpCode_CodeAllocate = -1
        Me.LM5.ListTextCategoryType = TextCategoryType.Category1
        Me.LM5.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM5.Location = New System.Drawing.Point(430, 304)
        Me.LM5.Name = "LM5"
        Me.LM5.Size = New System.Drawing.Size(26, 21)
        Me.LM5.TabIndex = 15322
        Me.LM5.TextControl = ""
        Me.LM5.TextListHeight = 114
        Me.LM5.TextListLocked = TextListLocked.LockFalse
        Me.LM5.TextListValid = TextListValid.ValidTrue
        Me.LM5.Visible = False
        '
        'LM4
        '
        Me.LM4.ListBinMC_CodeAllocate = 201
        Me.LM4.ListLoadType = ListLoadType.AccCategory
        Me.LM4.ListParameterGrpCode_CodeAllocate = -1
        Me.LM4.ListTextCategoryType = TextCategoryType.Category1
        Me.LM4.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM4.Location = New System.Drawing.Point(398, 304)
        Me.LM4.Name = "LM4"
        Me.LM4.Size = New System.Drawing.Size(26, 21)
        Me.LM4.TabIndex = 15321
        Me.LM4.TextControl = ""
        Me.LM4.TextListHeight = 114
        Me.LM4.TextListLocked = TextListLocked.LockFalse
        Me.LM4.TextListValid = TextListValid.ValidTrue
        Me.LM4.Visible = False
        '
        'LM3
        '
        Me.LM3.ListBinMC_CodeAllocate = 201
        Me.LM3.ListLoadType = ListLoadType.AccCategory
        Me.LM3.ListParameterGrpCode_CodeAllocate = -1
        Me.LM3.ListTextCategoryType = TextCategoryType.Category1
        Me.LM3.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM3.Location = New System.Drawing.Point(366, 304)
        Me.LM3.Name = "LM3"
        Me.LM3.Size = New System.Drawing.Size(26, 21)
        Me.LM3.TabIndex = 15320
        Me.LM3.TextControl = ""
        Me.LM3.TextListHeight = 114
        Me.LM3.TextListLocked = TextListLocked.LockFalse
        Me.LM3.TextListValid = TextListValid.ValidTrue
        Me.LM3.Visible = False
        '
        'LM2
        '
        Me.LM2.ListBinMC_CodeAllocate = 201
        Me.LM2.ListLoadType = ListLoadType.AccCategory
        Me.LM2.ListParameterGrpCode_CodeAllocate = -1
        Me.LM2.ListTextCategoryType = TextCategoryType.Category1
        Me.LM2.ListTextSeriesType = TextSeriesType.AllSeries
        Me.LM2.Location = New System.Drawing.Point(334, 304)
        Me.LM2.Name = "LM2"
        Me.LM2.Size = New System.Drawing.Size(26, 21)
        Me.LM2.TabIndex = 15319
        Me.LM2.TextControl = ""
        Me.LM2.TextListHeight = 114
        Me.LM2.TextListLocked = TextListLocked.LockFalse
        Me.LM2.TextListValid = TextListValid.ValidTrue
        Me.LM2.Visible = False
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(21, 329)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 15203
        Me.Button12.Text = "<<= F1 - Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(877, 329)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(93, 23)
        Me.Button13.TabIndex = 52
        Me.Button13.Text = "Next - F2 =>>"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'lblOp20
        '
        Me.lblOp20.AutoSize = True
        Me.lblOp20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp20.Location = New System.Drawing.Point(495, 237)
        Me.lblOp20.Name = "lblOp20"
        Me.lblOp20.Size = New System.Drawing.Size(75, 16)
        Me.lblOp20.TabIndex = 15244
        Me.lblOp20.Text = "Optional 20"
        Me.lblOp20.Visible = False
        '
        'lblOp19
        '
        Me.lblOp19.AutoSize = True
        Me.lblOp19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp19.Location = New System.Drawing.Point(495, 212)
        Me.lblOp19.Name = "lblOp19"
        Me.lblOp19.Size = New System.Drawing.Size(75, 16)
        Me.lblOp19.TabIndex = 15243
        Me.lblOp19.Text = "Optional 19"
        Me.lblOp19.Visible = False
        '
        'lblOp18
        '
        Me.lblOp18.AutoSize = True
        Me.lblOp18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp18.Location = New System.Drawing.Point(495, 187)
        Me.lblOp18.Name = "lblOp18"
        Me.lblOp18.Size = New System.Drawing.Size(75, 16)
        Me.lblOp18.TabIndex = 15242
        Me.lblOp18.Text = "Optional 18"
        Me.lblOp18.Visible = False
        '
        'lblOp17
        '
        Me.lblOp17.AutoSize = True
        Me.lblOp17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp17.Location = New System.Drawing.Point(495, 162)
        Me.lblOp17.Name = "lblOp17"
        Me.lblOp17.Size = New System.Drawing.Size(75, 16)
        Me.lblOp17.TabIndex = 15241
        Me.lblOp17.Text = "Optional 17"
        Me.lblOp17.Visible = False
        '
        'lblOp16
        '
        Me.lblOp16.AutoSize = True
        Me.lblOp16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp16.Location = New System.Drawing.Point(495, 137)
        Me.lblOp16.Name = "lblOp16"
        Me.lblOp16.Size = New System.Drawing.Size(75, 16)
        Me.lblOp16.TabIndex = 15240
        Me.lblOp16.Text = "Optional 16"
        Me.lblOp16.Visible = False
        '
        'lblOp15
        '
        Me.lblOp15.AutoSize = True
        Me.lblOp15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp15.Location = New System.Drawing.Point(495, 112)
        Me.lblOp15.Name = "lblOp15"
        Me.lblOp15.Size = New System.Drawing.Size(75, 16)
        Me.lblOp15.TabIndex = 15239
        Me.lblOp15.Text = "Optional 15"
        Me.lblOp15.Visible = False
        '
        'lblOp14
        '
        Me.lblOp14.AutoSize = True
        Me.lblOp14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp14.Location = New System.Drawing.Point(495, 87)
        Me.lblOp14.Name = "lblOp14"
        Me.lblOp14.Size = New System.Drawing.Size(75, 16)
        Me.lblOp14.TabIndex = 15238
        Me.lblOp14.Text = "Optional 14"
        Me.lblOp14.Visible = False
        '
        'lblOp13
        '
        Me.lblOp13.AutoSize = True
        Me.lblOp13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp13.Location = New System.Drawing.Point(495, 62)
        Me.lblOp13.Name = "lblOp13"
        Me.lblOp13.Size = New System.Drawing.Size(75, 16)
        Me.lblOp13.TabIndex = 15237
        Me.lblOp13.Text = "Optional 13"
        Me.lblOp13.Visible = False
        '
        'lblOp12
        '
        Me.lblOp12.AutoSize = True
        Me.lblOp12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp12.Location = New System.Drawing.Point(495, 37)
        Me.lblOp12.Name = "lblOp12"
        Me.lblOp12.Size = New System.Drawing.Size(75, 16)
        Me.lblOp12.TabIndex = 15236
        Me.lblOp12.Text = "Optional 12"
        Me.lblOp12.Visible = False
        '
        'lblOp11
        '
        Me.lblOp11.AutoSize = True
        Me.lblOp11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp11.Location = New System.Drawing.Point(495, 12)
        Me.lblOp11.Name = "lblOp11"
        Me.lblOp11.Size = New System.Drawing.Size(75, 16)
        Me.lblOp11.TabIndex = 15235
        Me.lblOp11.Text = "Optional 11"
        Me.lblOp11.Visible = False
        '
        'lblOp10
        '
        Me.lblOp10.AutoSize = True
        Me.lblOp10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp10.Location = New System.Drawing.Point(15, 237)
        Me.lblOp10.Name = "lblOp10"
        Me.lblOp10.Size = New System.Drawing.Size(75, 16)
        Me.lblOp10.TabIndex = 15234
        Me.lblOp10.Text = "Optional 10"
        Me.lblOp10.Visible = False
        '
        'lblOp9
        '
        Me.lblOp9.AutoSize = True
        Me.lblOp9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp9.Location = New System.Drawing.Point(15, 212)
        Me.lblOp9.Name = "lblOp9"
        Me.lblOp9.Size = New System.Drawing.Size(68, 16)
        Me.lblOp9.TabIndex = 15233
        Me.lblOp9.Text = "Optional 9"
        Me.lblOp9.Visible = False
        '
        'lblOp8
        '
        Me.lblOp8.AutoSize = True
        Me.lblOp8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp8.Location = New System.Drawing.Point(15, 187)
        Me.lblOp8.Name = "lblOp8"
        Me.lblOp8.Size = New System.Drawing.Size(68, 16)
        Me.lblOp8.TabIndex = 15232
        Me.lblOp8.Text = "Optional 8"
        Me.lblOp8.Visible = False
        '
        'lblOp7
        '
        Me.lblOp7.AutoSize = True
        Me.lblOp7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp7.Location = New System.Drawing.Point(15, 162)
        Me.lblOp7.Name = "lblOp7"
        Me.lblOp7.Size = New System.Drawing.Size(68, 16)
        Me.lblOp7.TabIndex = 15231
        Me.lblOp7.Text = "Optional 7"
        Me.lblOp7.Visible = False
        '
        'lblOp6
        '
        Me.lblOp6.AutoSize = True
        Me.lblOp6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp6.Location = New System.Drawing.Point(15, 137)
        Me.lblOp6.Name = "lblOp6"
        Me.lblOp6.Size = New System.Drawing.Size(68, 16)
        Me.lblOp6.TabIndex = 15230
        Me.lblOp6.Text = "Optional 6"
        Me.lblOp6.Visible = False
        '
        'lblOp5
        '
        Me.lblOp5.AutoSize = True
        Me.lblOp5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp5.Location = New System.Drawing.Point(15, 112)
        Me.lblOp5.Name = "lblOp5"
        Me.lblOp5.Size = New System.Drawing.Size(68, 16)
        Me.lblOp5.TabIndex = 15229
        Me.lblOp5.Text = "Optional 5"
        Me.lblOp5.Visible = False
        '
        'lblOp4
        '
        Me.lblOp4.AutoSize = True
        Me.lblOp4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp4.Location = New System.Drawing.Point(15, 87)
        Me.lblOp4.Name = "lblOp4"
        Me.lblOp4.Size = New System.Drawing.Size(68, 16)
        Me.lblOp4.TabIndex = 15228
        Me.lblOp4.Text = "Optional 4"
        Me.lblOp4.Visible = False
        '
        'lblOp3
        '
        Me.lblOp3.AutoSize = True
        Me.lblOp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp3.Location = New System.Drawing.Point(15, 62)
        Me.lblOp3.Name = "lblOp3"
        Me.lblOp3.Size = New System.Drawing.Size(68, 16)
        Me.lblOp3.TabIndex = 15227
        Me.lblOp3.Text = "Optional 3"
        Me.lblOp3.Visible = False
        '
        'lblOp2
        '
        Me.lblOp2.AutoSize = True
        Me.lblOp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp2.Location = New System.Drawing.Point(15, 37)
        Me.lblOp2.Name = "lblOp2"
        Me.lblOp2.Size = New System.Drawing.Size(68, 16)
        Me.lblOp2.TabIndex = 15226
        Me.lblOp2.Text = "Optional 2"
        Me.lblOp2.Visible = False
        '
        'lblOp1
        '
        Me.lblOp1.AutoSize = True
        Me.lblOp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp1.Location = New System.Drawing.Point(15, 12)
        Me.lblOp1.Name = "lblOp1"
        Me.lblOp1.Size = New System.Drawing.Size(68, 16)
        Me.lblOp1.TabIndex = 15225
        Me.lblOp1.Text = "Optional 1"
        Me.lblOp1.Visible = False
        '
        'txtOp20
        '
        Me.txtOp20.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp20.Location = New System.Drawing.Point(640, 235)
        Me.txtOp20.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp20.Name = "txtOp20"
        Me.txtOp20.Size = New System.Drawing.Size(307, 22)
        Me.txtOp20.TabIndex = 51
        Me.txtOp20.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp20.TextControl = ""
        Me.txtOp20.TextDecimalLen = 2
        Me.txtOp20.TextListLocked = TextListLocked.LockFalse
        Me.txtOp20.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp20.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp20.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp20.TextLoadType = TextLoadType.ProperCase
        Me.txtOp20.TextLocked = TextLocked.LockFalse
        Me.txtOp20.TextMaxLength = 40
        Me.txtOp20.TextPasswordChar = Nothing
        Me.txtOp20.Visible = False
        '
        'txtOp19
        '
        Me.txtOp19.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp19.Location = New System.Drawing.Point(640, 210)
        Me.txtOp19.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp19.Name = "txtOp19"
        Me.txtOp19.Size = New System.Drawing.Size(307, 22)
        Me.txtOp19.TabIndex = 50
        Me.txtOp19.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp19.TextControl = ""
        Me.txtOp19.TextDecimalLen = 2
        Me.txtOp19.TextListLocked = TextListLocked.LockFalse
        Me.txtOp19.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp19.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp19.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp19.TextLoadType = TextLoadType.ProperCase
        Me.txtOp19.TextLocked = TextLocked.LockFalse
        Me.txtOp19.TextMaxLength = 40
        Me.txtOp19.TextPasswordChar = Nothing
        Me.txtOp19.Visible = False
        '
        'txtOp18
        '
        Me.txtOp18.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp18.Location = New System.Drawing.Point(640, 185)
        Me.txtOp18.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp18.Name = "txtOp18"
        Me.txtOp18.Size = New System.Drawing.Size(307, 22)
        Me.txtOp18.TabIndex = 49
        Me.txtOp18.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp18.TextControl = ""
        Me.txtOp18.TextDecimalLen = 2
        Me.txtOp18.TextListLocked = TextListLocked.LockFalse
        Me.txtOp18.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp18.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp18.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp18.TextLoadType = TextLoadType.ProperCase
        Me.txtOp18.TextLocked = TextLocked.LockFalse
        Me.txtOp18.TextMaxLength = 40
        Me.txtOp18.TextPasswordChar = Nothing
        Me.txtOp18.Visible = False
        '
        'txtOp17
        '
        Me.txtOp17.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp17.Location = New System.Drawing.Point(640, 160)
        Me.txtOp17.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp17.Name = "txtOp17"
        Me.txtOp17.Size = New System.Drawing.Size(307, 22)
        Me.txtOp17.TabIndex = 48
        Me.txtOp17.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp17.TextControl = ""
        Me.txtOp17.TextDecimalLen = 2
        Me.txtOp17.TextListLocked = TextListLocked.LockFalse
        Me.txtOp17.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp17.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp17.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp17.TextLoadType = TextLoadType.ProperCase
        Me.txtOp17.TextLocked = TextLocked.LockFalse
        Me.txtOp17.TextMaxLength = 40
        Me.txtOp17.TextPasswordChar = Nothing
        Me.txtOp17.Visible = False
        '
        'txtOp16
        '
        Me.txtOp16.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp16.Location = New System.Drawing.Point(640, 135)
        Me.txtOp16.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp16.Name = "txtOp16"
        Me.txtOp16.Size = New System.Drawing.Size(307, 22)
        Me.txtOp16.TabIndex = 47
        Me.txtOp16.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp16.TextControl = ""
        Me.txtOp16.TextDecimalLen = 2
        Me.txtOp16.TextListLocked = TextListLocked.LockFalse
        Me.txtOp16.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp16.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp16.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp16.TextLoadType = TextLoadType.ProperCase
        Me.txtOp16.TextLocked = TextLocked.LockFalse
        Me.txtOp16.TextMaxLength = 40
        Me.txtOp16.TextPasswordChar = Nothing
        Me.txtOp16.Visible = False
        '
        'txtOp15
        '
        Me.txtOp15.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp15.Location = New System.Drawing.Point(640, 110)
        Me.txtOp15.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp15.Name = "txtOp15"
        Me.txtOp15.Size = New System.Drawing.Size(307, 22)
        Me.txtOp15.TabIndex = 46
        Me.txtOp15.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp15.TextControl = ""
        Me.txtOp15.TextDecimalLen = 2
        Me.txtOp15.TextListLocked = TextListLocked.LockFalse
        Me.txtOp15.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp15.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp15.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp15.TextLoadType = TextLoadType.ProperCase
        Me.txtOp15.TextLocked = TextLocked.LockFalse
        Me.txtOp15.TextMaxLength = 40
        Me.txtOp15.TextPasswordChar = Nothing
        Me.txtOp15.Visible = False
        '
        'txtOp14
        '
        Me.txtOp14.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp14.Location = New System.Drawing.Point(640, 85)
        Me.txtOp14.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp14.Name = "txtOp14"
        Me.txtOp14.Size = New System.Drawing.Size(307, 22)
        Me.txtOp14.TabIndex = 45
        Me.txtOp14.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp14.TextControl = ""
        Me.txtOp14.TextDecimalLen = 2
        Me.txtOp14.TextListLocked = TextListLocked.LockFalse
        Me.txtOp14.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp14.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp14.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp14.TextLoadType = TextLoadType.ProperCase
        Me.txtOp14.TextLocked = TextLocked.LockFalse
        Me.txtOp14.TextMaxLength = 40
        Me.txtOp14.TextPasswordChar = Nothing
        Me.txtOp14.Visible = False
        '
        'txtOp13
        '
        Me.txtOp13.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp13.Location = New System.Drawing.Point(640, 60)
        Me.txtOp13.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp13.Name = "txtOp13"
        Me.txtOp13.Size = New System.Drawing.Size(307, 22)
        Me.txtOp13.TabIndex = 44
        Me.txtOp13.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp13.TextControl = ""
        Me.txtOp13.TextDecimalLen = 2
        Me.txtOp13.TextListLocked = TextListLocked.LockFalse
        Me.txtOp13.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp13.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp13.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp13.TextLoadType = TextLoadType.ProperCase
        Me.txtOp13.TextLocked = TextLocked.LockFalse
        Me.txtOp13.TextMaxLength = 40
        Me.txtOp13.TextPasswordChar = Nothing
        Me.txtOp13.Visible = False
        '
        'txtOp12
        '
        Me.txtOp12.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp12.Location = New System.Drawing.Point(640, 35)
        Me.txtOp12.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp12.Name = "txtOp12"
        Me.txtOp12.Size = New System.Drawing.Size(307, 22)
        Me.txtOp12.TabIndex = 43
        Me.txtOp12.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp12.TextControl = ""
        Me.txtOp12.TextDecimalLen = 2
        Me.txtOp12.TextListLocked = TextListLocked.LockFalse
        Me.txtOp12.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp12.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp12.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp12.TextLoadType = TextLoadType.ProperCase
        Me.txtOp12.TextLocked = TextLocked.LockFalse
        Me.txtOp12.TextMaxLength = 40
        Me.txtOp12.TextPasswordChar = Nothing
        Me.txtOp12.Visible = False
        '
        'txtOp11
        '
        Me.txtOp11.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp11.Location = New System.Drawing.Point(640, 10)
        Me.txtOp11.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp11.Name = "txtOp11"
        Me.txtOp11.Size = New System.Drawing.Size(307, 22)
        Me.txtOp11.TabIndex = 42
        Me.txtOp11.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp11.TextControl = ""
        Me.txtOp11.TextDecimalLen = 2
        Me.txtOp11.TextListLocked = TextListLocked.LockFalse
        Me.txtOp11.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp11.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp11.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp11.TextLoadType = TextLoadType.ProperCase
        Me.txtOp11.TextLocked = TextLocked.LockFalse
        Me.txtOp11.TextMaxLength = 40
        Me.txtOp11.TextPasswordChar = Nothing
        Me.txtOp11.Visible = False
        '
        'txtOp10
        '
        Me.txtOp10.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp10.Location = New System.Drawing.Point(139, 235)
        Me.txtOp10.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp10.Name = "txtOp10"
        Me.txtOp10.Size = New System.Drawing.Size(307, 22)
        Me.txtOp10.TabIndex = 41
        Me.txtOp10.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp10.TextControl = ""
        Me.txtOp10.TextDecimalLen = 2
        Me.txtOp10.TextListLocked = TextListLocked.LockFalse
        Me.txtOp10.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp10.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp10.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp10.TextLoadType = TextLoadType.ProperCase
        Me.txtOp10.TextLocked = TextLocked.LockFalse
        Me.txtOp10.TextMaxLength = 40
        Me.txtOp10.TextPasswordChar = Nothing
        Me.txtOp10.Visible = False
        '
        'txtOp9
        '
        Me.txtOp9.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp9.Location = New System.Drawing.Point(139, 210)
        Me.txtOp9.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp9.Name = "txtOp9"
        Me.txtOp9.Size = New System.Drawing.Size(307, 22)
        Me.txtOp9.TabIndex = 40
        Me.txtOp9.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp9.TextControl = ""
        Me.txtOp9.TextDecimalLen = 2
        Me.txtOp9.TextListLocked = TextListLocked.LockFalse
        Me.txtOp9.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp9.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp9.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp9.TextLoadType = TextLoadType.ProperCase
        Me.txtOp9.TextLocked = TextLocked.LockFalse
        Me.txtOp9.TextMaxLength = 40
        Me.txtOp9.TextPasswordChar = Nothing
        Me.txtOp9.Visible = False
        '
        'txtOp8
        '
        Me.txtOp8.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp8.Location = New System.Drawing.Point(139, 185)
        Me.txtOp8.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp8.Name = "txtOp8"
        Me.txtOp8.Size = New System.Drawing.Size(307, 22)
        Me.txtOp8.TabIndex = 39
        Me.txtOp8.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp8.TextControl = ""
        Me.txtOp8.TextDecimalLen = 2
        Me.txtOp8.TextListLocked = TextListLocked.LockFalse
        Me.txtOp8.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp8.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp8.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp8.TextLoadType = TextLoadType.ProperCase
        Me.txtOp8.TextLocked = TextLocked.LockFalse
        Me.txtOp8.TextMaxLength = 40
        Me.txtOp8.TextPasswordChar = Nothing
        Me.txtOp8.Visible = False
        '
        'txtOp7
        '
        Me.txtOp7.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp7.Location = New System.Drawing.Point(139, 160)
        Me.txtOp7.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp7.Name = "txtOp7"
        Me.txtOp7.Size = New System.Drawing.Size(307, 22)
        Me.txtOp7.TabIndex = 38
        Me.txtOp7.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp7.TextControl = ""
        Me.txtOp7.TextDecimalLen = 2
        Me.txtOp7.TextListLocked = TextListLocked.LockFalse
        Me.txtOp7.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp7.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp7.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp7.TextLoadType = TextLoadType.ProperCase
        Me.txtOp7.TextLocked = TextLocked.LockFalse
        Me.txtOp7.TextMaxLength = 40
        Me.txtOp7.TextPasswordChar = Nothing
        Me.txtOp7.Visible = False
        '
        'txtOp6
        '
        Me.txtOp6.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp6.Location = New System.Drawing.Point(139, 135)
        Me.txtOp6.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp6.Name = "txtOp6"
        Me.txtOp6.Size = New System.Drawing.Size(307, 22)
        Me.txtOp6.TabIndex = 37
        Me.txtOp6.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp6.TextControl = ""
        Me.txtOp6.TextDecimalLen = 2
        Me.txtOp6.TextListLocked = TextListLocked.LockFalse
        Me.txtOp6.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp6.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp6.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp6.TextLoadType = TextLoadType.ProperCase
        Me.txtOp6.TextLocked = TextLocked.LockFalse
        Me.txtOp6.TextMaxLength = 40
        Me.txtOp6.TextPasswordChar = Nothing
        Me.txtOp6.Visible = False
        '
        'txtOp5
        '
        Me.txtOp5.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp5.Location = New System.Drawing.Point(139, 110)
        Me.txtOp5.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp5.Name = "txtOp5"
        Me.txtOp5.Size = New System.Drawing.Size(307, 22)
        Me.txtOp5.TabIndex = 36
        Me.txtOp5.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp5.TextControl = ""
        Me.txtOp5.TextDecimalLen = 2
        Me.txtOp5.TextListLocked = TextListLocked.LockFalse
        Me.txtOp5.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp5.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp5.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp5.TextLoadType = TextLoadType.ProperCase
        Me.txtOp5.TextLocked = TextLocked.LockFalse
        Me.txtOp5.TextMaxLength = 40
        Me.txtOp5.TextPasswordChar = Nothing
        Me.txtOp5.Visible = False
        '
        'txtOp4
        '
        Me.txtOp4.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp4.Location = New System.Drawing.Point(139, 85)
        Me.txtOp4.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp4.Name = "txtOp4"
        Me.txtOp4.Size = New System.Drawing.Size(307, 22)
        Me.txtOp4.TabIndex = 35
        Me.txtOp4.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp4.TextControl = ""
        Me.txtOp4.TextDecimalLen = 2
        Me.txtOp4.TextListLocked = TextListLocked.LockFalse
        Me.txtOp4.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp4.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp4.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp4.TextLoadType = TextLoadType.ProperCase
        Me.txtOp4.TextLocked = TextLocked.LockFalse
        Me.txtOp4.TextMaxLength = 40
        Me.txtOp4.TextPasswordChar = Nothing
        Me.txtOp4.Visible = False
        '
        'txtOp3
        '
        Me.txtOp3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp3.Location = New System.Drawing.Point(139, 60)
        Me.txtOp3.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp3.Name = "txtOp3"
        Me.txtOp3.Size = New System.Drawing.Size(307, 22)
        Me.txtOp3.TabIndex = 34
        Me.txtOp3.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp3.TextControl = ""
        Me.txtOp3.TextDecimalLen = 2
        Me.txtOp3.TextListLocked = TextListLocked.LockFalse
        Me.txtOp3.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp3.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp3.TextLoadType = TextLoadType.ProperCase
        Me.txtOp3.TextLocked = TextLocked.LockFalse
        Me.txtOp3.TextMaxLength = 40
        Me.txtOp3.TextPasswordChar = Nothing
        Me.txtOp3.Visible = False
        '
        'txtOp2
        '
        Me.txtOp2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp2.Location = New System.Drawing.Point(139, 35)
        Me.txtOp2.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp2.Name = "txtOp2"
        Me.txtOp2.Size = New System.Drawing.Size(307, 22)
        Me.txtOp2.TabIndex = 33
        Me.txtOp2.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp2.TextControl = ""
        Me.txtOp2.TextDecimalLen = 2
        Me.txtOp2.TextListLocked = TextListLocked.LockFalse
        Me.txtOp2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp2.TextLoadType = TextLoadType.ProperCase
        Me.txtOp2.TextLocked = TextLocked.LockFalse
        Me.txtOp2.TextMaxLength = 40
        Me.txtOp2.TextPasswordChar = Nothing
        Me.txtOp2.Visible = False
        '
        'txtOp1
        '
        Me.txtOp1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOp1.Location = New System.Drawing.Point(139, 10)
        Me.txtOp1.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp1.Name = "txtOp1"
        Me.txtOp1.Size = New System.Drawing.Size(307, 22)
        Me.txtOp1.TabIndex = 32
        Me.txtOp1.TextAlign = TextAlign.TextAlignLeft
        Me.txtOp1.TextControl = ""
        Me.txtOp1.TextDecimalLen = 2
        Me.txtOp1.TextListLocked = TextListLocked.LockFalse
        Me.txtOp1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOp1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOp1.TextLoadType = TextLoadType.ProperCase
        Me.txtOp1.TextLocked = TextLocked.LockFalse
        Me.txtOp1.TextMaxLength = 40
        Me.txtOp1.TextPasswordChar = Nothing
        Me.txtOp1.Visible = False
        '
        'TabAccImage
        '
        Me.TabAccImage.BackColor = System.Drawing.SystemColors.Control
        Me.TabAccImage.Controls.Add(Me.cmdBrowse)
        Me.TabAccImage.Controls.Add(Me.Button14)
        Me.TabAccImage.Controls.Add(Me.Button15)
        Me.TabAccImage.Controls.Add(Me.AccImage)
        Me.TabAccImage.Location = New System.Drawing.Point(4, 22)
        Me.TabAccImage.Name = "TabAccImage"
        Me.TabAccImage.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAccImage.Size = New System.Drawing.Size(985, 364)
        Me.TabAccImage.TabIndex = 7
        Me.TabAccImage.Text = "Account Image"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Enabled = False
        Me.cmdBrowse.Location = New System.Drawing.Point(281, 329)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(383, 23)
        Me.cmdBrowse.TabIndex = 15178
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(16, 335)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(93, 23)
        Me.Button14.TabIndex = 130
        Me.Button14.Text = "<<= F1 - Back"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(872, 335)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(93, 23)
        Me.Button15.TabIndex = 131
        Me.Button15.Text = "Next - F2 =>>"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'AccImage
        '
        Me.AccImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AccImage.Enabled = False
        Me.AccImage.ErrorImage = CType(resources.GetObject("AccImage.ErrorImage"), System.Drawing.Image)
        Me.AccImage.Image = CType(resources.GetObject("AccImage.Image"), System.Drawing.Image)
        Me.AccImage.Location = New System.Drawing.Point(281, 6)
        Me.AccImage.Name = "AccImage"
        Me.AccImage.Size = New System.Drawing.Size(383, 317)
        Me.AccImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AccImage.TabIndex = 15095
        Me.AccImage.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(513, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 16)
        Me.Label6.TabIndex = 15266
        Me.Label6.Text = "Organisation"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(513, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 16)
        Me.Label7.TabIndex = 15267
        Me.Label7.Text = "Type of Trade"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(516, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 16)
        Me.Label8.TabIndex = 15268
        Me.Label8.Text = "Department"
        '
        'txtOrganisation
        '
        Me.txtOrganisation.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOrganisation.Location = New System.Drawing.Point(648, 45)
        Me.txtOrganisation.Name = "txtOrganisation"
        Me.txtOrganisation.Size = New System.Drawing.Size(357, 22)
        Me.txtOrganisation.TabIndex = 6
        Me.txtOrganisation.TextAlign = TextAlign.TextAlignLeft
        Me.txtOrganisation.TextControl = ""
        Me.txtOrganisation.TextDecimalLen = 2
        Me.txtOrganisation.TextListLocked = TextListLocked.LockFalse
        Me.txtOrganisation.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOrganisation.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOrganisation.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOrganisation.TextLoadType = TextLoadType.ProperCase
        Me.txtOrganisation.TextLocked = TextLocked.LockFalse
        Me.txtOrganisation.TextMaxLength = 50
        Me.txtOrganisation.TextPasswordChar = Nothing
        '
        'txtTypeTrade
        '
        Me.txtTypeTrade.ListBinMC_CodeAllocate = 201
        Me.txtTypeTrade.ListLoadType = ListLoadType.TradeType
        Me.txtTypeTrade.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTypeTrade.ListTextCategoryType = TextCategoryType.Category1
        Me.txtTypeTrade.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtTypeTrade.Location = New System.Drawing.Point(647, 72)
        Me.txtTypeTrade.Name = "txtTypeTrade"
        Me.txtTypeTrade.Size = New System.Drawing.Size(357, 25)
        Me.txtTypeTrade.TabIndex = 7
        Me.txtTypeTrade.TextControl = ""
        Me.txtTypeTrade.TextListHeight = 114
        Me.txtTypeTrade.TextListLocked = TextListLocked.LockFalse
        Me.txtTypeTrade.TextListValid = TextListValid.ValidTrue
        '
        'txtDepartment
        '
        Me.txtDepartment.ListBinMC_CodeAllocate = 201
        Me.txtDepartment.ListLoadType = ListLoadType.Department
        Me.txtDepartment.ListParameterGrpCode_CodeAllocate = -1
        Me.txtDepartment.ListTextCategoryType = TextCategoryType.Category1
        Me.txtDepartment.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtDepartment.Location = New System.Drawing.Point(648, 97)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.Size = New System.Drawing.Size(357, 27)
        Me.txtDepartment.TabIndex = 8
        Me.txtDepartment.TextControl = ""
        Me.txtDepartment.TextListHeight = 114
        Me.txtDepartment.TextListLocked = TextListLocked.LockFalse
        Me.txtDepartment.TextListValid = TextListValid.ValidTrue
        '
        'txtGrpName
        '
        Me.txtGrpName.ListBinMC_CodeAllocate = 201
        Me.txtGrpName.ListLoadType = ListLoadType.ContactGrp
        Me.txtGrpName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGrpName.ListTextCategoryType = TextCategoryType.Category1
        Me.txtGrpName.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtGrpName.Location = New System.Drawing.Point(107, 120)
        Me.txtGrpName.Name = "txtGrpName"
        Me.txtGrpName.Size = New System.Drawing.Size(357, 27)
        Me.txtGrpName.TabIndex = 3
        Me.txtGrpName.TextControl = ""
        Me.txtGrpName.TextListHeight = 114
        Me.txtGrpName.TextListLocked = TextListLocked.LockFalse
        Me.txtGrpName.TextListValid = TextListValid.ValidTrue
        '
        'txtPrintName
        '
        Me.txtPrintName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPrintName.Location = New System.Drawing.Point(107, 95)
        Me.txtPrintName.Name = "txtPrintName"
        Me.txtPrintName.Size = New System.Drawing.Size(357, 22)
        Me.txtPrintName.TabIndex = 2
        Me.txtPrintName.TextAlign = TextAlign.TextAlignLeft
        Me.txtPrintName.TextControl = ""
        Me.txtPrintName.TextDecimalLen = 2
        Me.txtPrintName.TextListLocked = TextListLocked.LockFalse
        Me.txtPrintName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPrintName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPrintName.TextLoadType = TextLoadType.ProperCase
        Me.txtPrintName.TextLocked = TextLocked.LockFalse
        Me.txtPrintName.TextMaxLength = 100
        Me.txtPrintName.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(107, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = TextLoadType.ProperCase
        Me.txtName.TextLocked = TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(107, 70)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 22)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextListLocked = TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = TextLoadType.ProperCase
        Me.txtAlias.TextLocked = TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(4, 27)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1014, 605)
        Me.KpGroup1.TabIndex = 15259
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15252
        Me.KpBackScreen1.TabStop = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(12, 602)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(786, 16)
        Me.LblCheckListDetail.TabIndex = 15269
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmContact
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1170, 668)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtOrganisation)
        Me.Controls.Add(Me.txtTypeTrade)
        Me.Controls.Add(Me.txtDepartment)
        Me.Controls.Add(Me.txtGrpName)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPrintName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmContact"
        Me.ShowInTaskbar = False
        Me.Text = "frmContact"
        Me.TabControl1.ResumeLayout(False)
        Me.TabAddress.ResumeLayout(False)
        Me.TabAddress.PerformLayout()
        Me.TabOptionalFld.ResumeLayout(False)
        Me.TabOptionalFld.PerformLayout()
        Me.TabAccImage.ResumeLayout(False)
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
