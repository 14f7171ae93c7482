Partial Class frmGatePassInOut
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGatePassInOut))
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblMC = New System.Windows.Forms.Label()
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblRemark1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.VchImage3 = New System.Windows.Forms.PictureBox()
        Me.VchImage2 = New System.Windows.Forms.PictureBox()
        Me.VchImage1 = New System.Windows.Forms.PictureBox()
        Me.AccImage = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNarration2 = New CybeVia.KPTextBox()
        Me.txtParty = New CybeVia.KPListBoxText()
        Me.txtMode = New CybeVia.KPListDefault()
        Me.txtMatCent = New CybeVia.KPListBox()
        Me.txtAmt = New CybeVia.KPTextBox()
        Me.txtUnit = New CybeVia.KPListBox()
        Me.txtQty = New CybeVia.KPTextBox()
        Me.txtDec = New CybeVia.KPTextBox()
        Me.txtDate = New CybeVia.KPText()
        Me.txtDocDate = New CybeVia.KPText()
        Me.ListMasters = New CybeVia.KPListBox()
        Me.txtVchNo = New CybeVia.KPTextBox()
        Me.txtDocNo = New CybeVia.KPTextBox()
        Me.txtNarration1 = New CybeVia.KPTextBox()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        CType(Me.VchImage3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VchImage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VchImage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(804, 30)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(43, 16)
        Me.lblType.TabIndex = 15517
        Me.lblType.Text = "Mode"
        '
        'lblMC
        '
        Me.lblMC.AutoSize = True
        Me.lblMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMC.Location = New System.Drawing.Point(492, 33)
        Me.lblMC.Name = "lblMC"
        Me.lblMC.Size = New System.Drawing.Size(59, 16)
        Me.lblMC.TabIndex = 15516
        Me.lblMC.Text = "Location"
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(229, 33)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15515
        Me.lblVchno.Text = "Vch No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15514
        Me.Label2.Text = "Date"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.Location = New System.Drawing.Point(10, 60)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(39, 16)
        Me.lblParty.TabIndex = 15519
        Me.lblParty.Text = "Party"
        '
        'lblRemark1
        '
        Me.lblRemark1.AutoSize = True
        Me.lblRemark1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark1.Location = New System.Drawing.Point(10, 89)
        Me.lblRemark1.Name = "lblRemark1"
        Me.lblRemark1.Size = New System.Drawing.Size(73, 16)
        Me.lblRemark1.TabIndex = 15522
        Me.lblRemark1.Text = "Narration 1"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(501, 186)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(80, 23)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(587, 185)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(80, 25)
        Me.cmdQuit.TabIndex = 15
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(492, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 15531
        Me.Label1.Text = "Party Doc No"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(804, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 16)
        Me.Label3.TabIndex = 15533
        Me.Label3.Text = "Party Doc Date"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 15535
        Me.Label4.Text = "Item Description"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(553, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 16)
        Me.Label5.TabIndex = 15536
        Me.Label5.Text = "Qty"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(700, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 16)
        Me.Label6.TabIndex = 15537
        Me.Label6.Text = "Unit"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(850, 145)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 16)
        Me.Label7.TabIndex = 15538
        Me.Label7.Text = "Amount"
        '
        'VchImage3
        '
        Me.VchImage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VchImage3.Enabled = False
        Me.VchImage3.ErrorImage = CType(resources.GetObject("VchImage3.ErrorImage"), System.Drawing.Image)
        Me.VchImage3.Image = My.Resources.Resources.vch3_Image
        Me.VchImage3.Location = New System.Drawing.Point(375, 168)
        Me.VchImage3.Name = "VchImage3"
        Me.VchImage3.Size = New System.Drawing.Size(60, 41)
        Me.VchImage3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.VchImage3.TabIndex = 15541
        Me.VchImage3.TabStop = False
        '
        'VchImage2
        '
        Me.VchImage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VchImage2.Enabled = False
        Me.VchImage2.ErrorImage = CType(resources.GetObject("VchImage2.ErrorImage"), System.Drawing.Image)
        Me.VchImage2.Image = My.Resources.Resources.Vch2_Image
        Me.VchImage2.Location = New System.Drawing.Point(309, 168)
        Me.VchImage2.Name = "VchImage2"
        Me.VchImage2.Size = New System.Drawing.Size(60, 41)
        Me.VchImage2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.VchImage2.TabIndex = 15540
        Me.VchImage2.TabStop = False
        '
        'VchImage1
        '
        Me.VchImage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VchImage1.Enabled = False
        Me.VchImage1.ErrorImage = CType(resources.GetObject("VchImage1.ErrorImage"), System.Drawing.Image)
        Me.VchImage1.Image = My.Resources.Resources.vch1_Image
        Me.VchImage1.Location = New System.Drawing.Point(243, 168)
        Me.VchImage1.Name = "VchImage1"
        Me.VchImage1.Size = New System.Drawing.Size(60, 41)
        Me.VchImage1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.VchImage1.TabIndex = 15539
        Me.VchImage1.TabStop = False
        '
        'AccImage
        '
        Me.AccImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AccImage.Enabled = False
        Me.AccImage.ErrorImage = CType(resources.GetObject("AccImage.ErrorImage"), System.Drawing.Image)
        Me.AccImage.Image = My.Resources.Resources.Acc_Image
        Me.AccImage.Location = New System.Drawing.Point(177, 168)
        Me.AccImage.Name = "AccImage"
        Me.AccImage.Size = New System.Drawing.Size(60, 41)
        Me.AccImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AccImage.TabIndex = 15542
        Me.AccImage.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 115)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 16)
        Me.Label8.TabIndex = 15544
        Me.Label8.Text = "Narration 2"
        '
        'txtNarration2
        '
        Me.txtNarration2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration2.Location = New System.Drawing.Point(120, 111)
        Me.txtNarration2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(1012, 22)
        Me.txtNarration2.TabIndex = 8
        Me.txtNarration2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration2.TextControl = ""
        Me.txtNarration2.TextDecimalLen = 2
        Me.txtNarration2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNarration2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration2.TextMaxLength = 80
        Me.txtNarration2.TextPasswordChar = Nothing
        '
        'txtParty
        '
        Me.txtParty.BlockMasterType_CodeAllocate = 0
        Me.txtParty.ListBinMC_CodeAllocate = 201
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = -1
        Me.txtParty.ListSelect_MasterCode_Value = 0
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(120, 57)
        Me.txtParty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(358, 22)
        Me.txtParty.TabIndex = 4
        Me.txtParty.TextControl = ""
        Me.txtParty.TextGridListName = ""
        Me.txtParty.TextListBefore = ""
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtMode
        '
        Me.txtMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMode.Location = New System.Drawing.Point(909, 30)
        Me.txtMode.Name = "txtMode"
        Me.txtMode.Size = New System.Drawing.Size(209, 22)
        Me.txtMode.TabIndex = 3
        Me.txtMode.TextControl = ""
        Me.txtMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMode.TextListHeight = 114
        '
        'txtMatCent
        '
        Me.txtMatCent.BlockMasterType_CodeAllocate = 0
        Me.txtMatCent.ListBinMC_CodeAllocate = 201
        Me.txtMatCent.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMatCent.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMatCent.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMatCent.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMatCent.Location = New System.Drawing.Point(586, 30)
        Me.txtMatCent.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMatCent.Name = "txtMatCent"
        Me.txtMatCent.Size = New System.Drawing.Size(212, 22)
        Me.txtMatCent.TabIndex = 2
        Me.txtMatCent.TextControl = ""
        Me.txtMatCent.TextGridListName = ""
        Me.txtMatCent.TextListBefore = ""
        Me.txtMatCent.TextListHeight = 114
        Me.txtMatCent.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMatCent.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAmt
        '
        Me.txtAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAmt.Location = New System.Drawing.Point(909, 140)
        Me.txtAmt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAmt.Name = "txtAmt"
        Me.txtAmt.Size = New System.Drawing.Size(141, 22)
        Me.txtAmt.TabIndex = 12
        Me.txtAmt.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtAmt.TextControl = "0.00"
        Me.txtAmt.TextDecimalLen = 2
        Me.txtAmt.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAmt.TextMaxLength = 0
        Me.txtAmt.TextPasswordChar = Nothing
        '
        'txtUnit
        '
        Me.txtUnit.BlockMasterType_CodeAllocate = 0
        Me.txtUnit.ListBinMC_CodeAllocate = 201
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtUnit.ListParameterGrpCode_CodeAllocate = -1
        Me.txtUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnit.Location = New System.Drawing.Point(738, 137)
        Me.txtUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(105, 24)
        Me.txtUnit.TabIndex = 11
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextGridListName = ""
        Me.txtUnit.TextListBefore = ""
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtQty
        '
        Me.txtQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtQty.Location = New System.Drawing.Point(594, 140)
        Me.txtQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(99, 22)
        Me.txtQty.TabIndex = 10
        Me.txtQty.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtQty.TextControl = "0.00"
        Me.txtQty.TextDecimalLen = 2
        Me.txtQty.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtQty.TextMaxLength = 0
        Me.txtQty.TextPasswordChar = Nothing
        '
        'txtDec
        '
        Me.txtDec.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDec.Location = New System.Drawing.Point(120, 140)
        Me.txtDec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDec.Name = "txtDec"
        Me.txtDec.Size = New System.Drawing.Size(426, 22)
        Me.txtDec.TabIndex = 9
        Me.txtDec.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDec.TextControl = ""
        Me.txtDec.TextDecimalLen = 2
        Me.txtDec.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtDec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDec.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDec.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDec.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDec.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDec.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDec.TextMaxLength = 50
        Me.txtDec.TextPasswordChar = Nothing
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(120, 30)
        Me.txtDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 0
        Me.txtDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-Apr-2021"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate.TextDrCrBefore = "D"
        Me.txtDate.TextEDecimalLen = 2
        Me.txtDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDate.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDate.TextYesNoBefore = "Y"
        '
        'txtDocDate
        '
        Me.txtDocDate.Location = New System.Drawing.Point(909, 57)
        Me.txtDocDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDocDate.Name = "txtDocDate"
        Me.txtDocDate.Size = New System.Drawing.Size(101, 22)
        Me.txtDocDate.TabIndex = 6
        Me.txtDocDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDocDate.TextControl = "01-Apr-2021"
        Me.txtDocDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDocDate.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtDocDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDocDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDocDate.TextDrCrBefore = "D"
        Me.txtDocDate.TextEDecimalLen = 2
        Me.txtDocDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDocDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDocDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDocDate.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDocDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDocDate.TextYesNoBefore = "Y"
        '
        'ListMasters
        '
        Me.ListMasters.BlockMasterType_CodeAllocate = 0
        Me.ListMasters.ListBinMC_CodeAllocate = 201
        Me.ListMasters.ListLoadType = CybeVia.ListLoadType.Unit
        Me.ListMasters.ListParameterGrpCode_CodeAllocate = -1
        Me.ListMasters.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMasters.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMasters.Location = New System.Drawing.Point(575, 267)
        Me.ListMasters.Margin = New System.Windows.Forms.Padding(4)
        Me.ListMasters.Name = "ListMasters"
        Me.ListMasters.Size = New System.Drawing.Size(211, 24)
        Me.ListMasters.TabIndex = 15534
        Me.ListMasters.TextControl = ""
        Me.ListMasters.TextGridListName = ""
        Me.ListMasters.TextListBefore = ""
        Me.ListMasters.TextListHeight = 114
        Me.ListMasters.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMasters.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMasters.Visible = False
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(299, 30)
        Me.txtVchNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(179, 22)
        Me.txtVchNo.TabIndex = 1
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 25
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'txtDocNo
        '
        Me.txtDocNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDocNo.Location = New System.Drawing.Point(586, 57)
        Me.txtDocNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDocNo.Name = "txtDocNo"
        Me.txtDocNo.Size = New System.Drawing.Size(212, 22)
        Me.txtDocNo.TabIndex = 5
        Me.txtDocNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDocNo.TextControl = ""
        Me.txtDocNo.TextDecimalLen = 2
        Me.txtDocNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtDocNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDocNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDocNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDocNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDocNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDocNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDocNo.TextMaxLength = 25
        Me.txtDocNo.TextPasswordChar = Nothing
        '
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration1.Location = New System.Drawing.Point(120, 86)
        Me.txtNarration1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(1012, 22)
        Me.txtNarration1.TabIndex = 7
        Me.txtNarration1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration1.TextControl = ""
        Me.txtNarration1.TextDecimalLen = 2
        Me.txtNarration1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNarration1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration1.TextMaxLength = 80
        Me.txtNarration1.TextPasswordChar = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(416, 267)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(153, 22)
        Me.txtDescription.TabIndex = 9
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 20
        Me.txtDescription.TextPasswordChar = Nothing
        Me.txtDescription.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(386, 295)
        Me.txtNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 9
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(10, 258)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1083, 341)
        Me.KpGridW1.TabIndex = 90
        Me.KpGridW1.Visible = False
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15354
        Me.KpBackScreen1.TabStop = False
        '
        'frmGatePassInOut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 640)
        Me.Controls.Add(Me.txtMatCent)
        Me.Controls.Add(Me.txtNarration2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.AccImage)
        Me.Controls.Add(Me.VchImage3)
        Me.Controls.Add(Me.VchImage2)
        Me.Controls.Add(Me.VchImage1)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.txtMode)
        Me.Controls.Add(Me.txtAmt)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.txtDec)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtDocDate)
        Me.Controls.Add(Me.ListMasters)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtDocNo)
        Me.Controls.Add(Me.txtNarration1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblRemark1)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblMC)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmGatePassInOut"
        Me.ShowInTaskbar = False
        Me.Text = "frmGatePassInOut"
        CType(Me.VchImage3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VchImage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VchImage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
