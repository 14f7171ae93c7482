<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpListBox1 = New CybeVia.KPListBox()
        Me.txtParty = New CybeVia.KPListBox()
        Me.KpT = New CybeVia.KPText()
        Me.KpText12 = New CybeVia.KPText()
        Me.KpText11 = New CybeVia.KPText()
        Me.KpText10 = New CybeVia.KPText()
        Me.KpText9 = New CybeVia.KPText()
        Me.KpText8 = New CybeVia.KPText()
        Me.KpText7 = New CybeVia.KPText()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.KpText6 = New CybeVia.KPText()
        Me.KpText5 = New CybeVia.KPText()
        Me.KpText4 = New CybeVia.KPText()
        Me.KpText3 = New CybeVia.KPText()
        Me.KpText2 = New CybeVia.KPText()
        Me.KpText1 = New CybeVia.KPText()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(524, 66)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 800
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(560, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'KpListBox1
        '
        Me.KpListBox1.ListBinMC_CodeAllocate = 201L
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.KpListBox1.ListParameterGrpCode_CodeAllocate = -1L
        Me.KpListBox1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox1.Location = New System.Drawing.Point(12, 141)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(865, 23)
        Me.KpListBox1.TabIndex = 805
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextListHeight = 114
        Me.KpListBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtParty
        '
        Me.txtParty.ListBinMC_CodeAllocate = 201L
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(12, -1)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(865, 23)
        Me.txtParty.TabIndex = 804
        Me.txtParty.TextControl = ""
        Me.txtParty.TextListHeight = 114
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpT
        '
        Me.KpT.Location = New System.Drawing.Point(692, 83)
        Me.KpT.Name = "KpT"
        Me.KpT.Size = New System.Drawing.Size(178, 24)
        Me.KpT.TabIndex = 803
        Me.KpT.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpT.TextControl = "0"
        Me.KpT.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpT.TextDateDemo = New Date(2021, 2, 3, 18, 14, 45, 432)
        Me.KpT.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpT.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpT.TextDrCrBefore = "D"
        Me.KpT.TextEDecimalLen = 5
        Me.KpT.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericCurrency
        Me.KpT.TextELoadType = CybeVia.TextELoadType.NumbericDeci
        Me.KpT.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpT.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpT.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpT.TextYesNoBefore = "Y"
        Me.KpT.Visible = False
        '
        'KpText12
        '
        Me.KpText12.Location = New System.Drawing.Point(682, 40)
        Me.KpText12.Name = "KpText12"
        Me.KpText12.Size = New System.Drawing.Size(135, 24)
        Me.KpText12.TabIndex = 802
        Me.KpText12.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText12.TextControl = ""
        Me.KpText12.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText12.TextDateDemo = New Date(2021, 2, 4, 13, 14, 24, 859)
        Me.KpText12.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText12.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText12.TextDrCrBefore = "D"
        Me.KpText12.TextEDecimalLen = 2
        Me.KpText12.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText12.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.KpText12.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText12.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText12.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText12.TextYesNoBefore = "Y"
        Me.KpText12.Visible = False
        '
        'KpText11
        '
        Me.KpText11.Location = New System.Drawing.Point(692, 233)
        Me.KpText11.Name = "KpText11"
        Me.KpText11.Size = New System.Drawing.Size(22, 24)
        Me.KpText11.TabIndex = 801
        Me.KpText11.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText11.TextControl = "Y"
        Me.KpText11.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText11.TextDateDemo = New Date(2021, 2, 3, 18, 14, 45, 432)
        Me.KpText11.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText11.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText11.TextDrCrBefore = "D"
        Me.KpText11.TextEDecimalLen = 2
        Me.KpText11.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText11.TextELoadType = CybeVia.TextELoadType.YesNo
        Me.KpText11.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText11.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText11.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText11.TextYesNoBefore = "Y"
        Me.KpText11.Visible = False
        '
        'KpText10
        '
        Me.KpText10.Location = New System.Drawing.Point(692, 203)
        Me.KpText10.Name = "KpText10"
        Me.KpText10.Size = New System.Drawing.Size(22, 24)
        Me.KpText10.TabIndex = 12
        Me.KpText10.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText10.TextControl = "N"
        Me.KpText10.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText10.TextDateDemo = New Date(2021, 2, 3, 18, 14, 45, 432)
        Me.KpText10.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText10.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText10.TextDrCrBefore = "D"
        Me.KpText10.TextEDecimalLen = 2
        Me.KpText10.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText10.TextELoadType = CybeVia.TextELoadType.YesNo
        Me.KpText10.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText10.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText10.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText10.TextYesNoBefore = "N"
        Me.KpText10.Visible = False
        '
        'KpText9
        '
        Me.KpText9.Location = New System.Drawing.Point(692, 173)
        Me.KpText9.Name = "KpText9"
        Me.KpText9.Size = New System.Drawing.Size(22, 24)
        Me.KpText9.TabIndex = 11
        Me.KpText9.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText9.TextControl = "D"
        Me.KpText9.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText9.TextDateDemo = New Date(2021, 2, 3, 18, 14, 45, 432)
        Me.KpText9.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText9.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText9.TextDrCrBefore = "D"
        Me.KpText9.TextEDecimalLen = 2
        Me.KpText9.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText9.TextELoadType = CybeVia.TextELoadType.CrDr
        Me.KpText9.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText9.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText9.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText9.TextYesNoBefore = "Y"
        Me.KpText9.Visible = False
        '
        'KpText8
        '
        Me.KpText8.Location = New System.Drawing.Point(692, 143)
        Me.KpText8.Name = "KpText8"
        Me.KpText8.Size = New System.Drawing.Size(22, 24)
        Me.KpText8.TabIndex = 10
        Me.KpText8.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText8.TextControl = "D"
        Me.KpText8.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText8.TextDateDemo = New Date(2021, 2, 3, 18, 14, 45, 432)
        Me.KpText8.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText8.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText8.TextDrCrBefore = "D"
        Me.KpText8.TextEDecimalLen = 2
        Me.KpText8.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText8.TextELoadType = CybeVia.TextELoadType.CrDr
        Me.KpText8.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText8.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText8.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText8.TextYesNoBefore = "Y"
        Me.KpText8.Visible = False
        '
        'KpText7
        '
        Me.KpText7.Location = New System.Drawing.Point(692, 113)
        Me.KpText7.Name = "KpText7"
        Me.KpText7.Size = New System.Drawing.Size(178, 24)
        Me.KpText7.TabIndex = 9
        Me.KpText7.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText7.TextControl = "0"
        Me.KpText7.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText7.TextDateDemo = New Date(2021, 2, 3, 18, 14, 45, 432)
        Me.KpText7.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText7.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText7.TextDrCrBefore = "D"
        Me.KpText7.TextEDecimalLen = 2
        Me.KpText7.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText7.TextELoadType = CybeVia.TextELoadType.NumbericDeci
        Me.KpText7.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText7.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText7.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText7.TextYesNoBefore = "Y"
        Me.KpText7.Visible = False
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(483, 254)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(143, 22)
        Me.KpTextBox2.TabIndex = 7
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        Me.KpTextBox2.Visible = False
        '
        'KpText6
        '
        Me.KpText6.Location = New System.Drawing.Point(483, 173)
        Me.KpText6.Name = "KpText6"
        Me.KpText6.Size = New System.Drawing.Size(94, 24)
        Me.KpText6.TabIndex = 6
        Me.KpText6.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText6.TextControl = "01-04-2020"
        Me.KpText6.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText6.TextDateDemo = New Date(2021, 2, 2, 18, 24, 46, 407)
        Me.KpText6.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText6.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText6.TextDrCrBefore = "D"
        Me.KpText6.TextEDecimalLen = 2
        Me.KpText6.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText6.TextELoadType = CybeVia.TextELoadType.DateText
        Me.KpText6.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText6.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText6.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText6.TextYesNoBefore = "Y"
        Me.KpText6.Visible = False
        '
        'KpText5
        '
        Me.KpText5.Location = New System.Drawing.Point(483, 143)
        Me.KpText5.Name = "KpText5"
        Me.KpText5.Size = New System.Drawing.Size(94, 24)
        Me.KpText5.TabIndex = 5
        Me.KpText5.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText5.TextControl = "01-04-2020"
        Me.KpText5.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText5.TextDateDemo = New Date(2021, 2, 2, 18, 24, 46, 400)
        Me.KpText5.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText5.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText5.TextDrCrBefore = "D"
        Me.KpText5.TextEDecimalLen = 2
        Me.KpText5.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText5.TextELoadType = CybeVia.TextELoadType.DateText
        Me.KpText5.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText5.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText5.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText5.TextYesNoBefore = "Y"
        Me.KpText5.Visible = False
        '
        'KpText4
        '
        Me.KpText4.Location = New System.Drawing.Point(483, 113)
        Me.KpText4.Name = "KpText4"
        Me.KpText4.Size = New System.Drawing.Size(94, 24)
        Me.KpText4.TabIndex = 4
        Me.KpText4.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText4.TextControl = "01-04-2020"
        Me.KpText4.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText4.TextDateDemo = New Date(2021, 2, 2, 18, 24, 46, 400)
        Me.KpText4.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText4.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText4.TextDrCrBefore = "D"
        Me.KpText4.TextEDecimalLen = 2
        Me.KpText4.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText4.TextELoadType = CybeVia.TextELoadType.DateText
        Me.KpText4.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText4.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText4.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText4.TextYesNoBefore = "Y"
        Me.KpText4.Visible = False
        '
        'KpText3
        '
        Me.KpText3.Location = New System.Drawing.Point(311, 173)
        Me.KpText3.Name = "KpText3"
        Me.KpText3.Size = New System.Drawing.Size(109, 24)
        Me.KpText3.TabIndex = 3
        Me.KpText3.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText3.TextControl = "01-04-2020"
        Me.KpText3.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText3.TextDateDemo = New Date(2021, 2, 2, 18, 24, 46, 400)
        Me.KpText3.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText3.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText3.TextDrCrBefore = "D"
        Me.KpText3.TextEDecimalLen = 2
        Me.KpText3.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText3.TextELoadType = CybeVia.TextELoadType.DateText
        Me.KpText3.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText3.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.KpText3.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText3.TextYesNoBefore = "Y"
        Me.KpText3.Visible = False
        '
        'KpText2
        '
        Me.KpText2.Location = New System.Drawing.Point(311, 143)
        Me.KpText2.Name = "KpText2"
        Me.KpText2.Size = New System.Drawing.Size(133, 24)
        Me.KpText2.TabIndex = 2
        Me.KpText2.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText2.TextControl = "01-04-2020"
        Me.KpText2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText2.TextDateDemo = New Date(2021, 2, 2, 18, 24, 46, 400)
        Me.KpText2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText2.TextDrCrBefore = "D"
        Me.KpText2.TextEDecimalLen = 2
        Me.KpText2.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText2.TextELoadType = CybeVia.TextELoadType.DateText
        Me.KpText2.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText2.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.KpText2.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText2.TextYesNoBefore = "Y"
        Me.KpText2.Visible = False
        '
        'KpText1
        '
        Me.KpText1.Location = New System.Drawing.Point(311, 113)
        Me.KpText1.Name = "KpText1"
        Me.KpText1.Size = New System.Drawing.Size(133, 24)
        Me.KpText1.TabIndex = 1
        Me.KpText1.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText1.TextControl = "01-04-2020"
        Me.KpText1.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText1.TextDateDemo = New Date(2021, 2, 2, 18, 24, 46, 381)
        Me.KpText1.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText1.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText1.TextDrCrBefore = "D"
        Me.KpText1.TextEDecimalLen = 2
        Me.KpText1.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText1.TextELoadType = CybeVia.TextELoadType.DateText
        Me.KpText1.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText1.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.KpText1.TextLocked = CybeVia.TextELocked.LockTrue
        Me.KpText1.TextYesNoBefore = "Y"
        Me.KpText1.Visible = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(309, 40)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(123, 22)
        Me.KpTextBox1.TabIndex = 0
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "D"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.DrCr
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        Me.KpTextBox1.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(889, 305)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.KpT)
        Me.Controls.Add(Me.KpText12)
        Me.Controls.Add(Me.KpText11)
        Me.Controls.Add(Me.KpText10)
        Me.Controls.Add(Me.KpText9)
        Me.Controls.Add(Me.KpText8)
        Me.Controls.Add(Me.KpText7)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.KpText6)
        Me.Controls.Add(Me.KpText5)
        Me.Controls.Add(Me.KpText4)
        Me.Controls.Add(Me.KpText3)
        Me.Controls.Add(Me.KpText2)
        Me.Controls.Add(Me.KpText1)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpText1 As CybeVia.KPText
    Friend WithEvents KpText2 As CybeVia.KPText
    Friend WithEvents KpText3 As CybeVia.KPText
    Friend WithEvents KpText4 As CybeVia.KPText
    Friend WithEvents KpText5 As CybeVia.KPText
    Friend WithEvents KpText6 As CybeVia.KPText
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents KpText7 As CybeVia.KPText
    Friend WithEvents KpText8 As CybeVia.KPText
    Friend WithEvents KpText9 As CybeVia.KPText
    Friend WithEvents KpText10 As CybeVia.KPText
    Friend WithEvents KpText11 As CybeVia.KPText
    Friend WithEvents KpText12 As CybeVia.KPText
    Friend WithEvents KpT As CybeVia.KPText
    Friend WithEvents txtParty As CybeVia.KPListBox
    Friend WithEvents KpListBox1 As CybeVia.KPListBox
End Class
