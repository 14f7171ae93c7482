Partial Class frmUsers
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsers))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabUser = New System.Windows.Forms.TabPage
        Me.txtUnderUser = New CybeVia.KPListDefault
        Me.txtDefaultSalePrice = New CybeVia.KPListDefault
        Me.txtDefaultPurchasePrice = New CybeVia.KPListDefault
        Me.txtRistrictDiscMarkupStucture = New CybeVia.KPTextBox
        Me.txtEnabletagSeriesGrp = New CybeVia.KPTextBox
        Me.txtSeriesGrp = New CybeVia.KPListBox
        Me.txtEnabletagMasterGrp = New CybeVia.KPTextBox
        Me.txtMasterGrp = New CybeVia.KPListBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.tempPurchaseSaleprice = New CybeVia.KPListDefault
        Me.TempSalePrice = New CybeVia.KPListDefault
        Me.AccImage = New System.Windows.Forms.PictureBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.KpTextBox1 = New CybeVia.KPTextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.txtRistrictF9Grid = New CybeVia.KPTextBox
        Me.txtPersonName = New CybeVia.KPTextBox
        Me.txtUserName = New CybeVia.KPTextBox
        Me.txtPassword = New CybeVia.KPTextBox
        Me.txtRecheck = New CybeVia.KPTextBox
        Me.txtImagePath = New CybeVia.KPTextBox
        Me.txtUserType = New CybeVia.KPListDefault
        Me.txtPrintDocument = New CybeVia.KPTextBox
        Me.txtRePrintDocument = New CybeVia.KPTextBox
        Me.txtVchItemValue = New CybeVia.KPTextBox
        Me.txtReportItemValue = New CybeVia.KPTextBox
        Me.txtEmailReport = New CybeVia.KPTextBox
        Me.txtRALBETOReport = New CybeVia.KPTextBox
        Me.txtExportReport = New CybeVia.KPTextBox
        Me.txtPrintVch = New CybeVia.KPTextBox
        Me.txtBackUp = New CybeVia.KPTextBox
        Me.txtDataCheckList = New CybeVia.KPTextBox
        Me.txtBackDateEntry = New CybeVia.KPTextBox
        Me.txtBindUserHDD = New CybeVia.KPTextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Button8 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmdNext = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtShowMaster = New CybeVia.KPTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.MasterTV = New System.Windows.Forms.TreeView
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.CmdMaster1 = New System.Windows.Forms.Button
        Me.TabTransaction = New System.Windows.Forms.TabPage
        Me.txtShowTransaction = New CybeVia.KPTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TransTV = New System.Windows.Forms.TreeView
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.CmdTran1 = New System.Windows.Forms.Button
        Me.TabDisplay = New System.Windows.Forms.TabPage
        Me.txtShowReport = New CybeVia.KPTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.DispTV = New System.Windows.Forms.TreeView
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.AdminTV = New System.Windows.Forms.TreeView
        Me.Label7 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.CmdAdmin3 = New System.Windows.Forms.Button
        Me.txtShowAdmin = New CybeVia.KPTextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtAllowCreateFY = New CybeVia.KPTextBox
        Me.TabControl1.SuspendLayout()
        Me.TabUser.SuspendLayout()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabTransaction.SuspendLayout()
        Me.TabDisplay.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabUser)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabTransaction)
        Me.TabControl1.Controls.Add(Me.TabDisplay)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(2, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1115, 574)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabUser
        '
        Me.TabUser.BackColor = System.Drawing.SystemColors.Control
        Me.TabUser.Controls.Add(Me.Label29)
        Me.TabUser.Controls.Add(Me.txtAllowCreateFY)
        Me.TabUser.Controls.Add(Me.txtUnderUser)
        Me.TabUser.Controls.Add(Me.txtDefaultSalePrice)
        Me.TabUser.Controls.Add(Me.txtDefaultPurchasePrice)
        Me.TabUser.Controls.Add(Me.txtRistrictDiscMarkupStucture)
        Me.TabUser.Controls.Add(Me.txtEnabletagSeriesGrp)
        Me.TabUser.Controls.Add(Me.txtSeriesGrp)
        Me.TabUser.Controls.Add(Me.txtEnabletagMasterGrp)
        Me.TabUser.Controls.Add(Me.txtMasterGrp)
        Me.TabUser.Controls.Add(Me.Label28)
        Me.TabUser.Controls.Add(Me.Label27)
        Me.TabUser.Controls.Add(Me.Label25)
        Me.TabUser.Controls.Add(Me.tempPurchaseSaleprice)
        Me.TabUser.Controls.Add(Me.TempSalePrice)
        Me.TabUser.Controls.Add(Me.AccImage)
        Me.TabUser.Controls.Add(Me.Label24)
        Me.TabUser.Controls.Add(Me.Label23)
        Me.TabUser.Controls.Add(Me.KpTextBox1)
        Me.TabUser.Controls.Add(Me.Label22)
        Me.TabUser.Controls.Add(Me.Label83)
        Me.TabUser.Controls.Add(Me.txtRistrictF9Grid)
        Me.TabUser.Controls.Add(Me.txtPersonName)
        Me.TabUser.Controls.Add(Me.txtUserName)
        Me.TabUser.Controls.Add(Me.txtPassword)
        Me.TabUser.Controls.Add(Me.txtRecheck)
        Me.TabUser.Controls.Add(Me.txtImagePath)
        Me.TabUser.Controls.Add(Me.txtUserType)
        Me.TabUser.Controls.Add(Me.txtPrintDocument)
        Me.TabUser.Controls.Add(Me.txtRePrintDocument)
        Me.TabUser.Controls.Add(Me.txtVchItemValue)
        Me.TabUser.Controls.Add(Me.txtReportItemValue)
        Me.TabUser.Controls.Add(Me.txtEmailReport)
        Me.TabUser.Controls.Add(Me.txtRALBETOReport)
        Me.TabUser.Controls.Add(Me.txtExportReport)
        Me.TabUser.Controls.Add(Me.txtPrintVch)
        Me.TabUser.Controls.Add(Me.txtBackUp)
        Me.TabUser.Controls.Add(Me.txtDataCheckList)
        Me.TabUser.Controls.Add(Me.txtBackDateEntry)
        Me.TabUser.Controls.Add(Me.txtBindUserHDD)
        Me.TabUser.Controls.Add(Me.Label21)
        Me.TabUser.Controls.Add(Me.Label20)
        Me.TabUser.Controls.Add(Me.Label19)
        Me.TabUser.Controls.Add(Me.Label18)
        Me.TabUser.Controls.Add(Me.Label17)
        Me.TabUser.Controls.Add(Me.Label16)
        Me.TabUser.Controls.Add(Me.Label15)
        Me.TabUser.Controls.Add(Me.Label14)
        Me.TabUser.Controls.Add(Me.Label13)
        Me.TabUser.Controls.Add(Me.Label12)
        Me.TabUser.Controls.Add(Me.Label11)
        Me.TabUser.Controls.Add(Me.Label26)
        Me.TabUser.Controls.Add(Me.Button8)
        Me.TabUser.Controls.Add(Me.Label10)
        Me.TabUser.Controls.Add(Me.Label9)
        Me.TabUser.Controls.Add(Me.Label8)
        Me.TabUser.Controls.Add(Me.cmdNext)
        Me.TabUser.Controls.Add(Me.Label1)
        Me.TabUser.Controls.Add(Me.Label2)
        Me.TabUser.Controls.Add(Me.Label3)
        Me.TabUser.Location = New System.Drawing.Point(4, 22)
        Me.TabUser.Name = "TabUser"
        Me.TabUser.Size = New System.Drawing.Size(1107, 548)
        Me.TabUser.TabIndex = 2
        Me.TabUser.Text = "Users"
        '
        'txtUnderUser
        '
        Me.txtUnderUser.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnderUser.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtUnderUser.Location = New System.Drawing.Point(484, 142)
        Me.txtUnderUser.Name = "txtUnderUser"
        Me.txtUnderUser.Size = New System.Drawing.Size(247, 24)
        Me.txtUnderUser.TabIndex = 7
        Me.txtUnderUser.TextControl = ""
        Me.txtUnderUser.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtUnderUser.TextListHeight = 114
        '
        'txtDefaultSalePrice
        '
        Me.txtDefaultSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDefaultSalePrice.Location = New System.Drawing.Point(595, 173)
        Me.txtDefaultSalePrice.Name = "txtDefaultSalePrice"
        Me.txtDefaultSalePrice.Size = New System.Drawing.Size(247, 24)
        Me.txtDefaultSalePrice.TabIndex = 22
        Me.txtDefaultSalePrice.TextControl = ""
        Me.txtDefaultSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefaultSalePrice.TextListHeight = 114
        '
        'txtDefaultPurchasePrice
        '
        Me.txtDefaultPurchasePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultPurchasePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDefaultPurchasePrice.Location = New System.Drawing.Point(595, 198)
        Me.txtDefaultPurchasePrice.Name = "txtDefaultPurchasePrice"
        Me.txtDefaultPurchasePrice.Size = New System.Drawing.Size(247, 24)
        Me.txtDefaultPurchasePrice.TabIndex = 23
        Me.txtDefaultPurchasePrice.TextControl = ""
        Me.txtDefaultPurchasePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefaultPurchasePrice.TextListHeight = 114
        '
        'txtRistrictDiscMarkupStucture
        '
        Me.txtRistrictDiscMarkupStucture.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRistrictDiscMarkupStucture.Location = New System.Drawing.Point(819, 223)
        Me.txtRistrictDiscMarkupStucture.Name = "txtRistrictDiscMarkupStucture"
        Me.txtRistrictDiscMarkupStucture.Size = New System.Drawing.Size(23, 22)
        Me.txtRistrictDiscMarkupStucture.TabIndex = 24
        Me.txtRistrictDiscMarkupStucture.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRistrictDiscMarkupStucture.TextControl = "N"
        Me.txtRistrictDiscMarkupStucture.TextDecimalLen = 2
        Me.txtRistrictDiscMarkupStucture.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRistrictDiscMarkupStucture.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRistrictDiscMarkupStucture.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRistrictDiscMarkupStucture.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRistrictDiscMarkupStucture.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRistrictDiscMarkupStucture.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRistrictDiscMarkupStucture.TextMaxLength = 0
        Me.txtRistrictDiscMarkupStucture.TextPasswordChar = Nothing
        '
        'txtEnabletagSeriesGrp
        '
        Me.txtEnabletagSeriesGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnabletagSeriesGrp.Location = New System.Drawing.Point(657, 251)
        Me.txtEnabletagSeriesGrp.Name = "txtEnabletagSeriesGrp"
        Me.txtEnabletagSeriesGrp.Size = New System.Drawing.Size(23, 22)
        Me.txtEnabletagSeriesGrp.TabIndex = 25
        Me.txtEnabletagSeriesGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnabletagSeriesGrp.TextControl = "N"
        Me.txtEnabletagSeriesGrp.TextDecimalLen = 2
        Me.txtEnabletagSeriesGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnabletagSeriesGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnabletagSeriesGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnabletagSeriesGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnabletagSeriesGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnabletagSeriesGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnabletagSeriesGrp.TextMaxLength = 0
        Me.txtEnabletagSeriesGrp.TextPasswordChar = Nothing
        '
        'txtSeriesGrp
        '
        Me.txtSeriesGrp.BlockMasterType_CodeAllocate = 0
        Me.txtSeriesGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeriesGrp.ListLoadType = CybeVia.ListLoadType.VchSeriesGroup
        Me.txtSeriesGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtSeriesGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeriesGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSeriesGrp.Location = New System.Drawing.Point(702, 251)
        Me.txtSeriesGrp.Name = "txtSeriesGrp"
        Me.txtSeriesGrp.Size = New System.Drawing.Size(212, 25)
        Me.txtSeriesGrp.TabIndex = 26
        Me.txtSeriesGrp.TextControl = ""
        Me.txtSeriesGrp.TextGridListName = ""
        Me.txtSeriesGrp.TextListBefore = ""
        Me.txtSeriesGrp.TextListHeight = 114
        Me.txtSeriesGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeriesGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtEnabletagMasterGrp
        '
        Me.txtEnabletagMasterGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnabletagMasterGrp.Location = New System.Drawing.Point(657, 277)
        Me.txtEnabletagMasterGrp.Name = "txtEnabletagMasterGrp"
        Me.txtEnabletagMasterGrp.Size = New System.Drawing.Size(23, 22)
        Me.txtEnabletagMasterGrp.TabIndex = 27
        Me.txtEnabletagMasterGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnabletagMasterGrp.TextControl = "N"
        Me.txtEnabletagMasterGrp.TextDecimalLen = 2
        Me.txtEnabletagMasterGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnabletagMasterGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnabletagMasterGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnabletagMasterGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnabletagMasterGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnabletagMasterGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnabletagMasterGrp.TextMaxLength = 0
        Me.txtEnabletagMasterGrp.TextPasswordChar = Nothing
        '
        'txtMasterGrp
        '
        Me.txtMasterGrp.BlockMasterType_CodeAllocate = 0
        Me.txtMasterGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMasterGrp.ListLoadType = CybeVia.ListLoadType.VchSeriesGroup
        Me.txtMasterGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMasterGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMasterGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMasterGrp.Location = New System.Drawing.Point(702, 276)
        Me.txtMasterGrp.Name = "txtMasterGrp"
        Me.txtMasterGrp.Size = New System.Drawing.Size(212, 25)
        Me.txtMasterGrp.TabIndex = 28
        Me.txtMasterGrp.TextControl = ""
        Me.txtMasterGrp.TextGridListName = ""
        Me.txtMasterGrp.TextListBefore = ""
        Me.txtMasterGrp.TextListHeight = 114
        Me.txtMasterGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMasterGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(447, 281)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(180, 16)
        Me.Label28.TabIndex = 5555571
        Me.Label28.Text = "Tag Master Control Grouping"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(447, 254)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(133, 16)
        Me.Label27.TabIndex = 5555570
        Me.Label27.Text = "Tag Series Grouping"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(447, 226)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(336, 16)
        Me.Label25.TabIndex = 5555569
        Me.Label25.Text = "Allow to Change Discount/Markup Structure in Vouchers"
        '
        'tempPurchaseSaleprice
        '
        Me.tempPurchaseSaleprice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempPurchaseSaleprice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.tempPurchaseSaleprice.Location = New System.Drawing.Point(848, 201)
        Me.tempPurchaseSaleprice.Name = "tempPurchaseSaleprice"
        Me.tempPurchaseSaleprice.Size = New System.Drawing.Size(66, 22)
        Me.tempPurchaseSaleprice.TabIndex = 5555567
        Me.tempPurchaseSaleprice.TextControl = ""
        Me.tempPurchaseSaleprice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.tempPurchaseSaleprice.TextListHeight = 114
        Me.tempPurchaseSaleprice.Visible = False
        '
        'TempSalePrice
        '
        Me.TempSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TempSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.TempSalePrice.Location = New System.Drawing.Point(848, 173)
        Me.TempSalePrice.Name = "TempSalePrice"
        Me.TempSalePrice.Size = New System.Drawing.Size(66, 22)
        Me.TempSalePrice.TabIndex = 5555566
        Me.TempSalePrice.TextControl = ""
        Me.TempSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.TempSalePrice.TextListHeight = 114
        Me.TempSalePrice.Visible = False
        '
        'AccImage
        '
        Me.AccImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AccImage.Enabled = False
        Me.AccImage.ErrorImage = CType(resources.GetObject("AccImage.ErrorImage"), System.Drawing.Image)
        Me.AccImage.Image = CType(resources.GetObject("AccImage.Image"), System.Drawing.Image)
        Me.AccImage.Location = New System.Drawing.Point(731, 7)
        Me.AccImage.Name = "AccImage"
        Me.AccImage.Size = New System.Drawing.Size(130, 130)
        Me.AccImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AccImage.TabIndex = 5555560
        Me.AccImage.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(447, 201)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(144, 16)
        Me.Label24.TabIndex = 5555559
        Me.Label24.Text = "Default Purchase Price"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(447, 176)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(115, 16)
        Me.Label23.TabIndex = 5555557
        Me.Label23.Text = "Default Sale Price"
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(135, 115)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(23, 22)
        Me.KpTextBox1.TabIndex = 4
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(395, 145)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 16)
        Me.Label22.TabIndex = 15217
        Me.Label22.Text = "Under User"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(8, 487)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(266, 16)
        Me.Label83.TabIndex = 15216
        Me.Label83.Text = "Ristrict Item Deletion From Item Grid With F9"
        '
        'txtRistrictF9Grid
        '
        Me.txtRistrictF9Grid.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRistrictF9Grid.Location = New System.Drawing.Point(360, 484)
        Me.txtRistrictF9Grid.Name = "txtRistrictF9Grid"
        Me.txtRistrictF9Grid.Size = New System.Drawing.Size(22, 22)
        Me.txtRistrictF9Grid.TabIndex = 20
        Me.txtRistrictF9Grid.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRistrictF9Grid.TextControl = "N"
        Me.txtRistrictF9Grid.TextDecimalLen = 2
        Me.txtRistrictF9Grid.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRistrictF9Grid.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRistrictF9Grid.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRistrictF9Grid.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRistrictF9Grid.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRistrictF9Grid.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRistrictF9Grid.TextMaxLength = 0
        Me.txtRistrictF9Grid.TextPasswordChar = Nothing
        '
        'txtPersonName
        '
        Me.txtPersonName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPersonName.Location = New System.Drawing.Point(135, 9)
        Me.txtPersonName.Name = "txtPersonName"
        Me.txtPersonName.Size = New System.Drawing.Size(247, 24)
        Me.txtPersonName.TabIndex = 0
        Me.txtPersonName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPersonName.TextControl = ""
        Me.txtPersonName.TextDecimalLen = 2
        Me.txtPersonName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPersonName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPersonName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPersonName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPersonName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPersonName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPersonName.TextMaxLength = 20
        Me.txtPersonName.TextPasswordChar = Nothing
        '
        'txtUserName
        '
        Me.txtUserName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUserName.Location = New System.Drawing.Point(135, 35)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(247, 24)
        Me.txtUserName.TabIndex = 1
        Me.txtUserName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUserName.TextControl = ""
        Me.txtUserName.TextDecimalLen = 2
        Me.txtUserName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUserName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUserName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUserName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUserName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtUserName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUserName.TextMaxLength = 20
        Me.txtUserName.TextPasswordChar = Nothing
        '
        'txtPassword
        '
        Me.txtPassword.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPassword.Location = New System.Drawing.Point(135, 62)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(247, 24)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPassword.TextControl = ""
        Me.txtPassword.TextDecimalLen = 2
        Me.txtPassword.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPassword.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPassword.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPassword.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPassword.TextMaxLength = 20
        Me.txtPassword.TextPasswordChar = "*"
        '
        'txtRecheck
        '
        Me.txtRecheck.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRecheck.Location = New System.Drawing.Point(135, 89)
        Me.txtRecheck.Name = "txtRecheck"
        Me.txtRecheck.Size = New System.Drawing.Size(247, 24)
        Me.txtRecheck.TabIndex = 3
        Me.txtRecheck.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRecheck.TextControl = ""
        Me.txtRecheck.TextDecimalLen = 2
        Me.txtRecheck.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRecheck.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRecheck.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRecheck.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRecheck.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtRecheck.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRecheck.TextMaxLength = 20
        Me.txtRecheck.TextPasswordChar = "*"
        '
        'txtImagePath
        '
        Me.txtImagePath.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtImagePath.Location = New System.Drawing.Point(171, 116)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.Size = New System.Drawing.Size(457, 22)
        Me.txtImagePath.TabIndex = 5555555
        Me.txtImagePath.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtImagePath.TextControl = ""
        Me.txtImagePath.TextDecimalLen = 2
        Me.txtImagePath.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImagePath.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImagePath.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImagePath.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtImagePath.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImagePath.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImagePath.TextMaxLength = 20
        Me.txtImagePath.TextPasswordChar = Nothing
        Me.txtImagePath.Visible = False
        '
        'txtUserType
        '
        Me.txtUserType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtUserType.Location = New System.Drawing.Point(135, 142)
        Me.txtUserType.Name = "txtUserType"
        Me.txtUserType.Size = New System.Drawing.Size(247, 24)
        Me.txtUserType.TabIndex = 6
        Me.txtUserType.TextControl = ""
        Me.txtUserType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtUserType.TextListHeight = 114
        '
        'txtPrintDocument
        '
        Me.txtPrintDocument.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintDocument.Location = New System.Drawing.Point(360, 170)
        Me.txtPrintDocument.Name = "txtPrintDocument"
        Me.txtPrintDocument.Size = New System.Drawing.Size(23, 22)
        Me.txtPrintDocument.TabIndex = 8
        Me.txtPrintDocument.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintDocument.TextControl = "Y"
        Me.txtPrintDocument.TextDecimalLen = 2
        Me.txtPrintDocument.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintDocument.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintDocument.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintDocument.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintDocument.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintDocument.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintDocument.TextMaxLength = 0
        Me.txtPrintDocument.TextPasswordChar = Nothing
        '
        'txtRePrintDocument
        '
        Me.txtRePrintDocument.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRePrintDocument.Location = New System.Drawing.Point(360, 195)
        Me.txtRePrintDocument.Name = "txtRePrintDocument"
        Me.txtRePrintDocument.Size = New System.Drawing.Size(23, 22)
        Me.txtRePrintDocument.TabIndex = 9
        Me.txtRePrintDocument.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRePrintDocument.TextControl = "Y"
        Me.txtRePrintDocument.TextDecimalLen = 2
        Me.txtRePrintDocument.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRePrintDocument.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRePrintDocument.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRePrintDocument.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRePrintDocument.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRePrintDocument.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRePrintDocument.TextMaxLength = 0
        Me.txtRePrintDocument.TextPasswordChar = Nothing
        '
        'txtVchItemValue
        '
        Me.txtVchItemValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchItemValue.Location = New System.Drawing.Point(360, 220)
        Me.txtVchItemValue.Name = "txtVchItemValue"
        Me.txtVchItemValue.Size = New System.Drawing.Size(23, 22)
        Me.txtVchItemValue.TabIndex = 10
        Me.txtVchItemValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchItemValue.TextControl = "N"
        Me.txtVchItemValue.TextDecimalLen = 2
        Me.txtVchItemValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchItemValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchItemValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchItemValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchItemValue.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtVchItemValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchItemValue.TextMaxLength = 0
        Me.txtVchItemValue.TextPasswordChar = Nothing
        '
        'txtReportItemValue
        '
        Me.txtReportItemValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtReportItemValue.Location = New System.Drawing.Point(360, 245)
        Me.txtReportItemValue.Name = "txtReportItemValue"
        Me.txtReportItemValue.Size = New System.Drawing.Size(23, 22)
        Me.txtReportItemValue.TabIndex = 11
        Me.txtReportItemValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtReportItemValue.TextControl = "N"
        Me.txtReportItemValue.TextDecimalLen = 2
        Me.txtReportItemValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtReportItemValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtReportItemValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtReportItemValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtReportItemValue.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtReportItemValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtReportItemValue.TextMaxLength = 0
        Me.txtReportItemValue.TextPasswordChar = Nothing
        '
        'txtEmailReport
        '
        Me.txtEmailReport.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEmailReport.Location = New System.Drawing.Point(360, 271)
        Me.txtEmailReport.Name = "txtEmailReport"
        Me.txtEmailReport.Size = New System.Drawing.Size(23, 22)
        Me.txtEmailReport.TabIndex = 12
        Me.txtEmailReport.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEmailReport.TextControl = "Y"
        Me.txtEmailReport.TextDecimalLen = 2
        Me.txtEmailReport.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEmailReport.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEmailReport.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEmailReport.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEmailReport.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEmailReport.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEmailReport.TextMaxLength = 0
        Me.txtEmailReport.TextPasswordChar = Nothing
        '
        'txtRALBETOReport
        '
        Me.txtRALBETOReport.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRALBETOReport.Location = New System.Drawing.Point(360, 297)
        Me.txtRALBETOReport.Name = "txtRALBETOReport"
        Me.txtRALBETOReport.Size = New System.Drawing.Size(23, 22)
        Me.txtRALBETOReport.TabIndex = 13
        Me.txtRALBETOReport.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRALBETOReport.TextControl = "Y"
        Me.txtRALBETOReport.TextDecimalLen = 2
        Me.txtRALBETOReport.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRALBETOReport.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRALBETOReport.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRALBETOReport.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRALBETOReport.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRALBETOReport.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRALBETOReport.TextMaxLength = 0
        Me.txtRALBETOReport.TextPasswordChar = Nothing
        '
        'txtExportReport
        '
        Me.txtExportReport.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtExportReport.Location = New System.Drawing.Point(360, 323)
        Me.txtExportReport.Name = "txtExportReport"
        Me.txtExportReport.Size = New System.Drawing.Size(23, 22)
        Me.txtExportReport.TabIndex = 14
        Me.txtExportReport.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtExportReport.TextControl = "Y"
        Me.txtExportReport.TextDecimalLen = 2
        Me.txtExportReport.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtExportReport.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtExportReport.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtExportReport.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtExportReport.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtExportReport.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtExportReport.TextMaxLength = 0
        Me.txtExportReport.TextPasswordChar = Nothing
        '
        'txtPrintVch
        '
        Me.txtPrintVch.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintVch.Location = New System.Drawing.Point(360, 350)
        Me.txtPrintVch.Name = "txtPrintVch"
        Me.txtPrintVch.Size = New System.Drawing.Size(23, 22)
        Me.txtPrintVch.TabIndex = 15
        Me.txtPrintVch.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintVch.TextControl = "Y"
        Me.txtPrintVch.TextDecimalLen = 2
        Me.txtPrintVch.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintVch.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintVch.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintVch.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintVch.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintVch.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintVch.TextMaxLength = 0
        Me.txtPrintVch.TextPasswordChar = Nothing
        '
        'txtBackUp
        '
        Me.txtBackUp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBackUp.Location = New System.Drawing.Point(360, 377)
        Me.txtBackUp.Name = "txtBackUp"
        Me.txtBackUp.Size = New System.Drawing.Size(23, 22)
        Me.txtBackUp.TabIndex = 16
        Me.txtBackUp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBackUp.TextControl = "Y"
        Me.txtBackUp.TextDecimalLen = 2
        Me.txtBackUp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBackUp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBackUp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBackUp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBackUp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBackUp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBackUp.TextMaxLength = 0
        Me.txtBackUp.TextPasswordChar = Nothing
        '
        'txtDataCheckList
        '
        Me.txtDataCheckList.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDataCheckList.Location = New System.Drawing.Point(360, 404)
        Me.txtDataCheckList.Name = "txtDataCheckList"
        Me.txtDataCheckList.Size = New System.Drawing.Size(23, 22)
        Me.txtDataCheckList.TabIndex = 17
        Me.txtDataCheckList.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDataCheckList.TextControl = "Y"
        Me.txtDataCheckList.TextDecimalLen = 2
        Me.txtDataCheckList.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDataCheckList.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDataCheckList.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDataCheckList.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDataCheckList.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDataCheckList.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDataCheckList.TextMaxLength = 0
        Me.txtDataCheckList.TextPasswordChar = Nothing
        '
        'txtBackDateEntry
        '
        Me.txtBackDateEntry.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBackDateEntry.Location = New System.Drawing.Point(360, 430)
        Me.txtBackDateEntry.Name = "txtBackDateEntry"
        Me.txtBackDateEntry.Size = New System.Drawing.Size(23, 22)
        Me.txtBackDateEntry.TabIndex = 18
        Me.txtBackDateEntry.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBackDateEntry.TextControl = "N"
        Me.txtBackDateEntry.TextDecimalLen = 2
        Me.txtBackDateEntry.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBackDateEntry.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBackDateEntry.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBackDateEntry.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBackDateEntry.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBackDateEntry.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBackDateEntry.TextMaxLength = 0
        Me.txtBackDateEntry.TextPasswordChar = Nothing
        '
        'txtBindUserHDD
        '
        Me.txtBindUserHDD.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBindUserHDD.Location = New System.Drawing.Point(360, 456)
        Me.txtBindUserHDD.Name = "txtBindUserHDD"
        Me.txtBindUserHDD.Size = New System.Drawing.Size(23, 22)
        Me.txtBindUserHDD.TabIndex = 19
        Me.txtBindUserHDD.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBindUserHDD.TextControl = "N"
        Me.txtBindUserHDD.TextDecimalLen = 2
        Me.txtBindUserHDD.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBindUserHDD.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBindUserHDD.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBindUserHDD.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBindUserHDD.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBindUserHDD.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBindUserHDD.TextMaxLength = 0
        Me.txtBindUserHDD.TextPasswordChar = Nothing
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 433)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(152, 16)
        Me.Label21.TabIndex = 172
        Me.Label21.Text = "Restrict Back Date Entry"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 459)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(215, 16)
        Me.Label20.TabIndex = 170
        Me.Label20.Text = "Bind User with Specified Hard Disk"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 407)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(121, 16)
        Me.Label19.TabIndex = 168
        Me.Label19.Text = "Maintain Audit Trail"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 380)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(135, 16)
        Me.Label18.TabIndex = 166
        Me.Label18.Text = "Allow Backup of Data"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 353)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(161, 16)
        Me.Label17.TabIndex = 164
        Me.Label17.Text = "Allow Printing of Vouchers"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 326)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(146, 16)
        Me.Label16.TabIndex = 162
        Me.Label16.Text = "Allow Export of Reports"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 300)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(137, 16)
        Me.Label15.TabIndex = 160
        Me.Label15.Text = "Allow RALBETO of Reports"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 274)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(160, 16)
        Me.Label14.TabIndex = 158
        Me.Label14.Text = "Allow Emailing of Reports"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 248)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(172, 16)
        Me.Label13.TabIndex = 156
        Me.Label13.Text = "Hide Item values in Reports"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 223)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(181, 16)
        Me.Label12.TabIndex = 154
        Me.Label12.Text = "Hide Item values in Vouchers"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 198)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(194, 16)
        Me.Label11.TabIndex = 152
        Me.Label11.Text = "Allow Re-Printing of Documents"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 173)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(172, 16)
        Me.Label26.TabIndex = 150
        Me.Label26.Text = "Allow Printing of Documents"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(632, 115)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 5
        Me.Button8.Text = "Path"
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(6, 119)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 16)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "User Image"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(6, 145)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 16)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "User Type"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(6, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 16)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Person Name"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(1008, 519)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 29
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(6, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Password"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(6, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Recheck Password"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.txtShowMaster)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.MasterTV)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.cmdBack)
        Me.TabPage1.Controls.Add(Me.CmdMaster1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1107, 548)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Master"
        '
        'txtShowMaster
        '
        Me.txtShowMaster.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowMaster.Location = New System.Drawing.Point(269, 7)
        Me.txtShowMaster.Name = "txtShowMaster"
        Me.txtShowMaster.Size = New System.Drawing.Size(23, 22)
        Me.txtShowMaster.TabIndex = 19
        Me.txtShowMaster.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowMaster.TextControl = "Y"
        Me.txtShowMaster.TextDecimalLen = 2
        Me.txtShowMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowMaster.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowMaster.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowMaster.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowMaster.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowMaster.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowMaster.TextMaxLength = 0
        Me.txtShowMaster.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(26, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(204, 16)
        Me.Label4.TabIndex = 15180
        Me.Label4.Text = "Allow Permission to Show Master"
        '
        'MasterTV
        '
        Me.MasterTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MasterTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasterTV.FullRowSelect = True
        Me.MasterTV.Indent = 11
        Me.MasterTV.ItemHeight = 18
        Me.MasterTV.Location = New System.Drawing.Point(23, 37)
        Me.MasterTV.Name = "MasterTV"
        Me.MasterTV.Size = New System.Drawing.Size(408, 442)
        Me.MasterTV.TabIndex = 20
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1010, 484)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Next =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(8, 484)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack.TabIndex = 5
        Me.cmdBack.Text = "<<= Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'CmdMaster1
        '
        Me.CmdMaster1.ForeColor = System.Drawing.Color.Black
        Me.CmdMaster1.Location = New System.Drawing.Point(110, 484)
        Me.CmdMaster1.Name = "CmdMaster1"
        Me.CmdMaster1.Size = New System.Drawing.Size(93, 23)
        Me.CmdMaster1.TabIndex = 21
        Me.CmdMaster1.Text = "Clear All"
        Me.CmdMaster1.UseVisualStyleBackColor = True
        '
        'TabTransaction
        '
        Me.TabTransaction.BackColor = System.Drawing.SystemColors.Control
        Me.TabTransaction.Controls.Add(Me.txtShowTransaction)
        Me.TabTransaction.Controls.Add(Me.Label5)
        Me.TabTransaction.Controls.Add(Me.TransTV)
        Me.TabTransaction.Controls.Add(Me.Button2)
        Me.TabTransaction.Controls.Add(Me.Button3)
        Me.TabTransaction.Controls.Add(Me.CmdTran1)
        Me.TabTransaction.Location = New System.Drawing.Point(4, 22)
        Me.TabTransaction.Name = "TabTransaction"
        Me.TabTransaction.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTransaction.Size = New System.Drawing.Size(1107, 548)
        Me.TabTransaction.TabIndex = 0
        Me.TabTransaction.Text = "Transactions"
        '
        'txtShowTransaction
        '
        Me.txtShowTransaction.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowTransaction.Location = New System.Drawing.Point(269, 7)
        Me.txtShowTransaction.Name = "txtShowTransaction"
        Me.txtShowTransaction.Size = New System.Drawing.Size(23, 22)
        Me.txtShowTransaction.TabIndex = 23
        Me.txtShowTransaction.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowTransaction.TextControl = "Y"
        Me.txtShowTransaction.TextDecimalLen = 2
        Me.txtShowTransaction.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowTransaction.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowTransaction.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowTransaction.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowTransaction.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowTransaction.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowTransaction.TextMaxLength = 0
        Me.txtShowTransaction.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(26, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(234, 16)
        Me.Label5.TabIndex = 15182
        Me.Label5.Text = "Allow Permission to Show Transaction"
        '
        'TransTV
        '
        Me.TransTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TransTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TransTV.FullRowSelect = True
        Me.TransTV.Indent = 11
        Me.TransTV.ItemHeight = 18
        Me.TransTV.Location = New System.Drawing.Point(23, 37)
        Me.TransTV.Name = "TransTV"
        Me.TransTV.Size = New System.Drawing.Size(408, 442)
        Me.TransTV.TabIndex = 24
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1010, 484)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 26
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(8, 484)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "<<= Back"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'CmdTran1
        '
        Me.CmdTran1.ForeColor = System.Drawing.Color.Black
        Me.CmdTran1.Location = New System.Drawing.Point(110, 484)
        Me.CmdTran1.Name = "CmdTran1"
        Me.CmdTran1.Size = New System.Drawing.Size(93, 23)
        Me.CmdTran1.TabIndex = 25
        Me.CmdTran1.Text = "Clear All"
        Me.CmdTran1.UseVisualStyleBackColor = True
        '
        'TabDisplay
        '
        Me.TabDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.TabDisplay.Controls.Add(Me.txtShowReport)
        Me.TabDisplay.Controls.Add(Me.Label6)
        Me.TabDisplay.Controls.Add(Me.Button9)
        Me.TabDisplay.Controls.Add(Me.DispTV)
        Me.TabDisplay.Controls.Add(Me.Button4)
        Me.TabDisplay.Controls.Add(Me.Button5)
        Me.TabDisplay.Location = New System.Drawing.Point(4, 22)
        Me.TabDisplay.Name = "TabDisplay"
        Me.TabDisplay.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDisplay.Size = New System.Drawing.Size(1107, 548)
        Me.TabDisplay.TabIndex = 1
        Me.TabDisplay.Text = "Reports"
        '
        'txtShowReport
        '
        Me.txtShowReport.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowReport.Location = New System.Drawing.Point(269, 7)
        Me.txtShowReport.Name = "txtShowReport"
        Me.txtShowReport.Size = New System.Drawing.Size(23, 22)
        Me.txtShowReport.TabIndex = 27
        Me.txtShowReport.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowReport.TextControl = "Y"
        Me.txtShowReport.TextDecimalLen = 2
        Me.txtShowReport.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowReport.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowReport.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowReport.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowReport.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowReport.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowReport.TextMaxLength = 0
        Me.txtShowReport.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(26, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(211, 16)
        Me.Label6.TabIndex = 15183
        Me.Label6.Text = "Allow Permission to Show Reports"
        '
        'Button9
        '
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Location = New System.Drawing.Point(110, 484)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(93, 23)
        Me.Button9.TabIndex = 29
        Me.Button9.Text = "Clear All"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'DispTV
        '
        Me.DispTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DispTV.FullRowSelect = True
        Me.DispTV.Indent = 11
        Me.DispTV.ItemHeight = 18
        Me.DispTV.Location = New System.Drawing.Point(23, 37)
        Me.DispTV.Name = "DispTV"
        Me.DispTV.Size = New System.Drawing.Size(408, 442)
        Me.DispTV.TabIndex = 28
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(1010, 484)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 30
        Me.Button4.Text = "Next =>>"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(8, 484)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 35
        Me.Button5.Text = "<<= Back"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.AdminTV)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button7)
        Me.TabPage2.Controls.Add(Me.CmdAdmin3)
        Me.TabPage2.Controls.Add(Me.txtShowAdmin)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1107, 548)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Administration"
        '
        'AdminTV
        '
        Me.AdminTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AdminTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdminTV.FullRowSelect = True
        Me.AdminTV.Indent = 11
        Me.AdminTV.ItemHeight = 18
        Me.AdminTV.Location = New System.Drawing.Point(23, 37)
        Me.AdminTV.Name = "AdminTV"
        Me.AdminTV.Size = New System.Drawing.Size(408, 442)
        Me.AdminTV.TabIndex = 32
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(26, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(201, 16)
        Me.Label7.TabIndex = 15185
        Me.Label7.Text = "Allow Permission to Show Admin"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(1010, 484)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 34
        Me.Button6.Text = "Next =>>"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(8, 484)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 44
        Me.Button7.Text = "<<= Back"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'CmdAdmin3
        '
        Me.CmdAdmin3.ForeColor = System.Drawing.Color.Black
        Me.CmdAdmin3.Location = New System.Drawing.Point(110, 484)
        Me.CmdAdmin3.Name = "CmdAdmin3"
        Me.CmdAdmin3.Size = New System.Drawing.Size(93, 23)
        Me.CmdAdmin3.TabIndex = 33
        Me.CmdAdmin3.Text = "Clear All"
        Me.CmdAdmin3.UseVisualStyleBackColor = True
        '
        'txtShowAdmin
        '
        Me.txtShowAdmin.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowAdmin.Location = New System.Drawing.Point(269, 7)
        Me.txtShowAdmin.Name = "txtShowAdmin"
        Me.txtShowAdmin.Size = New System.Drawing.Size(23, 22)
        Me.txtShowAdmin.TabIndex = 31
        Me.txtShowAdmin.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowAdmin.TextControl = "Y"
        Me.txtShowAdmin.TextDecimalLen = 2
        Me.txtShowAdmin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowAdmin.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowAdmin.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowAdmin.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowAdmin.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowAdmin.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowAdmin.TextMaxLength = 0
        Me.txtShowAdmin.TextPasswordChar = Nothing
        '
        'cmdSave
        '
        Me.cmdSave.ForeColor = System.Drawing.Color.Black
        Me.cmdSave.Location = New System.Drawing.Point(918, 608)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 35
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.ForeColor = System.Drawing.Color.Black
        Me.cmdQuit.Location = New System.Drawing.Point(1014, 608)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 36
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 10
        Me.KpBackScreen1.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(8, 514)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(222, 16)
        Me.Label29.TabIndex = 5555573
        Me.Label29.Text = "Allow To Create New Financial Year"
        '
        'txtAllowCreateFY
        '
        Me.txtAllowCreateFY.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAllowCreateFY.Location = New System.Drawing.Point(360, 511)
        Me.txtAllowCreateFY.Name = "txtAllowCreateFY"
        Me.txtAllowCreateFY.Size = New System.Drawing.Size(22, 22)
        Me.txtAllowCreateFY.TabIndex = 21
        Me.txtAllowCreateFY.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAllowCreateFY.TextControl = "N"
        Me.txtAllowCreateFY.TextDecimalLen = 2
        Me.txtAllowCreateFY.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAllowCreateFY.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAllowCreateFY.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAllowCreateFY.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAllowCreateFY.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAllowCreateFY.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAllowCreateFY.TextMaxLength = 0
        Me.txtAllowCreateFY.TextPasswordChar = Nothing
        '
        'frmUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1292, 702)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmUsers"
        Me.ShowInTaskbar = False
        Me.Text = "frmUsers"
        Me.TabControl1.ResumeLayout(False)
        Me.TabUser.ResumeLayout(False)
        Me.TabUser.PerformLayout()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabTransaction.ResumeLayout(False)
        Me.TabTransaction.PerformLayout()
        Me.TabDisplay.ResumeLayout(False)
        Me.TabDisplay.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
