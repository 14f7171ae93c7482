<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleMan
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEmail = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtMobNo = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTelNo = New CybeVia.KPTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAdd4 = New CybeVia.KPTextBox()
        Me.txtAdd3 = New CybeVia.KPTextBox()
        Me.txtAdd1 = New CybeVia.KPTextBox()
        Me.txtAdd2 = New CybeVia.KPTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtSalesAccCredit = New CybeVia.KPListBox()
        Me.txtDebitMode = New CybeVia.KPListDefault()
        Me.txtDebitSales = New CybeVia.KPListBox()
        Me.txtDebitPurMode = New CybeVia.KPListDefault()
        Me.txtDebitPurAcc = New CybeVia.KPListBox()
        Me.txtDebitReceiptMode = New CybeVia.KPListDefault()
        Me.txtDebitReceiptAcc = New CybeVia.KPListBox()
        Me.txtDebitPaymentMode = New CybeVia.KPListDefault()
        Me.txtDebitPaymentAcc = New CybeVia.KPListBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtCommMode = New CybeVia.KPListDefault()
        Me.txtTaxAppliedOn = New CybeVia.KPListDefault()
        Me.lblCommApplied = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.txtDefComm = New CybeVia.KPTextBox()
        Me.txtCommission = New CybeVia.KPTextBox()
        Me.txtFreezeComm = New CybeVia.KPTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblAccCredit = New System.Windows.Forms.Label()
        Me.lblFrzComm = New System.Windows.Forms.Label()
        Me.lblComm = New System.Windows.Forms.Label()
        Me.lblComMode = New System.Windows.Forms.Label()
        Me.lblDefComm = New System.Windows.Forms.Label()
        Me.KpGroup5 = New CybeVia.KPGroup()
        Me.KpGroup4 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSalemanType = New CybeVia.KPListDefault()
        Me.txtPrintName = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 15171
        Me.Label3.Text = "Print Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15170
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15169
        Me.Label1.Text = "Name"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 159)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(871, 437)
        Me.TabControl1.TabIndex = 4
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtEmail)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtMobNo)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtTelNo)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtAdd4)
        Me.TabPage1.Controls.Add(Me.txtAdd3)
        Me.TabPage1.Controls.Add(Me.txtAdd1)
        Me.TabPage1.Controls.Add(Me.txtAdd2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(863, 411)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Address Information"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(764, 380)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Next - F2 =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 162)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 16)
        Me.Label7.TabIndex = 15184
        Me.Label7.Text = "E-Mail"
        '
        'txtEmail
        '
        Me.txtEmail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEmail.Location = New System.Drawing.Point(123, 160)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(357, 26)
        Me.txtEmail.TabIndex = 11
        Me.txtEmail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEmail.TextControl = ""
        Me.txtEmail.TextDecimalLen = 2
        Me.txtEmail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEmail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEmail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEmail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEmail.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtEmail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEmail.TextMaxLength = 80
        Me.txtEmail.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 137)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 16)
        Me.Label6.TabIndex = 15183
        Me.Label6.Text = "Mobile No."
        '
        'txtMobNo
        '
        Me.txtMobNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMobNo.Location = New System.Drawing.Point(123, 135)
        Me.txtMobNo.Name = "txtMobNo"
        Me.txtMobNo.Size = New System.Drawing.Size(357, 26)
        Me.txtMobNo.TabIndex = 10
        Me.txtMobNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMobNo.TextControl = ""
        Me.txtMobNo.TextDecimalLen = 2
        Me.txtMobNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMobNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMobNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMobNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMobNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMobNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMobNo.TextMaxLength = 50
        Me.txtMobNo.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 16)
        Me.Label5.TabIndex = 15182
        Me.Label5.Text = "Tel. .No."
        '
        'txtTelNo
        '
        Me.txtTelNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTelNo.Location = New System.Drawing.Point(123, 110)
        Me.txtTelNo.Name = "txtTelNo"
        Me.txtTelNo.Size = New System.Drawing.Size(357, 26)
        Me.txtTelNo.TabIndex = 9
        Me.txtTelNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTelNo.TextControl = ""
        Me.txtTelNo.TextDecimalLen = 2
        Me.txtTelNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTelNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTelNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTelNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTelNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTelNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTelNo.TextMaxLength = 50
        Me.txtTelNo.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 16)
        Me.Label4.TabIndex = 15181
        Me.Label4.Text = "Address"
        '
        'txtAdd4
        '
        Me.txtAdd4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd4.Location = New System.Drawing.Point(123, 85)
        Me.txtAdd4.Name = "txtAdd4"
        Me.txtAdd4.Size = New System.Drawing.Size(357, 26)
        Me.txtAdd4.TabIndex = 8
        Me.txtAdd4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd4.TextControl = ""
        Me.txtAdd4.TextDecimalLen = 2
        Me.txtAdd4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd4.TextMaxLength = 50
        Me.txtAdd4.TextPasswordChar = Nothing
        '
        'txtAdd3
        '
        Me.txtAdd3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd3.Location = New System.Drawing.Point(123, 60)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(357, 26)
        Me.txtAdd3.TabIndex = 7
        Me.txtAdd3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd3.TextControl = ""
        Me.txtAdd3.TextDecimalLen = 2
        Me.txtAdd3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd3.TextMaxLength = 50
        Me.txtAdd3.TextPasswordChar = Nothing
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(123, 10)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(357, 24)
        Me.txtAdd1.TabIndex = 5
        Me.txtAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd1.TextControl = ""
        Me.txtAdd1.TextDecimalLen = 2
        Me.txtAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd1.TextMaxLength = 50
        Me.txtAdd1.TextPasswordChar = Nothing
        '
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(123, 35)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(357, 26)
        Me.txtAdd2.TabIndex = 6
        Me.txtAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd2.TextControl = ""
        Me.txtAdd2.TextDecimalLen = 2
        Me.txtAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd2.TextMaxLength = 50
        Me.txtAdd2.TextPasswordChar = Nothing
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.txtSalesAccCredit)
        Me.TabPage2.Controls.Add(Me.txtDebitMode)
        Me.TabPage2.Controls.Add(Me.txtDebitSales)
        Me.TabPage2.Controls.Add(Me.txtDebitPurMode)
        Me.TabPage2.Controls.Add(Me.txtDebitPurAcc)
        Me.TabPage2.Controls.Add(Me.txtDebitReceiptMode)
        Me.TabPage2.Controls.Add(Me.txtDebitReceiptAcc)
        Me.TabPage2.Controls.Add(Me.txtDebitPaymentMode)
        Me.TabPage2.Controls.Add(Me.txtDebitPaymentAcc)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.KpGroup3)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.KpGroup1)
        Me.TabPage2.Controls.Add(Me.txtCommMode)
        Me.TabPage2.Controls.Add(Me.txtTaxAppliedOn)
        Me.TabPage2.Controls.Add(Me.lblCommApplied)
        Me.TabPage2.Controls.Add(Me.Button10)
        Me.TabPage2.Controls.Add(Me.Button11)
        Me.TabPage2.Controls.Add(Me.txtDefComm)
        Me.TabPage2.Controls.Add(Me.txtCommission)
        Me.TabPage2.Controls.Add(Me.txtFreezeComm)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.lblAccCredit)
        Me.TabPage2.Controls.Add(Me.lblFrzComm)
        Me.TabPage2.Controls.Add(Me.lblComm)
        Me.TabPage2.Controls.Add(Me.lblComMode)
        Me.TabPage2.Controls.Add(Me.lblDefComm)
        Me.TabPage2.Controls.Add(Me.KpGroup5)
        Me.TabPage2.Controls.Add(Me.KpGroup4)
        Me.TabPage2.Controls.Add(Me.KpGroup2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(863, 411)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Commission Details"
        '
        'txtSalesAccCredit
        '
        Me.txtSalesAccCredit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSalesAccCredit.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSalesAccCredit.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSalesAccCredit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesAccCredit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesAccCredit.Location = New System.Drawing.Point(586, 10)
        Me.txtSalesAccCredit.Name = "txtSalesAccCredit"
        Me.txtSalesAccCredit.Size = New System.Drawing.Size(259, 26)
        Me.txtSalesAccCredit.TabIndex = 17
        Me.txtSalesAccCredit.TextControl = ""
        Me.txtSalesAccCredit.TextListHeight = 114
        Me.txtSalesAccCredit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesAccCredit.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSalesAccCredit.Visible = False
        '
        'txtDebitMode
        '
        Me.txtDebitMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebitMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDebitMode.Location = New System.Drawing.Point(586, 50)
        Me.txtDebitMode.Name = "txtDebitMode"
        Me.txtDebitMode.Size = New System.Drawing.Size(182, 22)
        Me.txtDebitMode.TabIndex = 19
        Me.txtDebitMode.TextControl = ""
        Me.txtDebitMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDebitMode.TextListHeight = 114
        '
        'txtDebitSales
        '
        Me.txtDebitSales.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDebitSales.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtDebitSales.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDebitSales.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDebitSales.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDebitSales.Location = New System.Drawing.Point(586, 79)
        Me.txtDebitSales.Name = "txtDebitSales"
        Me.txtDebitSales.Size = New System.Drawing.Size(259, 22)
        Me.txtDebitSales.TabIndex = 20
        Me.txtDebitSales.TextControl = "Commission Paid Account"
        Me.txtDebitSales.TextListHeight = 114
        Me.txtDebitSales.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDebitSales.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDebitPurMode
        '
        Me.txtDebitPurMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebitPurMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDebitPurMode.Location = New System.Drawing.Point(586, 127)
        Me.txtDebitPurMode.Name = "txtDebitPurMode"
        Me.txtDebitPurMode.Size = New System.Drawing.Size(182, 22)
        Me.txtDebitPurMode.TabIndex = 22
        Me.txtDebitPurMode.TextControl = ""
        Me.txtDebitPurMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDebitPurMode.TextListHeight = 114
        '
        'txtDebitPurAcc
        '
        Me.txtDebitPurAcc.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDebitPurAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtDebitPurAcc.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDebitPurAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDebitPurAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDebitPurAcc.Location = New System.Drawing.Point(586, 155)
        Me.txtDebitPurAcc.Name = "txtDebitPurAcc"
        Me.txtDebitPurAcc.Size = New System.Drawing.Size(259, 22)
        Me.txtDebitPurAcc.TabIndex = 23
        Me.txtDebitPurAcc.TextControl = "Commission Paid Account"
        Me.txtDebitPurAcc.TextListHeight = 114
        Me.txtDebitPurAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDebitPurAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDebitReceiptMode
        '
        Me.txtDebitReceiptMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebitReceiptMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDebitReceiptMode.Location = New System.Drawing.Point(586, 203)
        Me.txtDebitReceiptMode.Name = "txtDebitReceiptMode"
        Me.txtDebitReceiptMode.Size = New System.Drawing.Size(182, 22)
        Me.txtDebitReceiptMode.TabIndex = 25
        Me.txtDebitReceiptMode.TextControl = ""
        Me.txtDebitReceiptMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDebitReceiptMode.TextListHeight = 114
        '
        'txtDebitReceiptAcc
        '
        Me.txtDebitReceiptAcc.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDebitReceiptAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtDebitReceiptAcc.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDebitReceiptAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDebitReceiptAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDebitReceiptAcc.Location = New System.Drawing.Point(586, 231)
        Me.txtDebitReceiptAcc.Name = "txtDebitReceiptAcc"
        Me.txtDebitReceiptAcc.Size = New System.Drawing.Size(259, 22)
        Me.txtDebitReceiptAcc.TabIndex = 26
        Me.txtDebitReceiptAcc.TextControl = "Commission Paid Account"
        Me.txtDebitReceiptAcc.TextListHeight = 114
        Me.txtDebitReceiptAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDebitReceiptAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDebitPaymentMode
        '
        Me.txtDebitPaymentMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebitPaymentMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDebitPaymentMode.Location = New System.Drawing.Point(586, 278)
        Me.txtDebitPaymentMode.Name = "txtDebitPaymentMode"
        Me.txtDebitPaymentMode.Size = New System.Drawing.Size(182, 22)
        Me.txtDebitPaymentMode.TabIndex = 28
        Me.txtDebitPaymentMode.TextControl = ""
        Me.txtDebitPaymentMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDebitPaymentMode.TextListHeight = 114
        '
        'txtDebitPaymentAcc
        '
        Me.txtDebitPaymentAcc.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDebitPaymentAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtDebitPaymentAcc.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDebitPaymentAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDebitPaymentAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDebitPaymentAcc.Location = New System.Drawing.Point(586, 306)
        Me.txtDebitPaymentAcc.Name = "txtDebitPaymentAcc"
        Me.txtDebitPaymentAcc.Size = New System.Drawing.Size(259, 22)
        Me.txtDebitPaymentAcc.TabIndex = 29
        Me.txtDebitPaymentAcc.TextControl = "Commission Paid Account"
        Me.txtDebitPaymentAcc.TextListHeight = 114
        Me.txtDebitPaymentAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDebitPaymentAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(361, 309)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(217, 16)
        Me.Label11.TabIndex = 15217
        Me.Label11.Text = "Commission Account to be Debited"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(361, 283)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(155, 16)
        Me.Label12.TabIndex = 15216
        Me.Label12.Text = "Commission Debit Mode"
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(352, 263)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(505, 73)
        Me.KpGroup3.TabIndex = 27
        Me.KpGroup3.TabStop = False
        Me.KpGroup3.TextControl = "Commision Posting for Payment"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(361, 234)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(217, 16)
        Me.Label9.TabIndex = 15212
        Me.Label9.Text = "Commission Account to be Debited"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(361, 208)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(155, 16)
        Me.Label10.TabIndex = 15211
        Me.Label10.Text = "Commission Debit Mode"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(352, 188)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(505, 73)
        Me.KpGroup1.TabIndex = 24
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = "Commision Posting for Receipt"
        '
        'txtCommMode
        '
        Me.txtCommMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCommMode.Location = New System.Drawing.Point(181, 47)
        Me.txtCommMode.Name = "txtCommMode"
        Me.txtCommMode.Size = New System.Drawing.Size(151, 25)
        Me.txtCommMode.TabIndex = 13
        Me.txtCommMode.TextControl = ""
        Me.txtCommMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCommMode.TextListHeight = 114
        '
        'txtTaxAppliedOn
        '
        Me.txtTaxAppliedOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxAppliedOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTaxAppliedOn.Location = New System.Drawing.Point(181, 73)
        Me.txtTaxAppliedOn.Name = "txtTaxAppliedOn"
        Me.txtTaxAppliedOn.Size = New System.Drawing.Size(151, 25)
        Me.txtTaxAppliedOn.TabIndex = 14
        Me.txtTaxAppliedOn.TextControl = ""
        Me.txtTaxAppliedOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTaxAppliedOn.TextListHeight = 114
        '
        'lblCommApplied
        '
        Me.lblCommApplied.AutoSize = True
        Me.lblCommApplied.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommApplied.Location = New System.Drawing.Point(20, 77)
        Me.lblCommApplied.Name = "lblCommApplied"
        Me.lblCommApplied.Size = New System.Drawing.Size(155, 16)
        Me.lblCommApplied.TabIndex = 15208
        Me.lblCommApplied.Text = "Commission Applied On "
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(11, 379)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(93, 23)
        Me.Button10.TabIndex = 31
        Me.Button10.Text = "<<= F1 - Back"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(764, 379)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(93, 23)
        Me.Button11.TabIndex = 30
        Me.Button11.Text = "Next - F2 =>>"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'txtDefComm
        '
        Me.txtDefComm.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDefComm.Location = New System.Drawing.Point(243, 10)
        Me.txtDefComm.Name = "txtDefComm"
        Me.txtDefComm.Size = New System.Drawing.Size(32, 27)
        Me.txtDefComm.TabIndex = 12
        Me.txtDefComm.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDefComm.TextControl = "N"
        Me.txtDefComm.TextDecimalLen = 2
        Me.txtDefComm.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefComm.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDefComm.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefComm.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDefComm.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefComm.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefComm.TextMaxLength = 0
        Me.txtDefComm.TextPasswordChar = Nothing
        '
        'txtCommission
        '
        Me.txtCommission.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCommission.Location = New System.Drawing.Point(181, 104)
        Me.txtCommission.Name = "txtCommission"
        Me.txtCommission.Size = New System.Drawing.Size(148, 24)
        Me.txtCommission.TabIndex = 15
        Me.txtCommission.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCommission.TextControl = "0.00"
        Me.txtCommission.TextDecimalLen = 2
        Me.txtCommission.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCommission.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCommission.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCommission.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCommission.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCommission.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCommission.TextMaxLength = 0
        Me.txtCommission.TextPasswordChar = Nothing
        '
        'txtFreezeComm
        '
        Me.txtFreezeComm.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFreezeComm.Location = New System.Drawing.Point(181, 129)
        Me.txtFreezeComm.Name = "txtFreezeComm"
        Me.txtFreezeComm.Size = New System.Drawing.Size(32, 27)
        Me.txtFreezeComm.TabIndex = 16
        Me.txtFreezeComm.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFreezeComm.TextControl = "N"
        Me.txtFreezeComm.TextDecimalLen = 2
        Me.txtFreezeComm.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFreezeComm.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFreezeComm.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFreezeComm.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFreezeComm.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFreezeComm.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFreezeComm.TextMaxLength = 0
        Me.txtFreezeComm.TextPasswordChar = Nothing
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(361, 157)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(217, 16)
        Me.Label16.TabIndex = 15205
        Me.Label16.Text = "Commission Account to be Debited"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(361, 131)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(155, 16)
        Me.Label15.TabIndex = 15204
        Me.Label15.Text = "Commission Debit Mode"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(361, 79)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(217, 16)
        Me.Label14.TabIndex = 15201
        Me.Label14.Text = "Commission Account to be Debited"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(361, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(155, 16)
        Me.Label13.TabIndex = 15200
        Me.Label13.Text = "Commission Debit Mode"
        '
        'lblAccCredit
        '
        Me.lblAccCredit.AutoSize = True
        Me.lblAccCredit.Enabled = False
        Me.lblAccCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCredit.Location = New System.Drawing.Point(361, 12)
        Me.lblAccCredit.Name = "lblAccCredit"
        Me.lblAccCredit.Size = New System.Drawing.Size(207, 16)
        Me.lblAccCredit.TabIndex = 15199
        Me.lblAccCredit.Text = "Salesman Account to be Credited"
        '
        'lblFrzComm
        '
        Me.lblFrzComm.AutoSize = True
        Me.lblFrzComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrzComm.Location = New System.Drawing.Point(20, 133)
        Me.lblFrzComm.Name = "lblFrzComm"
        Me.lblFrzComm.Size = New System.Drawing.Size(127, 16)
        Me.lblFrzComm.TabIndex = 15193
        Me.lblFrzComm.Text = "Freeze Commission"
        '
        'lblComm
        '
        Me.lblComm.AutoSize = True
        Me.lblComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComm.Location = New System.Drawing.Point(20, 108)
        Me.lblComm.Name = "lblComm"
        Me.lblComm.Size = New System.Drawing.Size(82, 16)
        Me.lblComm.TabIndex = 15192
        Me.lblComm.Text = "Commission"
        '
        'lblComMode
        '
        Me.lblComMode.AutoSize = True
        Me.lblComMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComMode.Location = New System.Drawing.Point(20, 51)
        Me.lblComMode.Name = "lblComMode"
        Me.lblComMode.Size = New System.Drawing.Size(120, 16)
        Me.lblComMode.TabIndex = 15191
        Me.lblComMode.Text = "Commission Mode"
        '
        'lblDefComm
        '
        Me.lblDefComm.AutoSize = True
        Me.lblDefComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefComm.Location = New System.Drawing.Point(12, 12)
        Me.lblDefComm.Name = "lblDefComm"
        Me.lblDefComm.Size = New System.Drawing.Size(220, 16)
        Me.lblDefComm.TabIndex = 15190
        Me.lblDefComm.Text = "Specify Default Commission Details"
        '
        'KpGroup5
        '
        Me.KpGroup5.Location = New System.Drawing.Point(352, 113)
        Me.KpGroup5.Name = "KpGroup5"
        Me.KpGroup5.Size = New System.Drawing.Size(505, 73)
        Me.KpGroup5.TabIndex = 21
        Me.KpGroup5.TabStop = False
        Me.KpGroup5.TextControl = "Commision Posting for Purchase"
        '
        'KpGroup4
        '
        Me.KpGroup4.Location = New System.Drawing.Point(352, 36)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(505, 78)
        Me.KpGroup4.TabIndex = 18
        Me.KpGroup4.TabStop = False
        Me.KpGroup4.TextControl = "Commision Posting for Sales"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(7, 33)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(336, 130)
        Me.KpGroup2.TabIndex = 15194
        Me.KpGroup2.TabStop = False
        Me.KpGroup2.TextControl = "Set Default Commision Details"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(685, 604)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 32
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(784, 602)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 33
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 129)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 16)
        Me.Label8.TabIndex = 15201
        Me.Label8.Text = "Profile"
        '
        'txtSalemanType
        '
        Me.txtSalemanType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalemanType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSalemanType.Location = New System.Drawing.Point(130, 123)
        Me.txtSalemanType.Name = "txtSalemanType"
        Me.txtSalemanType.Size = New System.Drawing.Size(357, 24)
        Me.txtSalemanType.TabIndex = 3
        Me.txtSalemanType.TextControl = ""
        Me.txtSalemanType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSalemanType.TextListHeight = 114
        '
        'txtPrintName
        '
        Me.txtPrintName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintName.Location = New System.Drawing.Point(130, 95)
        Me.txtPrintName.Name = "txtPrintName"
        Me.txtPrintName.Size = New System.Drawing.Size(357, 22)
        Me.txtPrintName.TabIndex = 2
        Me.txtPrintName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintName.TextControl = ""
        Me.txtPrintName.TextDecimalLen = 2
        Me.txtPrintName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrintName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintName.TextMaxLength = 100
        Me.txtPrintName.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(130, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(130, 70)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 22)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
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
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(12, 607)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(600, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmSaleMan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1119, 685)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtSalemanType)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtPrintName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSaleMan"
        Me.ShowInTaskbar = False
        Me.Text = "frmSaleMan"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtPrintName As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtAlias As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMobNo As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTelNo As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAdd4 As CybeVia.KPTextBox
    Friend WithEvents txtAdd3 As CybeVia.KPTextBox
    Friend WithEvents txtAdd1 As CybeVia.KPTextBox
    Friend WithEvents txtAdd2 As CybeVia.KPTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtDefComm As CybeVia.KPTextBox
    Friend WithEvents txtCommMode As CybeVia.KPListDefault
    Friend WithEvents txtCommission As CybeVia.KPTextBox
    Friend WithEvents txtFreezeComm As CybeVia.KPTextBox
    Friend WithEvents txtSalesAccCredit As CybeVia.KPListBox
    Friend WithEvents txtDebitPurAcc As CybeVia.KPListBox
    Friend WithEvents txtDebitSales As CybeVia.KPListBox
    Friend WithEvents txtDebitPurMode As CybeVia.KPListDefault
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblAccCredit As System.Windows.Forms.Label
    Friend WithEvents lblFrzComm As System.Windows.Forms.Label
    Friend WithEvents lblComm As System.Windows.Forms.Label
    Friend WithEvents lblComMode As System.Windows.Forms.Label
    Friend WithEvents lblDefComm As System.Windows.Forms.Label
    Friend WithEvents KpGroup5 As CybeVia.KPGroup
    Friend WithEvents txtDebitMode As CybeVia.KPListDefault
    Friend WithEvents KpGroup4 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSalemanType As CybeVia.KPListDefault
    Friend WithEvents txtTaxAppliedOn As CybeVia.KPListDefault
    Friend WithEvents lblCommApplied As System.Windows.Forms.Label
    Friend WithEvents txtDebitPaymentMode As CybeVia.KPListDefault
    Friend WithEvents txtDebitPaymentAcc As CybeVia.KPListBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents txtDebitReceiptMode As CybeVia.KPListDefault
    Friend WithEvents txtDebitReceiptAcc As CybeVia.KPListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
