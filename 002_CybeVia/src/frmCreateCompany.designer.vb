Partial Class frmCreateCompany
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BackPic = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblBooks = New System.Windows.Forms.Label
        Me.lblFYear = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.lblCountry = New System.Windows.Forms.Label
        Me.lblShortName = New System.Windows.Forms.Label
        Me.lblPrintName = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabVATGST = New System.Windows.Forms.TabPage
        Me.txtIRDNorm = New KPListDefault
        Me.Button18 = New System.Windows.Forms.Button
        Me.txtTIN = New KPTextBox
        Me.cmdNext = New System.Windows.Forms.Button
        Me.txtDealer = New KPListDefault
        Me.txtGSType = New KPListDefault
        Me.txtTaxRate2 = New KPTextBox
        Me.txtACessCaption = New KPTextBox
        Me.txtCessCaption = New KPTextBox
        Me.txtTaxRate1 = New KPTextBox
        Me.txtGSTIN = New KPTextBox
        Me.txtEAddCess = New KPTextBox
        Me.txtEnableCess = New KPTextBox
        Me.txtGSTVAT = New KPTextBox
        Me.lblAcess = New System.Windows.Forms.Label
        Me.lblCess = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabTDSTCS = New System.Windows.Forms.TabPage
        Me.Next2 = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.lblPayer = New System.Windows.Forms.Label
        Me.lblEduSheTDS = New System.Windows.Forms.Label
        Me.lblTDSTCScircle = New System.Windows.Forms.Label
        Me.lblTanNo = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtPayers = New KPListDefault
        Me.txtEduSheCess = New KPTextBox
        Me.txtTDSTCSCircle = New KPTextBox
        Me.txtTANNo = New KPTextBox
        Me.txtTCSReporting = New KPTextBox
        Me.txtTDSReport = New KPTextBox
        Me.TabCurrency = New System.Windows.Forms.TabPage
        Me.Next3 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblCurChar = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtCurrFormat = New KPListDefault
        Me.txtCurChar = New KPTextBox
        Me.txtFontcur = New KPTextBox
        Me.txtSubCurrency = New KPTextBox
        Me.txtCurrency = New KPTextBox
        Me.txtSymbol = New KPTextBox
        Me.cmdSelectCompany = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblDirServer = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.txtShortName = New KPTextBox
        Me.txtCountry = New KPListBox
        Me.txtState = New KPListBox
        Me.txtDateType = New KPListDefault
        Me.txtFYBeginB2 = New KPDate
        Me.txtBooksCommB2 = New KPDate
        Me.txtDateFormat = New KPListDefault
        Me.txtName = New KPTextBox
        Me.txtPrintName = New KPTextBox
        Me.txtAuthentication = New KPTextBox
        Me.LstCopyType = New KPListDefault
        Me.TxtEnableCopyType = New KPTextBox
        Me.txtAdd1 = New KPTextBox
        Me.txtAdd2 = New KPTextBox
        Me.txtAdd3 = New KPTextBox
        Me.txtAdd4 = New KPTextBox
        Me.txtCIN = New KPTextBox
        Me.txtPan = New KPTextBox
        Me.txtTelNo = New KPTextBox
        Me.txtEMail = New KPTextBox
        Me.txtFax = New KPTextBox
        Me.KpGroup1 = New KPGroup
        Me.KpGroup4 = New KPGroup
        Me.KpBackScreen1 = New KPBackScreen
        CType(Me.BackPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabVATGST.SuspendLayout()
        Me.TabTDSTCS.SuspendLayout()
        Me.TabCurrency.SuspendLayout()
        Me.SuspendLayout()
        '
        'BackPic
        '
        Me.BackPic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BackPic.Location = New System.Drawing.Point(1, 24)
        Me.BackPic.Name = "BackPic"
        Me.BackPic.Size = New System.Drawing.Size(936, 611)
        Me.BackPic.TabIndex = 15
        Me.BackPic.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(478, 230)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 16)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "E-Mail"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(478, 203)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 16)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Mobile No."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(723, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 16)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "CIN"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(478, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 16)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Address"
        '
        'lblBooks
        '
        Me.lblBooks.AutoSize = True
        Me.lblBooks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBooks.Location = New System.Drawing.Point(30, 258)
        Me.lblBooks.Name = "lblBooks"
        Me.lblBooks.Size = New System.Drawing.Size(137, 16)
        Me.lblBooks.TabIndex = 56
        Me.lblBooks.Text = "Books Begining From"
        '
        'lblFYear
        '
        Me.lblFYear.AutoSize = True
        Me.lblFYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFYear.Location = New System.Drawing.Point(30, 233)
        Me.lblFYear.Name = "lblFYear"
        Me.lblFYear.Size = New System.Drawing.Size(128, 16)
        Me.lblFYear.TabIndex = 55
        Me.lblFYear.Text = "Financial Year From"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(30, 176)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(39, 16)
        Me.lblState.TabIndex = 54
        Me.lblState.Text = "State"
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.Location = New System.Drawing.Point(30, 150)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(53, 16)
        Me.lblCountry.TabIndex = 53
        Me.lblCountry.Text = "Country"
        '
        'lblShortName
        '
        Me.lblShortName.AutoSize = True
        Me.lblShortName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortName.Location = New System.Drawing.Point(30, 124)
        Me.lblShortName.Name = "lblShortName"
        Me.lblShortName.Size = New System.Drawing.Size(79, 16)
        Me.lblShortName.TabIndex = 52
        Me.lblShortName.Text = "Short Name"
        '
        'lblPrintName
        '
        Me.lblPrintName.AutoSize = True
        Me.lblPrintName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintName.Location = New System.Drawing.Point(30, 99)
        Me.lblPrintName.Name = "lblPrintName"
        Me.lblPrintName.Size = New System.Drawing.Size(74, 16)
        Me.lblPrintName.TabIndex = 51
        Me.lblPrintName.Text = "Print Name"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(30, 74)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 16)
        Me.lblName.TabIndex = 50
        Me.lblName.Text = "Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(723, 203)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Tel. No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(478, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "PAN No."
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Location = New System.Drawing.Point(703, 607)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 22)
        Me.cmdSave.TabIndex = 44
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.AllowDrop = True
        Me.cmdQuit.CausesValidation = False
        Me.cmdQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQuit.Location = New System.Drawing.Point(802, 607)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 22)
        Me.cmdQuit.TabIndex = 45
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabVATGST)
        Me.TabControl1.Controls.Add(Me.TabTDSTCS)
        Me.TabControl1.Controls.Add(Me.TabCurrency)
        Me.TabControl1.Enabled = False
        Me.TabControl1.Location = New System.Drawing.Point(16, 302)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(912, 223)
        Me.TabControl1.TabIndex = 18
        Me.TabControl1.TabStop = False
        '
        'TabVATGST
        '
        Me.TabVATGST.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.TabVATGST.BackColor = System.Drawing.Color.Transparent
        Me.TabVATGST.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabVATGST.Controls.Add(Me.txtIRDNorm)
        Me.TabVATGST.Controls.Add(Me.Button18)
        Me.TabVATGST.Controls.Add(Me.txtTIN)
        Me.TabVATGST.Controls.Add(Me.cmdNext)
        Me.TabVATGST.Controls.Add(Me.txtDealer)
        Me.TabVATGST.Controls.Add(Me.txtGSType)
        Me.TabVATGST.Controls.Add(Me.txtTaxRate2)
        Me.TabVATGST.Controls.Add(Me.txtACessCaption)
        Me.TabVATGST.Controls.Add(Me.txtCessCaption)
        Me.TabVATGST.Controls.Add(Me.txtTaxRate1)
        Me.TabVATGST.Controls.Add(Me.txtGSTIN)
        Me.TabVATGST.Controls.Add(Me.txtEAddCess)
        Me.TabVATGST.Controls.Add(Me.txtEnableCess)
        Me.TabVATGST.Controls.Add(Me.txtGSTVAT)
        Me.TabVATGST.Controls.Add(Me.lblAcess)
        Me.TabVATGST.Controls.Add(Me.lblCess)
        Me.TabVATGST.Controls.Add(Me.Label21)
        Me.TabVATGST.Controls.Add(Me.Label18)
        Me.TabVATGST.Controls.Add(Me.Label17)
        Me.TabVATGST.Controls.Add(Me.Label12)
        Me.TabVATGST.Controls.Add(Me.Label13)
        Me.TabVATGST.Controls.Add(Me.Label14)
        Me.TabVATGST.Controls.Add(Me.Label15)
        Me.TabVATGST.Controls.Add(Me.Label16)
        Me.TabVATGST.Location = New System.Drawing.Point(4, 25)
        Me.TabVATGST.Name = "TabVATGST"
        Me.TabVATGST.Padding = New System.Windows.Forms.Padding(3)
        Me.TabVATGST.Size = New System.Drawing.Size(904, 194)
        Me.TabVATGST.TabIndex = 0
        Me.TabVATGST.Text = "GST/VAT Info"
        Me.TabVATGST.UseVisualStyleBackColor = True
        '
        'txtIRDNorm
        '
        Me.txtIRDNorm.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIRDNorm.ListLoadType = ListLoadType.AccDealerType
        Me.txtIRDNorm.Location = New System.Drawing.Point(662, 12)
        Me.txtIRDNorm.Name = "txtIRDNorm"
        Me.txtIRDNorm.Size = New System.Drawing.Size(124, 23)
        Me.txtIRDNorm.TabIndex = 20
        Me.txtIRDNorm.TextControl = "GST"
        Me.txtIRDNorm.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtIRDNorm.TextListHeight = 114
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(155, 120)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(185, 23)
        Me.Button18.TabIndex = 15251
        Me.Button18.Text = "GSTIN Validate"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'txtTIN
        '
        Me.txtTIN.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTIN.Location = New System.Drawing.Point(156, 96)
        Me.txtTIN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTIN.Name = "txtTIN"
        Me.txtTIN.Size = New System.Drawing.Size(184, 22)
        Me.txtTIN.TabIndex = 25
        Me.txtTIN.TextAlign = TextAlign.TextAlignLeft
        Me.txtTIN.TextControl = ""
        Me.txtTIN.TextDecimalLen = 2
        Me.txtTIN.TextListLocked = TextListLocked.LockFalse
        Me.txtTIN.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTIN.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTIN.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTIN.TextLoadType = TextLoadType.UpperCase
        Me.txtTIN.TextLocked = TextLocked.LockFalse
        Me.txtTIN.TextMaxLength = 15
        Me.txtTIN.TextPasswordChar = Nothing
        '
        'cmdNext
        '
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNext.Location = New System.Drawing.Point(773, 163)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 28
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'txtDealer
        '
        Me.txtDealer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDealer.ListLoadType = ListLoadType.AccDealerType
        Me.txtDealer.Location = New System.Drawing.Point(532, 96)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.Size = New System.Drawing.Size(124, 24)
        Me.txtDealer.TabIndex = 26
        Me.txtDealer.TextControl = ""
        Me.txtDealer.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtDealer.TextListHeight = 114
        '
        'txtGSType
        '
        Me.txtGSType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGSType.ListLoadType = ListLoadType.AccDealerType
        Me.txtGSType.Location = New System.Drawing.Point(532, 12)
        Me.txtGSType.Name = "txtGSType"
        Me.txtGSType.Size = New System.Drawing.Size(124, 23)
        Me.txtGSType.TabIndex = 19
        Me.txtGSType.TextControl = "GST"
        Me.txtGSType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtGSType.TextListHeight = 114
        '
        'txtTaxRate2
        '
        Me.txtTaxRate2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTaxRate2.Location = New System.Drawing.Point(532, 151)
        Me.txtTaxRate2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxRate2.Name = "txtTaxRate2"
        Me.txtTaxRate2.Size = New System.Drawing.Size(124, 22)
        Me.txtTaxRate2.TabIndex = 28
        Me.txtTaxRate2.TextAlign = TextAlign.TextAlignLeft
        Me.txtTaxRate2.TextControl = "0.00"
        Me.txtTaxRate2.TextDecimalLen = 2
        Me.txtTaxRate2.TextListLocked = TextListLocked.LockFalse
        Me.txtTaxRate2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTaxRate2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTaxRate2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTaxRate2.TextLoadType = TextLoadType.NumbericDeci
        Me.txtTaxRate2.TextLocked = TextLocked.LockFalse
        Me.txtTaxRate2.TextMaxLength = 0
        Me.txtTaxRate2.TextPasswordChar = Nothing
        Me.txtTaxRate2.Visible = False
        '
        'txtACessCaption
        '
        Me.txtACessCaption.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtACessCaption.Location = New System.Drawing.Point(532, 69)
        Me.txtACessCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.txtACessCaption.Name = "txtACessCaption"
        Me.txtACessCaption.Size = New System.Drawing.Size(124, 22)
        Me.txtACessCaption.TabIndex = 24
        Me.txtACessCaption.TextAlign = TextAlign.TextAlignLeft
        Me.txtACessCaption.TextControl = "ACess"
        Me.txtACessCaption.TextDecimalLen = 2
        Me.txtACessCaption.TextListLocked = TextListLocked.LockFalse
        Me.txtACessCaption.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtACessCaption.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtACessCaption.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtACessCaption.TextLoadType = TextLoadType.ProperCase
        Me.txtACessCaption.TextLocked = TextLocked.LockFalse
        Me.txtACessCaption.TextMaxLength = 0
        Me.txtACessCaption.TextPasswordChar = Nothing
        Me.txtACessCaption.Visible = False
        '
        'txtCessCaption
        '
        Me.txtCessCaption.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCessCaption.Location = New System.Drawing.Point(532, 41)
        Me.txtCessCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCessCaption.Name = "txtCessCaption"
        Me.txtCessCaption.Size = New System.Drawing.Size(124, 22)
        Me.txtCessCaption.TabIndex = 22
        Me.txtCessCaption.TextAlign = TextAlign.TextAlignLeft
        Me.txtCessCaption.TextControl = "Cess"
        Me.txtCessCaption.TextDecimalLen = 2
        Me.txtCessCaption.TextListLocked = TextListLocked.LockFalse
        Me.txtCessCaption.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCessCaption.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessCaption.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCessCaption.TextLoadType = TextLoadType.ProperCase
        Me.txtCessCaption.TextLocked = TextLocked.LockFalse
        Me.txtCessCaption.TextMaxLength = 0
        Me.txtCessCaption.TextPasswordChar = Nothing
        Me.txtCessCaption.Visible = False
        '
        'txtTaxRate1
        '
        Me.txtTaxRate1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTaxRate1.Location = New System.Drawing.Point(156, 150)
        Me.txtTaxRate1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxRate1.Name = "txtTaxRate1"
        Me.txtTaxRate1.Size = New System.Drawing.Size(124, 22)
        Me.txtTaxRate1.TabIndex = 27
        Me.txtTaxRate1.TextAlign = TextAlign.TextAlignLeft
        Me.txtTaxRate1.TextControl = "0.00"
        Me.txtTaxRate1.TextDecimalLen = 2
        Me.txtTaxRate1.TextListLocked = TextListLocked.LockFalse
        Me.txtTaxRate1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTaxRate1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTaxRate1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTaxRate1.TextLoadType = TextLoadType.NumbericDeci
        Me.txtTaxRate1.TextLocked = TextLocked.LockFalse
        Me.txtTaxRate1.TextMaxLength = 0
        Me.txtTaxRate1.TextPasswordChar = Nothing
        Me.txtTaxRate1.Visible = False
        '
        'txtGSTIN
        '
        Me.txtGSTIN.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtGSTIN.Location = New System.Drawing.Point(156, 96)
        Me.txtGSTIN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGSTIN.Name = "txtGSTIN"
        Me.txtGSTIN.Size = New System.Drawing.Size(184, 22)
        Me.txtGSTIN.TabIndex = 24
        Me.txtGSTIN.TextAlign = TextAlign.TextAlignLeft
        Me.txtGSTIN.TextControl = ""
        Me.txtGSTIN.TextDecimalLen = 2
        Me.txtGSTIN.TextListLocked = TextListLocked.LockFalse
        Me.txtGSTIN.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtGSTIN.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSTIN.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtGSTIN.TextLoadType = TextLoadType.UpperCase
        Me.txtGSTIN.TextLocked = TextLocked.LockFalse
        Me.txtGSTIN.TextMaxLength = 15
        Me.txtGSTIN.TextPasswordChar = Nothing
        '
        'txtEAddCess
        '
        Me.txtEAddCess.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEAddCess.Location = New System.Drawing.Point(156, 68)
        Me.txtEAddCess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEAddCess.Name = "txtEAddCess"
        Me.txtEAddCess.Size = New System.Drawing.Size(23, 22)
        Me.txtEAddCess.TabIndex = 23
        Me.txtEAddCess.TextAlign = TextAlign.TextAlignLeft
        Me.txtEAddCess.TextControl = "N"
        Me.txtEAddCess.TextDecimalLen = 2
        Me.txtEAddCess.TextListLocked = TextListLocked.LockFalse
        Me.txtEAddCess.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEAddCess.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEAddCess.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEAddCess.TextLoadType = TextLoadType.YesNo
        Me.txtEAddCess.TextLocked = TextLocked.LockFalse
        Me.txtEAddCess.TextMaxLength = 0
        Me.txtEAddCess.TextPasswordChar = Nothing
        '
        'txtEnableCess
        '
        Me.txtEnableCess.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableCess.Location = New System.Drawing.Point(156, 40)
        Me.txtEnableCess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableCess.Name = "txtEnableCess"
        Me.txtEnableCess.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableCess.TabIndex = 21
        Me.txtEnableCess.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableCess.TextControl = "N"
        Me.txtEnableCess.TextDecimalLen = 2
        Me.txtEnableCess.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableCess.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableCess.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCess.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableCess.TextLoadType = TextLoadType.YesNo
        Me.txtEnableCess.TextLocked = TextLocked.LockFalse
        Me.txtEnableCess.TextMaxLength = 0
        Me.txtEnableCess.TextPasswordChar = Nothing
        Me.txtEnableCess.Visible = False
        '
        'txtGSTVAT
        '
        Me.txtGSTVAT.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtGSTVAT.Location = New System.Drawing.Point(156, 12)
        Me.txtGSTVAT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGSTVAT.Name = "txtGSTVAT"
        Me.txtGSTVAT.Size = New System.Drawing.Size(23, 22)
        Me.txtGSTVAT.TabIndex = 18
        Me.txtGSTVAT.TextAlign = TextAlign.TextAlignLeft
        Me.txtGSTVAT.TextControl = "Y"
        Me.txtGSTVAT.TextDecimalLen = 2
        Me.txtGSTVAT.TextListLocked = TextListLocked.LockFalse
        Me.txtGSTVAT.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtGSTVAT.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSTVAT.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtGSTVAT.TextLoadType = TextLoadType.YesNo
        Me.txtGSTVAT.TextLocked = TextLocked.LockFalse
        Me.txtGSTVAT.TextMaxLength = 0
        Me.txtGSTVAT.TextPasswordChar = Nothing
        '
        'lblAcess
        '
        Me.lblAcess.AutoSize = True
        Me.lblAcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcess.Location = New System.Drawing.Point(430, 73)
        Me.lblAcess.Name = "lblAcess"
        Me.lblAcess.Size = New System.Drawing.Size(54, 16)
        Me.lblAcess.TabIndex = 153
        Me.lblAcess.Text = "Caption"
        Me.lblAcess.Visible = False
        '
        'lblCess
        '
        Me.lblCess.AutoSize = True
        Me.lblCess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCess.Location = New System.Drawing.Point(430, 45)
        Me.lblCess.Name = "lblCess"
        Me.lblCess.Size = New System.Drawing.Size(54, 16)
        Me.lblCess.TabIndex = 152
        Me.lblCess.Text = "Caption"
        Me.lblCess.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(430, 17)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 16)
        Me.Label21.TabIndex = 151
        Me.Label21.Text = "Type"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(430, 153)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 16)
        Me.Label18.TabIndex = 150
        Me.Label18.Text = "Tax Rate-2"
        Me.Label18.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(22, 153)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(119, 16)
        Me.Label17.TabIndex = 149
        Me.Label17.Text = "Default Tax Rate-1"
        Me.Label17.Visible = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(430, 96)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 22)
        Me.Label12.TabIndex = 148
        Me.Label12.Text = "Type of Dealer"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(22, 102)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 16)
        Me.Label13.TabIndex = 147
        Me.Label13.Text = "GSTIN"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(22, 74)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(113, 16)
        Me.Label14.TabIndex = 146
        Me.Label14.Text = "Enable Add Cess"
        Me.Label14.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(22, 46)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 16)
        Me.Label15.TabIndex = 145
        Me.Label15.Text = "Enable Cess"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(22, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(113, 16)
        Me.Label16.TabIndex = 144
        Me.Label16.Text = "Enable GST/VAT"
        '
        'TabTDSTCS
        '
        Me.TabTDSTCS.BackColor = System.Drawing.SystemColors.Control
        Me.TabTDSTCS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabTDSTCS.Controls.Add(Me.Next2)
        Me.TabTDSTCS.Controls.Add(Me.cmdBack)
        Me.TabTDSTCS.Controls.Add(Me.lblPayer)
        Me.TabTDSTCS.Controls.Add(Me.lblEduSheTDS)
        Me.TabTDSTCS.Controls.Add(Me.lblTDSTCScircle)
        Me.TabTDSTCS.Controls.Add(Me.lblTanNo)
        Me.TabTDSTCS.Controls.Add(Me.Label25)
        Me.TabTDSTCS.Controls.Add(Me.Label26)
        Me.TabTDSTCS.Controls.Add(Me.txtPayers)
        Me.TabTDSTCS.Controls.Add(Me.txtEduSheCess)
        Me.TabTDSTCS.Controls.Add(Me.txtTDSTCSCircle)
        Me.TabTDSTCS.Controls.Add(Me.txtTANNo)
        Me.TabTDSTCS.Controls.Add(Me.txtTCSReporting)
        Me.TabTDSTCS.Controls.Add(Me.txtTDSReport)
        Me.TabTDSTCS.Location = New System.Drawing.Point(4, 25)
        Me.TabTDSTCS.Name = "TabTDSTCS"
        Me.TabTDSTCS.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTDSTCS.Size = New System.Drawing.Size(904, 194)
        Me.TabTDSTCS.TabIndex = 1
        Me.TabTDSTCS.Text = "TDS/TCS Info."
        '
        'Next2
        '
        Me.Next2.Location = New System.Drawing.Point(778, 157)
        Me.Next2.Name = "Next2"
        Me.Next2.Size = New System.Drawing.Size(93, 23)
        Me.Next2.TabIndex = 35
        Me.Next2.Text = "Next =>>"
        Me.Next2.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(6, 157)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack.TabIndex = 28
        Me.cmdBack.Text = "<<= Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'lblPayer
        '
        Me.lblPayer.AutoSize = True
        Me.lblPayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayer.Location = New System.Drawing.Point(6, 74)
        Me.lblPayer.Name = "lblPayer"
        Me.lblPayer.Size = New System.Drawing.Size(112, 16)
        Me.lblPayer.TabIndex = 156
        Me.lblPayer.Text = "Payer's Category"
        '
        'lblEduSheTDS
        '
        Me.lblEduSheTDS.AutoSize = True
        Me.lblEduSheTDS.Enabled = False
        Me.lblEduSheTDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEduSheTDS.Location = New System.Drawing.Point(506, 80)
        Me.lblEduSheTDS.Name = "lblEduSheTDS"
        Me.lblEduSheTDS.Size = New System.Drawing.Size(199, 16)
        Me.lblEduSheTDS.TabIndex = 155
        Me.lblEduSheTDS.Text = "Enable Edu./SHE Cess on TDS "
        Me.lblEduSheTDS.Visible = False
        '
        'lblTDSTCScircle
        '
        Me.lblTDSTCScircle.AutoSize = True
        Me.lblTDSTCScircle.Enabled = False
        Me.lblTDSTCScircle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTDSTCScircle.Location = New System.Drawing.Point(506, 52)
        Me.lblTDSTCScircle.Name = "lblTDSTCScircle"
        Me.lblTDSTCScircle.Size = New System.Drawing.Size(104, 16)
        Me.lblTDSTCScircle.TabIndex = 153
        Me.lblTDSTCScircle.Text = "TDS/TCS Circle"
        '
        'lblTanNo
        '
        Me.lblTanNo.AutoSize = True
        Me.lblTanNo.Enabled = False
        Me.lblTanNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTanNo.Location = New System.Drawing.Point(506, 24)
        Me.lblTanNo.Name = "lblTanNo"
        Me.lblTanNo.Size = New System.Drawing.Size(60, 16)
        Me.lblTanNo.TabIndex = 152
        Me.lblTanNo.Text = "TAN No."
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(6, 46)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(143, 16)
        Me.Label25.TabIndex = 149
        Me.Label25.Text = "Enable TCS Reporting"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(144, 16)
        Me.Label26.TabIndex = 148
        Me.Label26.Text = "Enable TDS Reporting"
        '
        'txtPayers
        '
        Me.txtPayers.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayers.ListLoadType = ListLoadType.AccDealerType
        Me.txtPayers.Location = New System.Drawing.Point(211, 74)
        Me.txtPayers.Name = "txtPayers"
        Me.txtPayers.Size = New System.Drawing.Size(274, 22)
        Me.txtPayers.TabIndex = 31
        Me.txtPayers.TextControl = ""
        Me.txtPayers.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtPayers.TextListHeight = 114
        '
        'txtEduSheCess
        '
        Me.txtEduSheCess.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEduSheCess.Location = New System.Drawing.Point(739, 80)
        Me.txtEduSheCess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEduSheCess.Name = "txtEduSheCess"
        Me.txtEduSheCess.Size = New System.Drawing.Size(23, 22)
        Me.txtEduSheCess.TabIndex = 34
        Me.txtEduSheCess.TextAlign = TextAlign.TextAlignLeft
        Me.txtEduSheCess.TextControl = "N"
        Me.txtEduSheCess.TextDecimalLen = 2
        Me.txtEduSheCess.TextListLocked = TextListLocked.LockFalse
        Me.txtEduSheCess.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEduSheCess.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEduSheCess.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEduSheCess.TextLoadType = TextLoadType.YesNo
        Me.txtEduSheCess.TextLocked = TextLocked.LockFalse
        Me.txtEduSheCess.TextMaxLength = 0
        Me.txtEduSheCess.TextPasswordChar = Nothing
        Me.txtEduSheCess.Visible = False
        '
        'txtTDSTCSCircle
        '
        Me.txtTDSTCSCircle.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTDSTCSCircle.Location = New System.Drawing.Point(739, 52)
        Me.txtTDSTCSCircle.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTDSTCSCircle.Name = "txtTDSTCSCircle"
        Me.txtTDSTCSCircle.Size = New System.Drawing.Size(127, 22)
        Me.txtTDSTCSCircle.TabIndex = 33
        Me.txtTDSTCSCircle.TextAlign = TextAlign.TextAlignLeft
        Me.txtTDSTCSCircle.TextControl = ""
        Me.txtTDSTCSCircle.TextDecimalLen = 2
        Me.txtTDSTCSCircle.TextListLocked = TextListLocked.LockFalse
        Me.txtTDSTCSCircle.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTDSTCSCircle.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTDSTCSCircle.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTDSTCSCircle.TextLoadType = TextLoadType.UpperCase
        Me.txtTDSTCSCircle.TextLocked = TextLocked.LockFalse
        Me.txtTDSTCSCircle.TextMaxLength = 10
        Me.txtTDSTCSCircle.TextPasswordChar = Nothing
        '
        'txtTANNo
        '
        Me.txtTANNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTANNo.Location = New System.Drawing.Point(739, 24)
        Me.txtTANNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTANNo.Name = "txtTANNo"
        Me.txtTANNo.Size = New System.Drawing.Size(127, 22)
        Me.txtTANNo.TabIndex = 32
        Me.txtTANNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtTANNo.TextControl = ""
        Me.txtTANNo.TextDecimalLen = 2
        Me.txtTANNo.TextListLocked = TextListLocked.LockFalse
        Me.txtTANNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTANNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTANNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTANNo.TextLoadType = TextLoadType.UpperCase
        Me.txtTANNo.TextLocked = TextLocked.LockFalse
        Me.txtTANNo.TextMaxLength = 15
        Me.txtTANNo.TextPasswordChar = Nothing
        Me.txtTANNo.Visible = False
        '
        'txtTCSReporting
        '
        Me.txtTCSReporting.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTCSReporting.Location = New System.Drawing.Point(211, 46)
        Me.txtTCSReporting.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTCSReporting.Name = "txtTCSReporting"
        Me.txtTCSReporting.Size = New System.Drawing.Size(23, 22)
        Me.txtTCSReporting.TabIndex = 30
        Me.txtTCSReporting.TextAlign = TextAlign.TextAlignLeft
        Me.txtTCSReporting.TextControl = "N"
        Me.txtTCSReporting.TextDecimalLen = 2
        Me.txtTCSReporting.TextListLocked = TextListLocked.LockFalse
        Me.txtTCSReporting.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTCSReporting.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTCSReporting.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTCSReporting.TextLoadType = TextLoadType.YesNo
        Me.txtTCSReporting.TextLocked = TextLocked.LockFalse
        Me.txtTCSReporting.TextMaxLength = 0
        Me.txtTCSReporting.TextPasswordChar = Nothing
        '
        'txtTDSReport
        '
        Me.txtTDSReport.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTDSReport.Location = New System.Drawing.Point(211, 18)
        Me.txtTDSReport.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTDSReport.Name = "txtTDSReport"
        Me.txtTDSReport.Size = New System.Drawing.Size(23, 22)
        Me.txtTDSReport.TabIndex = 29
        Me.txtTDSReport.TextAlign = TextAlign.TextAlignLeft
        Me.txtTDSReport.TextControl = "N"
        Me.txtTDSReport.TextDecimalLen = 2
        Me.txtTDSReport.TextListLocked = TextListLocked.LockFalse
        Me.txtTDSReport.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTDSReport.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTDSReport.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTDSReport.TextLoadType = TextLoadType.YesNo
        Me.txtTDSReport.TextLocked = TextLocked.LockFalse
        Me.txtTDSReport.TextMaxLength = 0
        Me.txtTDSReport.TextPasswordChar = Nothing
        '
        'TabCurrency
        '
        Me.TabCurrency.BackColor = System.Drawing.SystemColors.Control
        Me.TabCurrency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabCurrency.Controls.Add(Me.Next3)
        Me.TabCurrency.Controls.Add(Me.Button1)
        Me.TabCurrency.Controls.Add(Me.Label19)
        Me.TabCurrency.Controls.Add(Me.Label24)
        Me.TabCurrency.Controls.Add(Me.Label23)
        Me.TabCurrency.Controls.Add(Me.Label22)
        Me.TabCurrency.Controls.Add(Me.lblCurChar)
        Me.TabCurrency.Controls.Add(Me.Label5)
        Me.TabCurrency.Controls.Add(Me.Label8)
        Me.TabCurrency.Controls.Add(Me.Label9)
        Me.TabCurrency.Controls.Add(Me.Label10)
        Me.TabCurrency.Controls.Add(Me.Label11)
        Me.TabCurrency.Controls.Add(Me.txtCurrFormat)
        Me.TabCurrency.Controls.Add(Me.txtCurChar)
        Me.TabCurrency.Controls.Add(Me.txtFontcur)
        Me.TabCurrency.Controls.Add(Me.txtSubCurrency)
        Me.TabCurrency.Controls.Add(Me.txtCurrency)
        Me.TabCurrency.Controls.Add(Me.txtSymbol)
        Me.TabCurrency.Location = New System.Drawing.Point(4, 25)
        Me.TabCurrency.Name = "TabCurrency"
        Me.TabCurrency.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCurrency.Size = New System.Drawing.Size(904, 194)
        Me.TabCurrency.TabIndex = 2
        Me.TabCurrency.Text = "Currency Info"
        '
        'Next3
        '
        Me.Next3.Location = New System.Drawing.Point(778, 157)
        Me.Next3.Name = "Next3"
        Me.Next3.Size = New System.Drawing.Size(93, 23)
        Me.Next3.TabIndex = 43
        Me.Next3.Text = "Next =>>"
        Me.Next3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(6, 157)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "<<= Back"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(433, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(109, 16)
        Me.Label19.TabIndex = 153
        Me.Label19.Text = "Format Currency "
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Rupee Foradian", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(255, 73)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(105, 13)
        Me.Label24.TabIndex = 147
        Me.Label24.Text = "(Paisa, Cent etc.)"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Rupee Foradian", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(255, 46)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(123, 13)
        Me.Label23.TabIndex = 146
        Me.Label23.Text = "(Rupees, Dollar etc.)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Rupee Foradian", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(255, 18)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 13)
        Me.Label22.TabIndex = 145
        Me.Label22.Text = "(Rs. , $ etc.)"
        '
        'lblCurChar
        '
        Me.lblCurChar.AutoSize = True
        Me.lblCurChar.Font = New System.Drawing.Font("Rupee Foradian", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurChar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCurChar.Location = New System.Drawing.Point(256, 133)
        Me.lblCurChar.Name = "lblCurChar"
        Me.lblCurChar.Size = New System.Drawing.Size(14, 15)
        Me.lblCurChar.TabIndex = 144
        Me.lblCurChar.Text = "`"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 143
        Me.Label5.Text = "Currency Char"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(19, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 16)
        Me.Label8.TabIndex = 142
        Me.Label8.Text = "Currency Font"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(19, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(126, 16)
        Me.Label9.TabIndex = 141
        Me.Label9.Text = "Currency Sub-String"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 46)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 16)
        Me.Label10.TabIndex = 140
        Me.Label10.Text = "Currency String"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(19, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 16)
        Me.Label11.TabIndex = 139
        Me.Label11.Text = "Currency Symbol"
        '
        'txtCurrFormat
        '
        Me.txtCurrFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrFormat.ListLoadType = ListLoadType.AccDealerType
        Me.txtCurrFormat.Location = New System.Drawing.Point(548, 11)
        Me.txtCurrFormat.Name = "txtCurrFormat"
        Me.txtCurrFormat.Size = New System.Drawing.Size(211, 25)
        Me.txtCurrFormat.TabIndex = 42
        Me.txtCurrFormat.TextControl = "99,99,99,99,99,99,999.99"
        Me.txtCurrFormat.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtCurrFormat.TextListHeight = 114
        '
        'txtCurChar
        '
        Me.txtCurChar.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCurChar.Location = New System.Drawing.Point(145, 124)
        Me.txtCurChar.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCurChar.Name = "txtCurChar"
        Me.txtCurChar.Size = New System.Drawing.Size(76, 22)
        Me.txtCurChar.TabIndex = 41
        Me.txtCurChar.TextAlign = TextAlign.TextAlignLeft
        Me.txtCurChar.TextControl = "`"
        Me.txtCurChar.TextDecimalLen = 2
        Me.txtCurChar.TextListLocked = TextListLocked.LockFalse
        Me.txtCurChar.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCurChar.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCurChar.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCurChar.TextLoadType = TextLoadType.ProperCase
        Me.txtCurChar.TextLocked = TextLocked.LockFalse
        Me.txtCurChar.TextMaxLength = 1
        Me.txtCurChar.TextPasswordChar = Nothing
        '
        'txtFontcur
        '
        Me.txtFontcur.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFontcur.Location = New System.Drawing.Point(145, 96)
        Me.txtFontcur.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFontcur.Name = "txtFontcur"
        Me.txtFontcur.Size = New System.Drawing.Size(221, 22)
        Me.txtFontcur.TabIndex = 40
        Me.txtFontcur.TextAlign = TextAlign.TextAlignLeft
        Me.txtFontcur.TextControl = "Rupee Foradian"
        Me.txtFontcur.TextDecimalLen = 2
        Me.txtFontcur.TextListLocked = TextListLocked.LockFalse
        Me.txtFontcur.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtFontcur.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFontcur.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtFontcur.TextLoadType = TextLoadType.ProperCase
        Me.txtFontcur.TextLocked = TextLocked.LockFalse
        Me.txtFontcur.TextMaxLength = 0
        Me.txtFontcur.TextPasswordChar = Nothing
        '
        'txtSubCurrency
        '
        Me.txtSubCurrency.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSubCurrency.Location = New System.Drawing.Point(145, 68)
        Me.txtSubCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubCurrency.Name = "txtSubCurrency"
        Me.txtSubCurrency.Size = New System.Drawing.Size(108, 22)
        Me.txtSubCurrency.TabIndex = 39
        Me.txtSubCurrency.TextAlign = TextAlign.TextAlignLeft
        Me.txtSubCurrency.TextControl = "Paisa"
        Me.txtSubCurrency.TextDecimalLen = 2
        Me.txtSubCurrency.TextListLocked = TextListLocked.LockFalse
        Me.txtSubCurrency.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSubCurrency.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubCurrency.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSubCurrency.TextLoadType = TextLoadType.ProperCase
        Me.txtSubCurrency.TextLocked = TextLocked.LockFalse
        Me.txtSubCurrency.TextMaxLength = 0
        Me.txtSubCurrency.TextPasswordChar = Nothing
        '
        'txtCurrency
        '
        Me.txtCurrency.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCurrency.Location = New System.Drawing.Point(145, 40)
        Me.txtCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(108, 22)
        Me.txtCurrency.TabIndex = 38
        Me.txtCurrency.TextAlign = TextAlign.TextAlignLeft
        Me.txtCurrency.TextControl = "Rupees"
        Me.txtCurrency.TextDecimalLen = 2
        Me.txtCurrency.TextListLocked = TextListLocked.LockFalse
        Me.txtCurrency.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCurrency.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCurrency.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCurrency.TextLoadType = TextLoadType.ProperCase
        Me.txtCurrency.TextLocked = TextLocked.LockFalse
        Me.txtCurrency.TextMaxLength = 0
        Me.txtCurrency.TextPasswordChar = Nothing
        '
        'txtSymbol
        '
        Me.txtSymbol.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSymbol.Location = New System.Drawing.Point(145, 12)
        Me.txtSymbol.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(94, 22)
        Me.txtSymbol.TabIndex = 37
        Me.txtSymbol.TextAlign = TextAlign.TextAlignLeft
        Me.txtSymbol.TextControl = "Rs."
        Me.txtSymbol.TextDecimalLen = 2
        Me.txtSymbol.TextListLocked = TextListLocked.LockFalse
        Me.txtSymbol.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSymbol.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSymbol.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSymbol.TextLoadType = TextLoadType.ProperCase
        Me.txtSymbol.TextLocked = TextLocked.LockFalse
        Me.txtSymbol.TextMaxLength = 0
        Me.txtSymbol.TextPasswordChar = Nothing
        '
        'cmdSelectCompany
        '
        Me.cmdSelectCompany.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectCompany.Location = New System.Drawing.Point(789, 572)
        Me.cmdSelectCompany.Name = "cmdSelectCompany"
        Me.cmdSelectCompany.Size = New System.Drawing.Size(98, 23)
        Me.cmdSelectCompany.TabIndex = 35
        Me.cmdSelectCompany.Text = "Select Company"
        Me.cmdSelectCompany.UseVisualStyleBackColor = True
        Me.cmdSelectCompany.Visible = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(576, 576)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(210, 16)
        Me.Label20.TabIndex = 154
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label20.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(20, 575)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(239, 16)
        Me.Label27.TabIndex = 155
        Me.Label27.Text = "Copy Database from existing company"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(16, 534)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(167, 16)
        Me.Label28.TabIndex = 12903
        Me.Label28.Text = "User Wise Security Control"
        '
        'lblDirServer
        '
        Me.lblDirServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirServer.ForeColor = System.Drawing.Color.Purple
        Me.lblDirServer.Location = New System.Drawing.Point(13, 28)
        Me.lblDirServer.Name = "lblDirServer"
        Me.lblDirServer.Size = New System.Drawing.Size(883, 20)
        Me.lblDirServer.TabIndex = 12904
        Me.lblDirServer.Text = "( Data Directory : C:\dollar\DATA )"
        Me.lblDirServer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(398, 616)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(45, 13)
        Me.Label29.TabIndex = 154
        Me.Label29.Text = "Label29"
        Me.Label29.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(30, 204)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 16)
        Me.Label30.TabIndex = 155
        Me.Label30.Text = "Date Type"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(282, 204)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(82, 16)
        Me.Label91.TabIndex = 15231
        Me.Label91.Text = "Date Format"
        '
        'txtShortName
        '
        Me.txtShortName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtShortName.Location = New System.Drawing.Point(173, 121)
        Me.txtShortName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShortName.Name = "txtShortName"
        Me.txtShortName.Size = New System.Drawing.Size(253, 22)
        Me.txtShortName.TabIndex = 2
        Me.txtShortName.TextAlign = TextAlign.TextAlignLeft
        Me.txtShortName.TextControl = ""
        Me.txtShortName.TextDecimalLen = 2
        Me.txtShortName.TextListLocked = TextListLocked.LockFalse
        Me.txtShortName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtShortName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShortName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtShortName.TextLoadType = TextLoadType.ProperCase
        Me.txtShortName.TextLocked = TextLocked.LockFalse
        Me.txtShortName.TextMaxLength = 9
        Me.txtShortName.TextPasswordChar = Nothing
        '
        'txtCountry
        '
        Me.txtCountry.BlockMasterType_CodeAllocate = 0
        Me.txtCountry.ListBinMC_CodeAllocate = 201
        Me.txtCountry.ListLoadType = ListLoadType.CountryCompany
        Me.txtCountry.ListParameterGrpCode_CodeAllocate = -1
        Me.txtCountry.ListTextCategoryType = TextCategoryType.Category1
        Me.txtCountry.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtCountry.Location = New System.Drawing.Point(173, 147)
        Me.txtCountry.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(209, 23)
        Me.txtCountry.TabIndex = 3
        Me.txtCountry.TextControl = "India"
        Me.txtCountry.TextGridListName = ""
        Me.txtCountry.TextListBefore = ""
        Me.txtCountry.TextListHeight = 114
        Me.txtCountry.TextListLocked = TextListLocked.LockFalse
        Me.txtCountry.TextListValid = TextListValid.ValidTrue
        '
        'txtState
        '
        Me.txtState.BlockMasterType_CodeAllocate = 0
        Me.txtState.ListBinMC_CodeAllocate = 201
        Me.txtState.ListLoadType = ListLoadType.StateCompany
        Me.txtState.ListParameterGrpCode_CodeAllocate = -1
        Me.txtState.ListTextCategoryType = TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(173, 173)
        Me.txtState.Margin = New System.Windows.Forms.Padding(4)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(209, 23)
        Me.txtState.TabIndex = 4
        Me.txtState.TextControl = "Chandigarh"
        Me.txtState.TextGridListName = ""
        Me.txtState.TextListBefore = ""
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = TextListLocked.LockFalse
        Me.txtState.TextListValid = TextListValid.ValidTrue
        '
        'txtDateType
        '
        Me.txtDateType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateType.ListLoadType = ListLoadType.AccDealerType
        Me.txtDateType.Location = New System.Drawing.Point(173, 200)
        Me.txtDateType.Name = "txtDateType"
        Me.txtDateType.Size = New System.Drawing.Size(106, 24)
        Me.txtDateType.TabIndex = 5
        Me.txtDateType.TextControl = ""
        Me.txtDateType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtDateType.TextListHeight = 114
        '
        'txtFYBeginB2
        '
        Me.txtFYBeginB2.KPDateLoadType = KPDateLoadType.DateText
        Me.txtFYBeginB2.Location = New System.Drawing.Point(176, 231)
        Me.txtFYBeginB2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFYBeginB2.Name = "txtFYBeginB2"
        Me.txtFYBeginB2.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtFYBeginB2.NepaliDateText = "18-12-2079"
        Me.txtFYBeginB2.NepaliDay = 19
        Me.txtFYBeginB2.NepaliMonth = 12
        Me.txtFYBeginB2.NepaliYear = 2076
        Me.txtFYBeginB2.RomanDateText = "01-04-2020"
        Me.txtFYBeginB2.RomanDay = 1
        Me.txtFYBeginB2.RomanMonth = 4
        Me.txtFYBeginB2.RomanYear = 2020
        Me.txtFYBeginB2.Size = New System.Drawing.Size(103, 23)
        Me.txtFYBeginB2.TabIndex = 7
        Me.txtFYBeginB2.TextAlign = KPDateAlign.TextAlignLeft
        Me.txtFYBeginB2.TextControl = "01-04-2020"
        Me.txtFYBeginB2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtFYBeginB2.TextDateDemo = New Date(2023, 2, 16, 12, 29, 48, 519)
        Me.txtFYBeginB2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtFYBeginB2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtFYBeginB2.TextDateStyle = KPDateStyle.Roman
        Me.txtFYBeginB2.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY
        Me.txtFYBeginB2.TextLoadDateType = KPDateType.DateCreateCompany
        Me.txtFYBeginB2.TextLocked = KPDateLocked.LockFalse
        '
        'txtBooksCommB2
        '
        Me.txtBooksCommB2.KPDateLoadType = KPDateLoadType.DateText
        Me.txtBooksCommB2.Location = New System.Drawing.Point(176, 260)
        Me.txtBooksCommB2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBooksCommB2.Name = "txtBooksCommB2"
        Me.txtBooksCommB2.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtBooksCommB2.NepaliDateText = "18-12-2079"
        Me.txtBooksCommB2.NepaliDay = 19
        Me.txtBooksCommB2.NepaliMonth = 12
        Me.txtBooksCommB2.NepaliYear = 2076
        Me.txtBooksCommB2.RomanDateText = "01-04-2020"
        Me.txtBooksCommB2.RomanDay = 1
        Me.txtBooksCommB2.RomanMonth = 4
        Me.txtBooksCommB2.RomanYear = 2020
        Me.txtBooksCommB2.Size = New System.Drawing.Size(103, 23)
        Me.txtBooksCommB2.TabIndex = 8
        Me.txtBooksCommB2.TextAlign = KPDateAlign.TextAlignLeft
        Me.txtBooksCommB2.TextControl = "01-04-2020"
        Me.txtBooksCommB2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtBooksCommB2.TextDateDemo = New Date(2023, 2, 16, 12, 29, 48, 519)
        Me.txtBooksCommB2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtBooksCommB2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtBooksCommB2.TextDateStyle = KPDateStyle.Roman
        Me.txtBooksCommB2.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY
        Me.txtBooksCommB2.TextLoadDateType = KPDateType.DateCreateCompany
        Me.txtBooksCommB2.TextLocked = KPDateLocked.LockFalse
        '
        'txtDateFormat
        '
        Me.txtDateFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFormat.ListLoadType = ListLoadType.AccCategory
        Me.txtDateFormat.Location = New System.Drawing.Point(365, 198)
        Me.txtDateFormat.Name = "txtDateFormat"
        Me.txtDateFormat.Size = New System.Drawing.Size(108, 22)
        Me.txtDateFormat.TabIndex = 6
        Me.txtDateFormat.TextControl = ""
        Me.txtDateFormat.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtDateFormat.TextListHeight = 114
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(173, 71)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(253, 22)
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
        'txtPrintName
        '
        Me.txtPrintName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPrintName.Location = New System.Drawing.Point(173, 96)
        Me.txtPrintName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrintName.Name = "txtPrintName"
        Me.txtPrintName.Size = New System.Drawing.Size(253, 22)
        Me.txtPrintName.TabIndex = 1
        Me.txtPrintName.TextAlign = TextAlign.TextAlignLeft
        Me.txtPrintName.TextControl = ""
        Me.txtPrintName.TextDecimalLen = 2
        Me.txtPrintName.TextListLocked = TextListLocked.LockFalse
        Me.txtPrintName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPrintName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPrintName.TextLoadType = TextLoadType.ProperCase
        Me.txtPrintName.TextLocked = TextLocked.LockFalse
        Me.txtPrintName.TextMaxLength = 50
        Me.txtPrintName.TextPasswordChar = Nothing
        '
        'txtAuthentication
        '
        Me.txtAuthentication.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAuthentication.Location = New System.Drawing.Point(192, 531)
        Me.txtAuthentication.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAuthentication.Name = "txtAuthentication"
        Me.txtAuthentication.Size = New System.Drawing.Size(22, 22)
        Me.txtAuthentication.TabIndex = 30
        Me.txtAuthentication.TextAlign = TextAlign.TextAlignLeft
        Me.txtAuthentication.TextControl = "Y"
        Me.txtAuthentication.TextDecimalLen = 2
        Me.txtAuthentication.TextListLocked = TextListLocked.LockFalse
        Me.txtAuthentication.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAuthentication.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAuthentication.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAuthentication.TextLoadType = TextLoadType.YesNo
        Me.txtAuthentication.TextLocked = TextLocked.LockFalse
        Me.txtAuthentication.TextMaxLength = 0
        Me.txtAuthentication.TextPasswordChar = Nothing
        '
        'LstCopyType
        '
        Me.LstCopyType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstCopyType.ListLoadType = ListLoadType.AccCategory
        Me.LstCopyType.Location = New System.Drawing.Point(294, 573)
        Me.LstCopyType.Name = "LstCopyType"
        Me.LstCopyType.Size = New System.Drawing.Size(276, 24)
        Me.LstCopyType.TabIndex = 34
        Me.LstCopyType.TextControl = ""
        Me.LstCopyType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.LstCopyType.TextListHeight = 114
        Me.LstCopyType.Visible = False
        '
        'TxtEnableCopyType
        '
        Me.TxtEnableCopyType.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.TxtEnableCopyType.Location = New System.Drawing.Point(265, 573)
        Me.TxtEnableCopyType.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtEnableCopyType.Name = "TxtEnableCopyType"
        Me.TxtEnableCopyType.Size = New System.Drawing.Size(23, 22)
        Me.TxtEnableCopyType.TabIndex = 33
        Me.TxtEnableCopyType.TextAlign = TextAlign.TextAlignLeft
        Me.TxtEnableCopyType.TextControl = "N"
        Me.TxtEnableCopyType.TextDecimalLen = 2
        Me.TxtEnableCopyType.TextListLocked = TextListLocked.LockFalse
        Me.TxtEnableCopyType.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.TxtEnableCopyType.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtEnableCopyType.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.TxtEnableCopyType.TextLoadType = TextLoadType.YesNo
        Me.TxtEnableCopyType.TextLocked = TextLocked.LockFalse
        Me.TxtEnableCopyType.TextMaxLength = 0
        Me.TxtEnableCopyType.TextPasswordChar = Nothing
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(553, 71)
        Me.txtAdd1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(368, 22)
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
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(553, 96)
        Me.txtAdd2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(368, 22)
        Me.txtAdd2.TabIndex = 10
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
        'txtAdd3
        '
        Me.txtAdd3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd3.Location = New System.Drawing.Point(553, 121)
        Me.txtAdd3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(368, 22)
        Me.txtAdd3.TabIndex = 11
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
        'txtAdd4
        '
        Me.txtAdd4.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd4.Location = New System.Drawing.Point(553, 147)
        Me.txtAdd4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd4.Name = "txtAdd4"
        Me.txtAdd4.Size = New System.Drawing.Size(368, 22)
        Me.txtAdd4.TabIndex = 12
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
        'txtCIN
        '
        Me.txtCIN.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCIN.Location = New System.Drawing.Point(779, 173)
        Me.txtCIN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCIN.Name = "txtCIN"
        Me.txtCIN.Size = New System.Drawing.Size(142, 22)
        Me.txtCIN.TabIndex = 14
        Me.txtCIN.TextAlign = TextAlign.TextAlignLeft
        Me.txtCIN.TextControl = ""
        Me.txtCIN.TextDecimalLen = 2
        Me.txtCIN.TextListLocked = TextListLocked.LockFalse
        Me.txtCIN.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCIN.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCIN.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCIN.TextLoadType = TextLoadType.UpperCase
        Me.txtCIN.TextLocked = TextLocked.LockFalse
        Me.txtCIN.TextMaxLength = 25
        Me.txtCIN.TextPasswordChar = Nothing
        '
        'txtPan
        '
        Me.txtPan.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPan.Location = New System.Drawing.Point(553, 173)
        Me.txtPan.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPan.Name = "txtPan"
        Me.txtPan.Size = New System.Drawing.Size(168, 22)
        Me.txtPan.TabIndex = 13
        Me.txtPan.TextAlign = TextAlign.TextAlignLeft
        Me.txtPan.TextControl = ""
        Me.txtPan.TextDecimalLen = 2
        Me.txtPan.TextListLocked = TextListLocked.LockFalse
        Me.txtPan.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPan.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPan.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPan.TextLoadType = TextLoadType.UpperCase
        Me.txtPan.TextLocked = TextLocked.LockFalse
        Me.txtPan.TextMaxLength = 15
        Me.txtPan.TextPasswordChar = Nothing
        '
        'txtTelNo
        '
        Me.txtTelNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTelNo.Location = New System.Drawing.Point(553, 200)
        Me.txtTelNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTelNo.Name = "txtTelNo"
        Me.txtTelNo.Size = New System.Drawing.Size(166, 22)
        Me.txtTelNo.TabIndex = 15
        Me.txtTelNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtTelNo.TextControl = ""
        Me.txtTelNo.TextDecimalLen = 2
        Me.txtTelNo.TextListLocked = TextListLocked.LockFalse
        Me.txtTelNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTelNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTelNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTelNo.TextLoadType = TextLoadType.ProperCase
        Me.txtTelNo.TextLocked = TextLocked.LockFalse
        Me.txtTelNo.TextMaxLength = 50
        Me.txtTelNo.TextPasswordChar = Nothing
        '
        'txtEMail
        '
        Me.txtEMail.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEMail.Location = New System.Drawing.Point(553, 225)
        Me.txtEMail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(368, 22)
        Me.txtEMail.TabIndex = 17
        Me.txtEMail.TextAlign = TextAlign.TextAlignLeft
        Me.txtEMail.TextControl = ""
        Me.txtEMail.TextDecimalLen = 2
        Me.txtEMail.TextListLocked = TextListLocked.LockFalse
        Me.txtEMail.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEMail.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEMail.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEMail.TextLoadType = TextLoadType.Email
        Me.txtEMail.TextLocked = TextLocked.LockFalse
        Me.txtEMail.TextMaxLength = 80
        Me.txtEMail.TextPasswordChar = Nothing
        '
        'txtFax
        '
        Me.txtFax.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFax.Location = New System.Drawing.Point(779, 200)
        Me.txtFax.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(142, 22)
        Me.txtFax.TabIndex = 16
        Me.txtFax.TextAlign = TextAlign.TextAlignLeft
        Me.txtFax.TextControl = ""
        Me.txtFax.TextDecimalLen = 2
        Me.txtFax.TextListLocked = TextListLocked.LockFalse
        Me.txtFax.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtFax.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFax.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtFax.TextLoadType = TextLoadType.ProperCase
        Me.txtFax.TextLocked = TextLocked.LockFalse
        Me.txtFax.TextMaxLength = 50
        Me.txtFax.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KpGroup1.Location = New System.Drawing.Point(12, 53)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(916, 243)
        Me.KpGroup1.TabIndex = 126
        Me.KpGroup1.TextControl = "Company Information"
        '
        'KpGroup4
        '
        Me.KpGroup4.Location = New System.Drawing.Point(11, 555)
        Me.KpGroup4.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(885, 47)
        Me.KpGroup4.TabIndex = 12900
        Me.KpGroup4.TextControl = "Copy Master, Configuration and  Users from existing Company"
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 12901
        Me.KpBackScreen1.TabStop = False
        '
        'frmCreateCompany
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 640)
        Me.Controls.Add(Me.txtShortName)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtDateType)
        Me.Controls.Add(Me.txtFYBeginB2)
        Me.Controls.Add(Me.txtBooksCommB2)
        Me.Controls.Add(Me.txtDateFormat)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtPrintName)
        Me.Controls.Add(Me.Label91)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.lblDirServer)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txtAuthentication)
        Me.Controls.Add(Me.LstCopyType)
        Me.Controls.Add(Me.TxtEnableCopyType)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.cmdSelectCompany)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtAdd1)
        Me.Controls.Add(Me.txtAdd2)
        Me.Controls.Add(Me.txtAdd3)
        Me.Controls.Add(Me.txtAdd4)
        Me.Controls.Add(Me.txtCIN)
        Me.Controls.Add(Me.txtPan)
        Me.Controls.Add(Me.txtTelNo)
        Me.Controls.Add(Me.txtEMail)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblBooks)
        Me.Controls.Add(Me.lblFYear)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.lblShortName)
        Me.Controls.Add(Me.lblPrintName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpGroup4)
        Me.Controls.Add(Me.BackPic)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCreateCompany"
        Me.ShowInTaskbar = False
        Me.Text = "frmCreateCompany"
        CType(Me.BackPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabVATGST.ResumeLayout(False)
        Me.TabVATGST.PerformLayout()
        Me.TabTDSTCS.ResumeLayout(False)
        Me.TabTDSTCS.PerformLayout()
        Me.TabCurrency.ResumeLayout(False)
        Me.TabCurrency.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
