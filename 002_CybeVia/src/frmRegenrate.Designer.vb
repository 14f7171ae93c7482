<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegenrate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblBasis = New System.Windows.Forms.Label
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblRegen = New System.Windows.Forms.Label
        Me.SelectAllVch = New System.Windows.Forms.RadioButton
        Me.SelectedVch = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.CheckSale = New System.Windows.Forms.CheckBox
        Me.CheckPurchase = New System.Windows.Forms.CheckBox
        Me.CheckPurRet = New System.Windows.Forms.CheckBox
        Me.CheckSaleRet = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.CheckMRN = New System.Windows.Forms.CheckBox
        Me.CheckDelNote = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ProgBar = New System.Windows.Forms.ProgressBar
        Me.lblTotalVch = New System.Windows.Forms.Label
        Me.txtEndDate2 = New KPDate
        Me.txtStartDate2 = New KPDate
        Me.txtApplyFilter = New KPTextBox
        Me.txtBasisOf = New KPListDefault
        Me.txtSaleType = New KPListBox
        Me.txtEndDate = New KPText
        Me.txtStartDate = New KPText
        Me.txtSeries_Sale = New KPListBox
        Me.txtSeries_Purchase = New KPListBox
        Me.txtSeries_DN = New KPListBox
        Me.txtSeries_SaleRet = New KPListBox
        Me.txtSeries_PurchaseRet = New KPListBox
        Me.txtSeries_MRN = New KPListBox
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(283, 389)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 16)
        Me.Label2.TabIndex = 15405
        Me.Label2.Text = "Start Date"
        '
        'lblBasis
        '
        Me.lblBasis.AutoSize = True
        Me.lblBasis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBasis.Location = New System.Drawing.Point(11, 147)
        Me.lblBasis.Name = "lblBasis"
        Me.lblBasis.Size = New System.Drawing.Size(124, 16)
        Me.lblBasis.TabIndex = 15403
        Me.lblBasis.Text = "Vch. on the Basis of"
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(-3, 420)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(687, 19)
        Me.lblBottom.TabIndex = 15402
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 418)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(684, 21)
        Me.PictureBottom.TabIndex = 15401
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(45, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(615, 18)
        Me.lblTitle.TabIndex = 15400
        Me.lblTitle.Text = "Regenrate Vch."
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(666, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15399
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(684, 21)
        Me.lblp.TabIndex = 15398
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(684, 439)
        Me.PictureBox1.TabIndex = 15397
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(294, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 15407
        Me.Label1.Text = "End Date"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(11, 179)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(141, 16)
        Me.lblType.TabIndex = 15409
        Me.lblType.Text = "Select Purchase Type"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(12, 223)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 16)
        Me.Label5.TabIndex = 15410
        Me.Label5.Text = "Vch. Type"
        '
        'lblRegen
        '
        Me.lblRegen.AutoSize = True
        Me.lblRegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRegen.Location = New System.Drawing.Point(9, 365)
        Me.lblRegen.Name = "lblRegen"
        Me.lblRegen.Size = New System.Drawing.Size(69, 16)
        Me.lblRegen.TabIndex = 15411
        Me.lblRegen.Text = "Vch. Type"
        Me.lblRegen.Visible = False
        '
        'SelectAllVch
        '
        Me.SelectAllVch.AutoSize = True
        Me.SelectAllVch.Checked = True
        Me.SelectAllVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.SelectAllVch.Location = New System.Drawing.Point(14, 28)
        Me.SelectAllVch.Name = "SelectAllVch"
        Me.SelectAllVch.Size = New System.Drawing.Size(101, 20)
        Me.SelectAllVch.TabIndex = 15412
        Me.SelectAllVch.TabStop = True
        Me.SelectAllVch.Text = "All Vouchers"
        Me.SelectAllVch.UseVisualStyleBackColor = True
        '
        'SelectedVch
        '
        Me.SelectedVch.AutoSize = True
        Me.SelectedVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.SelectedVch.Location = New System.Drawing.Point(182, 28)
        Me.SelectedVch.Name = "SelectedVch"
        Me.SelectedVch.Size = New System.Drawing.Size(140, 20)
        Me.SelectedVch.TabIndex = 15413
        Me.SelectedVch.Text = "Selected Vouchers"
        Me.SelectedVch.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(123, 223)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 16)
        Me.Label3.TabIndex = 15414
        Me.Label3.Text = "Series"
        '
        'CheckSale
        '
        Me.CheckSale.AutoSize = True
        Me.CheckSale.Enabled = False
        Me.CheckSale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckSale.Location = New System.Drawing.Point(15, 253)
        Me.CheckSale.Name = "CheckSale"
        Me.CheckSale.Size = New System.Drawing.Size(55, 20)
        Me.CheckSale.TabIndex = 15415
        Me.CheckSale.Text = "Sale"
        Me.CheckSale.UseVisualStyleBackColor = True
        '
        'CheckPurchase
        '
        Me.CheckPurchase.AutoSize = True
        Me.CheckPurchase.Enabled = False
        Me.CheckPurchase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckPurchase.Location = New System.Drawing.Point(15, 279)
        Me.CheckPurchase.Name = "CheckPurchase"
        Me.CheckPurchase.Size = New System.Drawing.Size(84, 20)
        Me.CheckPurchase.TabIndex = 15416
        Me.CheckPurchase.Text = "Purchase"
        Me.CheckPurchase.UseVisualStyleBackColor = True
        '
        'CheckPurRet
        '
        Me.CheckPurRet.AutoSize = True
        Me.CheckPurRet.Enabled = False
        Me.CheckPurRet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckPurRet.Location = New System.Drawing.Point(283, 279)
        Me.CheckPurRet.Name = "CheckPurRet"
        Me.CheckPurRet.Size = New System.Drawing.Size(126, 20)
        Me.CheckPurRet.TabIndex = 15422
        Me.CheckPurRet.Text = "Purchase Return"
        Me.CheckPurRet.UseVisualStyleBackColor = True
        '
        'CheckSaleRet
        '
        Me.CheckSaleRet.AutoSize = True
        Me.CheckSaleRet.Enabled = False
        Me.CheckSaleRet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckSaleRet.Location = New System.Drawing.Point(283, 253)
        Me.CheckSaleRet.Name = "CheckSaleRet"
        Me.CheckSaleRet.Size = New System.Drawing.Size(97, 20)
        Me.CheckSaleRet.TabIndex = 15421
        Me.CheckSaleRet.Text = "Sale Return"
        Me.CheckSaleRet.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(412, 223)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 16)
        Me.Label6.TabIndex = 15420
        Me.Label6.Text = "Series"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(280, 223)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 16)
        Me.Label7.TabIndex = 15419
        Me.Label7.Text = "Vch. Type"
        '
        'CheckMRN
        '
        Me.CheckMRN.AutoSize = True
        Me.CheckMRN.Enabled = False
        Me.CheckMRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckMRN.Location = New System.Drawing.Point(283, 307)
        Me.CheckMRN.Name = "CheckMRN"
        Me.CheckMRN.Size = New System.Drawing.Size(125, 20)
        Me.CheckMRN.TabIndex = 15426
        Me.CheckMRN.Text = "Material Receipt"
        Me.CheckMRN.UseVisualStyleBackColor = True
        '
        'CheckDelNote
        '
        Me.CheckDelNote.AutoSize = True
        Me.CheckDelNote.Enabled = False
        Me.CheckDelNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckDelNote.Location = New System.Drawing.Point(15, 307)
        Me.CheckDelNote.Name = "CheckDelNote"
        Me.CheckDelNote.Size = New System.Drawing.Size(109, 20)
        Me.CheckDelNote.TabIndex = 15424
        Me.CheckDelNote.Text = "Delivery Note"
        Me.CheckDelNote.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 101)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 16)
        Me.Label8.TabIndex = 15428
        Me.Label8.Text = "Apply Filter"
        '
        'ProgBar
        '
        Me.ProgBar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProgBar.BackColor = System.Drawing.SystemColors.Control
        Me.ProgBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ProgBar.Location = New System.Drawing.Point(99, 420)
        Me.ProgBar.MarqueeAnimationSpeed = 10000
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(500, 15)
        Me.ProgBar.Step = 0
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgBar.TabIndex = 15429
        Me.ProgBar.Visible = False
        '
        'lblTotalVch
        '
        Me.lblTotalVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalVch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotalVch.Location = New System.Drawing.Point(12, 340)
        Me.lblTotalVch.Name = "lblTotalVch"
        Me.lblTotalVch.Size = New System.Drawing.Size(650, 16)
        Me.lblTotalVch.TabIndex = 15430
        Me.lblTotalVch.Text = "0/0"
        Me.lblTotalVch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTotalVch.Visible = False
        '
        'txtEndDate2
        '
        Me.txtEndDate2.KPDateLoadType = KPDateLoadType.DateText
        Me.txtEndDate2.Location = New System.Drawing.Point(364, 63)
        Me.txtEndDate2.Name = "txtEndDate2"
        Me.txtEndDate2.NepaliDateFY_Start = #12/1/2076#
        Me.txtEndDate2.NepaliDateText = "18-12-2079"
        Me.txtEndDate2.NepaliDay = CType(19, Long)
        Me.txtEndDate2.NepaliMonth = CType(12, Long)
        Me.txtEndDate2.NepaliYear = CType(2076, Long)
        Me.txtEndDate2.RomanDateText = "01-04-2020"
        Me.txtEndDate2.RomanDay = CType(1, Long)
        Me.txtEndDate2.RomanMonth = CType(4, Long)
        Me.txtEndDate2.RomanYear = CType(2020, Long)
        Me.txtEndDate2.Size = New System.Drawing.Size(101, 23)
        Me.txtEndDate2.TabIndex = 2
        Me.txtEndDate2.TextAlign = KPDateAlign.TextAlignLeft
        Me.txtEndDate2.TextControl = "01-04-2020"
        Me.txtEndDate2.TextDateBefore = #4/1/2020 12:00:00 AM#
        Me.txtEndDate2.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtEndDate2.TextDateEnd = #4/1/2099 12:00:00 AM#
        Me.txtEndDate2.TextDateStart = #8/15/1947 12:00:00 AM#
        Me.txtEndDate2.TextDateStyle = KPDateStyle.Roman
        Me.txtEndDate2.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY
        Me.txtEndDate2.TextLoadDateType = KPDateType.DateFinYear
        Me.txtEndDate2.TextLocked = KPDateLocked.LockFalse
        '
        'txtStartDate2
        '
        Me.txtStartDate2.KPDateLoadType = KPDateLoadType.DateText
        Me.txtStartDate2.Location = New System.Drawing.Point(182, 63)
        Me.txtStartDate2.Name = "txtStartDate2"
        Me.txtStartDate2.NepaliDateFY_Start = #12/1/2076#
        Me.txtStartDate2.NepaliDateText = "18-12-2079"
        Me.txtStartDate2.NepaliDay = CType(19, Long)
        Me.txtStartDate2.NepaliMonth = CType(12, Long)
        Me.txtStartDate2.NepaliYear = CType(2076, Long)
        Me.txtStartDate2.RomanDateText = "01-04-2020"
        Me.txtStartDate2.RomanDay = CType(1, Long)
        Me.txtStartDate2.RomanMonth = CType(4, Long)
        Me.txtStartDate2.RomanYear = CType(2020, Long)
        Me.txtStartDate2.Size = New System.Drawing.Size(101, 23)
        Me.txtStartDate2.TabIndex = 0
        Me.txtStartDate2.TextAlign = KPDateAlign.TextAlignLeft
        Me.txtStartDate2.TextControl = "01-04-2020"
        Me.txtStartDate2.TextDateBefore = #4/1/2020 12:00:00 AM#
        Me.txtStartDate2.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtStartDate2.TextDateEnd = #4/1/2099 12:00:00 AM#
        Me.txtStartDate2.TextDateStart = #8/15/1947 12:00:00 AM#
        Me.txtStartDate2.TextDateStyle = KPDateStyle.Roman
        Me.txtStartDate2.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY
        Me.txtStartDate2.TextLoadDateType = KPDateType.DateFinYear
        Me.txtStartDate2.TextLocked = KPDateLocked.LockFalse
        '
        'txtApplyFilter
        '
        Me.txtApplyFilter.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtApplyFilter.Location = New System.Drawing.Point(182, 101)
        Me.txtApplyFilter.Name = "txtApplyFilter"
        Me.txtApplyFilter.Size = New System.Drawing.Size(23, 24)
        Me.txtApplyFilter.TabIndex = 3
        Me.txtApplyFilter.TextAlign = TextAlign.TextAlignLeft
        Me.txtApplyFilter.TextControl = "N"
        Me.txtApplyFilter.TextDecimalLen = 2
        Me.txtApplyFilter.TextListLocked = TextListLocked.LockFalse
        Me.txtApplyFilter.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtApplyFilter.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplyFilter.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtApplyFilter.TextLoadType = TextLoadType.YesNo
        Me.txtApplyFilter.TextLocked = TextLocked.LockFalse
        Me.txtApplyFilter.TextMaxLength = CType(0, Long)
        Me.txtApplyFilter.TextPasswordChar = Nothing
        '
        'txtBasisOf
        '
        Me.txtBasisOf.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBasisOf.ListLoadType = ListLoadType.AccCategory
        Me.txtBasisOf.Location = New System.Drawing.Point(182, 140)
        Me.txtBasisOf.Name = "txtBasisOf"
        Me.txtBasisOf.Size = New System.Drawing.Size(209, 24)
        Me.txtBasisOf.TabIndex = 4
        Me.txtBasisOf.TextControl = ""
        Me.txtBasisOf.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtBasisOf.TextListHeight = 114
        '
        'txtSaleType
        '
        Me.txtSaleType.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSaleType.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSaleType.ListLoadType = ListLoadType.Sale_Type
        Me.txtSaleType.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSaleType.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSaleType.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtSaleType.Location = New System.Drawing.Point(182, 172)
        Me.txtSaleType.Name = "txtSaleType"
        Me.txtSaleType.Size = New System.Drawing.Size(212, 23)
        Me.txtSaleType.TabIndex = 5
        Me.txtSaleType.TextControl = ""
        Me.txtSaleType.TextGridListName = ""
        Me.txtSaleType.TextListBefore = ""
        Me.txtSaleType.TextListHeight = 114
        Me.txtSaleType.TextListLocked = TextListLocked.LockFalse
        Me.txtSaleType.TextListValid = TextListValid.ValidTrue
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(540, 138)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(101, 25)
        Me.txtEndDate.TabIndex = 2
        Me.txtEndDate.TextAlign = TextEAlign.TextAlignLeft
        Me.txtEndDate.TextControl = "01-Apr-2021"
        Me.txtEndDate.TextDateBefore = #4/1/2020 12:00:00 AM#
        Me.txtEndDate.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtEndDate.TextDateEnd = #4/1/2099 12:00:00 AM#
        Me.txtEndDate.TextDateStart = #8/15/1947 12:00:00 AM#
        Me.txtEndDate.TextDrCrBefore = "D"
        Me.txtEndDate.TextEDecimalLen = 2
        Me.txtEndDate.TextELoadNumericType = TextELoadNumericType.NumericQty
        Me.txtEndDate.TextELoadType = TextELoadType.DateText
        Me.txtEndDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
        Me.txtEndDate.TextLoadDateType = TextELoadDateType.DateFinYear
        Me.txtEndDate.TextLocked = TextELocked.LockFalse
        Me.txtEndDate.TextYesNoBefore = "Y"
        Me.txtEndDate.Visible = False
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(480, 170)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(101, 25)
        Me.txtStartDate.TabIndex = 0
        Me.txtStartDate.TextAlign = TextEAlign.TextAlignLeft
        Me.txtStartDate.TextControl = "01-Apr-2021"
        Me.txtStartDate.TextDateBefore = #4/1/2020 12:00:00 AM#
        Me.txtStartDate.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtStartDate.TextDateEnd = #4/1/2099 12:00:00 AM#
        Me.txtStartDate.TextDateStart = #8/15/1947 12:00:00 AM#
        Me.txtStartDate.TextDrCrBefore = "D"
        Me.txtStartDate.TextEDecimalLen = 2
        Me.txtStartDate.TextELoadNumericType = TextELoadNumericType.NumericQty
        Me.txtStartDate.TextELoadType = TextELoadType.DateText
        Me.txtStartDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
        Me.txtStartDate.TextLoadDateType = TextELoadDateType.DateFinYear
        Me.txtStartDate.TextLocked = TextELocked.LockFalse
        Me.txtStartDate.TextYesNoBefore = "Y"
        Me.txtStartDate.Visible = False
        '
        'txtSeries_Sale
        '
        Me.txtSeries_Sale.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSeries_Sale.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries_Sale.ListLoadType = ListLoadType.AllSeries
        Me.txtSeries_Sale.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSeries_Sale.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSeries_Sale.ListTextSeriesType = TextSeriesType.SalesSeries
        Me.txtSeries_Sale.Location = New System.Drawing.Point(126, 253)
        Me.txtSeries_Sale.Name = "txtSeries_Sale"
        Me.txtSeries_Sale.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_Sale.TabIndex = 6
        Me.txtSeries_Sale.TextControl = ""
        Me.txtSeries_Sale.TextGridListName = ""
        Me.txtSeries_Sale.TextListBefore = ""
        Me.txtSeries_Sale.TextListHeight = 114
        Me.txtSeries_Sale.TextListLocked = TextListLocked.LockFalse
        Me.txtSeries_Sale.TextListValid = TextListValid.ValidTrue
        Me.txtSeries_Sale.Visible = False
        '
        'txtSeries_Purchase
        '
        Me.txtSeries_Purchase.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSeries_Purchase.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries_Purchase.ListLoadType = ListLoadType.AllSeries
        Me.txtSeries_Purchase.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSeries_Purchase.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSeries_Purchase.ListTextSeriesType = TextSeriesType.PurchaseSeries
        Me.txtSeries_Purchase.Location = New System.Drawing.Point(126, 281)
        Me.txtSeries_Purchase.Name = "txtSeries_Purchase"
        Me.txtSeries_Purchase.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_Purchase.TabIndex = 8
        Me.txtSeries_Purchase.TextControl = ""
        Me.txtSeries_Purchase.TextGridListName = ""
        Me.txtSeries_Purchase.TextListBefore = ""
        Me.txtSeries_Purchase.TextListHeight = 114
        Me.txtSeries_Purchase.TextListLocked = TextListLocked.LockFalse
        Me.txtSeries_Purchase.TextListValid = TextListValid.ValidTrue
        Me.txtSeries_Purchase.Visible = False
        '
        'txtSeries_DN
        '
        Me.txtSeries_DN.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSeries_DN.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries_DN.ListLoadType = ListLoadType.AllSeries
        Me.txtSeries_DN.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSeries_DN.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSeries_DN.ListTextSeriesType = TextSeriesType.PurchaseSeries
        Me.txtSeries_DN.Location = New System.Drawing.Point(126, 309)
        Me.txtSeries_DN.Name = "txtSeries_DN"
        Me.txtSeries_DN.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_DN.TabIndex = 10
        Me.txtSeries_DN.TextControl = ""
        Me.txtSeries_DN.TextGridListName = ""
        Me.txtSeries_DN.TextListBefore = ""
        Me.txtSeries_DN.TextListHeight = 114
        Me.txtSeries_DN.TextListLocked = TextListLocked.LockFalse
        Me.txtSeries_DN.TextListValid = TextListValid.ValidTrue
        Me.txtSeries_DN.Visible = False
        '
        'txtSeries_SaleRet
        '
        Me.txtSeries_SaleRet.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSeries_SaleRet.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries_SaleRet.ListLoadType = ListLoadType.AllSeries
        Me.txtSeries_SaleRet.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSeries_SaleRet.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSeries_SaleRet.ListTextSeriesType = TextSeriesType.SalesSeries
        Me.txtSeries_SaleRet.Location = New System.Drawing.Point(415, 253)
        Me.txtSeries_SaleRet.Name = "txtSeries_SaleRet"
        Me.txtSeries_SaleRet.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_SaleRet.TabIndex = 7
        Me.txtSeries_SaleRet.TextControl = ""
        Me.txtSeries_SaleRet.TextGridListName = ""
        Me.txtSeries_SaleRet.TextListBefore = ""
        Me.txtSeries_SaleRet.TextListHeight = 114
        Me.txtSeries_SaleRet.TextListLocked = TextListLocked.LockFalse
        Me.txtSeries_SaleRet.TextListValid = TextListValid.ValidTrue
        Me.txtSeries_SaleRet.Visible = False
        '
        'txtSeries_PurchaseRet
        '
        Me.txtSeries_PurchaseRet.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSeries_PurchaseRet.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries_PurchaseRet.ListLoadType = ListLoadType.AllSeries
        Me.txtSeries_PurchaseRet.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSeries_PurchaseRet.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSeries_PurchaseRet.ListTextSeriesType = TextSeriesType.PurchaseSeries
        Me.txtSeries_PurchaseRet.Location = New System.Drawing.Point(415, 281)
        Me.txtSeries_PurchaseRet.Name = "txtSeries_PurchaseRet"
        Me.txtSeries_PurchaseRet.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_PurchaseRet.TabIndex = 9
        Me.txtSeries_PurchaseRet.TextControl = ""
        Me.txtSeries_PurchaseRet.TextGridListName = ""
        Me.txtSeries_PurchaseRet.TextListBefore = ""
        Me.txtSeries_PurchaseRet.TextListHeight = 114
        Me.txtSeries_PurchaseRet.TextListLocked = TextListLocked.LockFalse
        Me.txtSeries_PurchaseRet.TextListValid = TextListValid.ValidTrue
        Me.txtSeries_PurchaseRet.Visible = False
        '
        'txtSeries_MRN
        '
        Me.txtSeries_MRN.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSeries_MRN.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries_MRN.ListLoadType = ListLoadType.AllSeries
        Me.txtSeries_MRN.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSeries_MRN.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSeries_MRN.ListTextSeriesType = TextSeriesType.PurchaseSeries
        Me.txtSeries_MRN.Location = New System.Drawing.Point(415, 309)
        Me.txtSeries_MRN.Name = "txtSeries_MRN"
        Me.txtSeries_MRN.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_MRN.TabIndex = 11
        Me.txtSeries_MRN.TextControl = ""
        Me.txtSeries_MRN.TextGridListName = ""
        Me.txtSeries_MRN.TextListBefore = ""
        Me.txtSeries_MRN.TextListHeight = 114
        Me.txtSeries_MRN.TextListLocked = TextListLocked.LockFalse
        Me.txtSeries_MRN.TextListValid = TextListValid.ValidTrue
        Me.txtSeries_MRN.Visible = False
        '
        'frmRegenrate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 439)
        Me.Controls.Add(Me.txtEndDate2)
        Me.Controls.Add(Me.txtStartDate2)
        Me.Controls.Add(Me.lblTotalVch)
        Me.Controls.Add(Me.ProgBar)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtApplyFilter)
        Me.Controls.Add(Me.txtBasisOf)
        Me.Controls.Add(Me.txtSaleType)
        Me.Controls.Add(Me.txtEndDate)
        Me.Controls.Add(Me.txtStartDate)
        Me.Controls.Add(Me.txtSeries_Sale)
        Me.Controls.Add(Me.txtSeries_Purchase)
        Me.Controls.Add(Me.txtSeries_DN)
        Me.Controls.Add(Me.txtSeries_SaleRet)
        Me.Controls.Add(Me.txtSeries_PurchaseRet)
        Me.Controls.Add(Me.txtSeries_MRN)
        Me.Controls.Add(Me.CheckMRN)
        Me.Controls.Add(Me.CheckDelNote)
        Me.Controls.Add(Me.CheckPurRet)
        Me.Controls.Add(Me.CheckSaleRet)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CheckPurchase)
        Me.Controls.Add(Me.CheckSale)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SelectedVch)
        Me.Controls.Add(Me.SelectAllVch)
        Me.Controls.Add(Me.lblRegen)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblBasis)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmRegenrate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRegenrate"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblBasis As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBasisOf As KPListDefault
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtVchType As KPListDefault
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSaleType As KPListBox
    Friend WithEvents lblRegen As System.Windows.Forms.Label
    Friend WithEvents SelectAllVch As System.Windows.Forms.RadioButton
    Friend WithEvents SelectedVch As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckSale As System.Windows.Forms.CheckBox
    Friend WithEvents CheckPurchase As System.Windows.Forms.CheckBox
    Friend WithEvents txtSeries_Purchase As KPListBox
    Friend WithEvents txtSeries_Sale As KPListBox
    Friend WithEvents txtSeries_SaleRet As KPListBox
    Friend WithEvents txtSeries_PurchaseRet As KPListBox
    Friend WithEvents CheckPurRet As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSaleRet As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSeries_MRN As KPListBox
    Friend WithEvents CheckMRN As System.Windows.Forms.CheckBox
    Friend WithEvents txtSeries_DN As KPListBox
    Friend WithEvents CheckDelNote As System.Windows.Forms.CheckBox
    Friend WithEvents txtStartDate As KPText
    Friend WithEvents txtEndDate As KPText
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtApplyFilter As KPTextBox
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTotalVch As System.Windows.Forms.Label
    Friend WithEvents txtStartDate2 As KPDate
    Friend WithEvents txtEndDate2 As KPDate
End Class
