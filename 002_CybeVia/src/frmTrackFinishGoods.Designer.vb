Partial Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Public Dated As Date

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.cmdPickItem = New System.Windows.Forms.Button()
        Me.FinishGoodsList = New System.Windows.Forms.ListView()
        Me.txtRefFinishGoods = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListMasters = New CybeVia.KPListBoxText()
        Me.txtDate = New CybeVia.KPText()
        Me.ListProcess = New CybeVia.KPListBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.ListItem = New CybeVia.KPListBox()
        Me.txtParaOpen = New CybeVia.KPTextBox()
        Me.txtParaPredifine = New CybeVia.KPListBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.txtDateNepali = New CybeVia.KPDate()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(975, 413)
        Me.PictureBox1.TabIndex = 15484
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(975, 21)
        Me.lblp.TabIndex = 15485
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 392)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(975, 21)
        Me.PictureBottom.TabIndex = 15487
        Me.PictureBottom.TabStop = False
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(12, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(951, 22)
        Me.lblItem.TabIndex = 15490
        Me.lblItem.Text = "Job Id : , Dated : "
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(504, 363)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 15493
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(406, 363)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15492
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(13, 393)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(962, 19)
        Me.lblBottom.TabIndex = 15494
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(940, 18)
        Me.lblTitle.TabIndex = 15500
        Me.lblTitle.Text = "Finished Goods to be Issued"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(948, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15499
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(690, 284)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15502
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(778, 284)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15503
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAltQty.Visible = False
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(835, 284)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15504
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSubQty.Visible = False
        '
        'cmdPickItem
        '
        Me.cmdPickItem.Location = New System.Drawing.Point(82, 363)
        Me.cmdPickItem.Name = "cmdPickItem"
        Me.cmdPickItem.Size = New System.Drawing.Size(256, 23)
        Me.cmdPickItem.TabIndex = 15507
        Me.cmdPickItem.Text = "Repeat Items from Main Screen - Alt. R"
        Me.cmdPickItem.UseVisualStyleBackColor = True
        '
        'FinishGoodsList
        '
        Me.FinishGoodsList.BackColor = System.Drawing.Color.White
        Me.FinishGoodsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FinishGoodsList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinishGoodsList.ForeColor = System.Drawing.Color.Black
        Me.FinishGoodsList.FullRowSelect = True
        Me.FinishGoodsList.GridLines = True
        Me.FinishGoodsList.Location = New System.Drawing.Point(668, 141)
        Me.FinishGoodsList.Name = "FinishGoodsList"
        Me.FinishGoodsList.Size = New System.Drawing.Size(215, 118)
        Me.FinishGoodsList.TabIndex = 15518
        Me.FinishGoodsList.UseCompatibleStateImageBehavior = False
        Me.FinishGoodsList.View = System.Windows.Forms.View.Details
        Me.FinishGoodsList.Visible = False
        '
        'txtRefFinishGoods
        '
        Me.txtRefFinishGoods.BackColor = System.Drawing.Color.Silver
        Me.txtRefFinishGoods.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefFinishGoods.Location = New System.Drawing.Point(669, 124)
        Me.txtRefFinishGoods.Name = "txtRefFinishGoods"
        Me.txtRefFinishGoods.Size = New System.Drawing.Size(214, 21)
        Me.txtRefFinishGoods.TabIndex = 15519
        Me.txtRefFinishGoods.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(5, 363)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 23)
        Me.Button1.TabIndex = 15520
        Me.Button1.Text = "Load List"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ListMasters
        '
        Me.ListMasters.BlockMasterType_CodeAllocate = 0
        Me.ListMasters.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMasters.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMasters.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMasters.ListSelect_MasterCode_Value = CType(0, Long)
        Me.ListMasters.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMasters.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMasters.Location = New System.Drawing.Point(668, 111)
        Me.ListMasters.Name = "ListMasters"
        Me.ListMasters.Size = New System.Drawing.Size(215, 24)
        Me.ListMasters.TabIndex = 15506
        Me.ListMasters.TextControl = ""
        Me.ListMasters.TextGridListName = ""
        Me.ListMasters.TextListBefore = ""
        Me.ListMasters.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMasters.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMasters.Visible = False
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(417, 194)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(141, 24)
        Me.txtDate.TabIndex = 15505
        Me.txtDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-04-2020"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2021, 4, 10, 11, 59, 1, 364)
        Me.txtDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate.TextDrCrBefore = "D"
        Me.txtDate.TextEDecimalLen = 2
        Me.txtDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDate.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDate.TextYesNoBefore = "Y"
        Me.txtDate.Visible = False
        '
        'ListProcess
        '
        Me.ListProcess.BlockMasterType_CodeAllocate = 0
        Me.ListProcess.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.ListProcess.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListProcess.Location = New System.Drawing.Point(212, 111)
        Me.ListProcess.Name = "ListProcess"
        Me.ListProcess.Size = New System.Drawing.Size(153, 23)
        Me.ListProcess.TabIndex = 15501
        Me.ListProcess.TextControl = ""
        Me.ListProcess.TextGridListName = ""
        Me.ListProcess.TextListBefore = ""
        Me.ListProcess.TextListHeight = 114
        Me.ListProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListProcess.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(222, 169)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 15498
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
        'ListItem
        '
        Me.ListItem.BlockMasterType_CodeAllocate = 0
        Me.ListItem.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListItem.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListItem.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListItem.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListItem.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListItem.Location = New System.Drawing.Point(212, 140)
        Me.ListItem.Name = "ListItem"
        Me.ListItem.Size = New System.Drawing.Size(153, 23)
        Me.ListItem.TabIndex = 15495
        Me.ListItem.TextControl = ""
        Me.ListItem.TextGridListName = ""
        Me.ListItem.TextListBefore = ""
        Me.ListItem.TextListHeight = 114
        Me.ListItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListItem.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListItem.Visible = False
        '
        'txtParaOpen
        '
        Me.txtParaOpen.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParaOpen.Location = New System.Drawing.Point(371, 154)
        Me.txtParaOpen.Name = "txtParaOpen"
        Me.txtParaOpen.Size = New System.Drawing.Size(143, 22)
        Me.txtParaOpen.TabIndex = 15496
        Me.txtParaOpen.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParaOpen.TextControl = ""
        Me.txtParaOpen.TextDecimalLen = 2
        Me.txtParaOpen.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtParaOpen.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaOpen.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParaOpen.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParaOpen.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParaOpen.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParaOpen.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParaOpen.TextMaxLength = 0
        Me.txtParaOpen.TextPasswordChar = Nothing
        Me.txtParaOpen.Visible = False
        '
        'txtParaPredifine
        '
        Me.txtParaPredifine.BlockMasterType_CodeAllocate = 0
        Me.txtParaPredifine.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParaPredifine.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParaPredifine.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParaPredifine.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParaPredifine.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParaPredifine.Location = New System.Drawing.Point(371, 124)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(209, 24)
        Me.txtParaPredifine.TabIndex = 15497
        Me.txtParaPredifine.TextControl = ""
        Me.txtParaPredifine.TextGridListName = ""
        Me.txtParaPredifine.TextListBefore = ""
        Me.txtParaPredifine.TextListHeight = 114
        Me.txtParaPredifine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaPredifine.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtParaPredifine.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(16, 60)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(947, 221)
        Me.KpGridW1.TabIndex = 15491
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(222, 211)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(143, 22)
        Me.KpTextBox1.TabIndex = 15521
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        Me.KpTextBox1.Visible = False
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(520, 165)
        Me.txtDateNepali.Name = "txtDateNepali"
        Me.txtDateNepali.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDateNepali.NepaliDateText = "18-12-2079"
        Me.txtDateNepali.NepaliDay = CType(19, Long)
        Me.txtDateNepali.NepaliMonth = CType(12, Long)
        Me.txtDateNepali.NepaliYear = CType(2076, Long)
        Me.txtDateNepali.RomanDateText = "01-04-2020"
        Me.txtDateNepali.RomanDay = CType(1, Long)
        Me.txtDateNepali.RomanMonth = CType(4, Long)
        Me.txtDateNepali.RomanYear = CType(2020, Long)
        Me.txtDateNepali.Size = New System.Drawing.Size(101, 23)
        Me.txtDateNepali.TabIndex = 15522
        Me.txtDateNepali.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtDateNepali.TextControl = "01-04-2020"
        Me.txtDateNepali.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtDateNepali.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtDateNepali.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtDateNepali.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.txtDateNepali.TextLocked = CybeVia.KPDateLocked.LockFalse
        Me.txtDateNepali.Visible = False
        '
        'frmTrackFinishGoods
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 413)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtRefFinishGoods)
        Me.Controls.Add(Me.FinishGoodsList)
        Me.Controls.Add(Me.cmdPickItem)
        Me.Controls.Add(Me.ListMasters)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.ListProcess)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.ListItem)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmTrackFinishGoods"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTrackFinishGoods"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents ListItem As CybeVia.KPListBox
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents ListProcess As CybeVia.KPListBox
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents txtDate As CybeVia.KPText
    Friend WithEvents ListMasters As CybeVia.KPListBoxText
    Friend WithEvents cmdPickItem As System.Windows.Forms.Button
    Friend WithEvents FinishGoodsList As System.Windows.Forms.ListView
    Friend WithEvents txtRefFinishGoods As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents txtDateNepali As CybeVia.KPDate
End Class
