<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegenrateMCBin
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblRegen = New System.Windows.Forms.Label()
        Me.SelectAllVch = New System.Windows.Forms.RadioButton()
        Me.SelectedVch = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckSale = New System.Windows.Forms.CheckBox()
        Me.CheckPurchase = New System.Windows.Forms.CheckBox()
        Me.CheckPurRet = New System.Windows.Forms.CheckBox()
        Me.CheckSaleRet = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckMRN = New System.Windows.Forms.CheckBox()
        Me.CheckDelNote = New System.Windows.Forms.CheckBox()
        Me.ProgBar = New System.Windows.Forms.ProgressBar()
        Me.lblTotalVch = New System.Windows.Forms.Label()
        Me.CheckStkTransfer = New System.Windows.Forms.CheckBox()
        Me.CheckStkJournal = New System.Windows.Forms.CheckBox()
        Me.CheckCosting = New System.Windows.Forms.CheckBox()
        Me.CheckProduction = New System.Windows.Forms.CheckBox()
        Me.txtSeries_Production = New CybeVia.KPListBox()
        Me.txtSeries_StkJournal = New CybeVia.KPListBox()
        Me.txtSeries_StkTransfer = New CybeVia.KPListBox()
        Me.txtEndDate = New CybeVia.KPText()
        Me.txtStartDate = New CybeVia.KPText()
        Me.txtSeries_Sale = New CybeVia.KPListBox()
        Me.txtSeries_Purchase = New CybeVia.KPListBox()
        Me.txtSeries_DN = New CybeVia.KPListBox()
        Me.txtSeries_SaleRet = New CybeVia.KPListBox()
        Me.txtSeries_PurchaseRet = New CybeVia.KPListBox()
        Me.txtSeries_MRN = New CybeVia.KPListBox()
        Me.txtSeries_ChallanRec = New CybeVia.KPListBox()
        Me.CheckChallanReceipt = New System.Windows.Forms.CheckBox()
        Me.txtSeries_ChallanIss = New CybeVia.KPListBox()
        Me.CheckChallanIssue = New System.Windows.Forms.CheckBox()
        Me.txtEndDate2 = New CybeVia.KPDate()
        Me.txtStartDate2 = New CybeVia.KPDate()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(283, 408)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 17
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
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(-3, 439)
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
        Me.PictureBottom.Location = New System.Drawing.Point(0, 437)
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
        Me.PictureBox1.Size = New System.Drawing.Size(684, 458)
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
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(12, 140)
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
        Me.lblRegen.Location = New System.Drawing.Point(7, 381)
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
        Me.Label3.Location = New System.Drawing.Point(179, 138)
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
        Me.CheckSale.Location = New System.Drawing.Point(15, 170)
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
        Me.CheckPurchase.Location = New System.Drawing.Point(15, 196)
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
        Me.CheckPurRet.Location = New System.Drawing.Point(354, 194)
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
        Me.CheckSaleRet.Location = New System.Drawing.Point(354, 168)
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
        Me.Label6.Location = New System.Drawing.Point(510, 138)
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
        Me.Label7.Location = New System.Drawing.Point(351, 138)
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
        Me.CheckMRN.Location = New System.Drawing.Point(354, 222)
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
        Me.CheckDelNote.Location = New System.Drawing.Point(15, 224)
        Me.CheckDelNote.Name = "CheckDelNote"
        Me.CheckDelNote.Size = New System.Drawing.Size(109, 20)
        Me.CheckDelNote.TabIndex = 15424
        Me.CheckDelNote.Text = "Delivery Note"
        Me.CheckDelNote.UseVisualStyleBackColor = True
        '
        'ProgBar
        '
        Me.ProgBar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProgBar.BackColor = System.Drawing.SystemColors.Control
        Me.ProgBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ProgBar.Location = New System.Drawing.Point(104, 439)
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
        Me.lblTotalVch.Location = New System.Drawing.Point(10, 356)
        Me.lblTotalVch.Name = "lblTotalVch"
        Me.lblTotalVch.Size = New System.Drawing.Size(650, 16)
        Me.lblTotalVch.TabIndex = 15430
        Me.lblTotalVch.Text = "0/0"
        Me.lblTotalVch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTotalVch.Visible = False
        '
        'CheckStkTransfer
        '
        Me.CheckStkTransfer.AutoSize = True
        Me.CheckStkTransfer.Enabled = False
        Me.CheckStkTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckStkTransfer.Location = New System.Drawing.Point(15, 252)
        Me.CheckStkTransfer.Name = "CheckStkTransfer"
        Me.CheckStkTransfer.Size = New System.Drawing.Size(114, 20)
        Me.CheckStkTransfer.TabIndex = 15432
        Me.CheckStkTransfer.Text = "Stock Transfer"
        Me.CheckStkTransfer.UseVisualStyleBackColor = True
        '
        'CheckStkJournal
        '
        Me.CheckStkJournal.AutoSize = True
        Me.CheckStkJournal.Enabled = False
        Me.CheckStkJournal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckStkJournal.Location = New System.Drawing.Point(354, 250)
        Me.CheckStkJournal.Name = "CheckStkJournal"
        Me.CheckStkJournal.Size = New System.Drawing.Size(108, 20)
        Me.CheckStkJournal.TabIndex = 15434
        Me.CheckStkJournal.Text = "Stock Journal"
        Me.CheckStkJournal.UseVisualStyleBackColor = True
        '
        'CheckCosting
        '
        Me.CheckCosting.AutoSize = True
        Me.CheckCosting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckCosting.Location = New System.Drawing.Point(15, 100)
        Me.CheckCosting.Name = "CheckCosting"
        Me.CheckCosting.Size = New System.Drawing.Size(650, 20)
        Me.CheckCosting.TabIndex = 15435
        Me.CheckCosting.Text = "Change the price of items as per Stock Valuation in Stock Transfer, Stock Journal " &
    "and Production Voucher"
        Me.CheckCosting.UseVisualStyleBackColor = True
        '
        'CheckProduction
        '
        Me.CheckProduction.AutoSize = True
        Me.CheckProduction.Enabled = False
        Me.CheckProduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckProduction.Location = New System.Drawing.Point(15, 280)
        Me.CheckProduction.Name = "CheckProduction"
        Me.CheckProduction.Size = New System.Drawing.Size(91, 20)
        Me.CheckProduction.TabIndex = 15437
        Me.CheckProduction.Text = "Production"
        Me.CheckProduction.UseVisualStyleBackColor = True
        '
        'txtSeries_Production
        '
        Me.txtSeries_Production.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_Production.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_Production.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_Production.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_Production.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_Production.ListTextSeriesType = CybeVia.TextSeriesType.ProductionSeries
        Me.txtSeries_Production.Location = New System.Drawing.Point(182, 280)
        Me.txtSeries_Production.Name = "txtSeries_Production"
        Me.txtSeries_Production.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_Production.TabIndex = 14
        Me.txtSeries_Production.TextControl = ""
        Me.txtSeries_Production.TextGridListName = ""
        Me.txtSeries_Production.TextListBefore = ""
        Me.txtSeries_Production.TextListHeight = 114
        Me.txtSeries_Production.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_Production.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_Production.Visible = False
        '
        'txtSeries_StkJournal
        '
        Me.txtSeries_StkJournal.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_StkJournal.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_StkJournal.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_StkJournal.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_StkJournal.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_StkJournal.ListTextSeriesType = CybeVia.TextSeriesType.StockTransferSeries
        Me.txtSeries_StkJournal.Location = New System.Drawing.Point(513, 250)
        Me.txtSeries_StkJournal.Name = "txtSeries_StkJournal"
        Me.txtSeries_StkJournal.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_StkJournal.TabIndex = 13
        Me.txtSeries_StkJournal.TextControl = ""
        Me.txtSeries_StkJournal.TextGridListName = ""
        Me.txtSeries_StkJournal.TextListBefore = ""
        Me.txtSeries_StkJournal.TextListHeight = 114
        Me.txtSeries_StkJournal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_StkJournal.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_StkJournal.Visible = False
        '
        'txtSeries_StkTransfer
        '
        Me.txtSeries_StkTransfer.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_StkTransfer.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_StkTransfer.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_StkTransfer.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_StkTransfer.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_StkTransfer.ListTextSeriesType = CybeVia.TextSeriesType.StockTransferSeries
        Me.txtSeries_StkTransfer.Location = New System.Drawing.Point(182, 252)
        Me.txtSeries_StkTransfer.Name = "txtSeries_StkTransfer"
        Me.txtSeries_StkTransfer.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_StkTransfer.TabIndex = 12
        Me.txtSeries_StkTransfer.TextControl = ""
        Me.txtSeries_StkTransfer.TextGridListName = ""
        Me.txtSeries_StkTransfer.TextListBefore = ""
        Me.txtSeries_StkTransfer.TextListHeight = 114
        Me.txtSeries_StkTransfer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_StkTransfer.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_StkTransfer.Visible = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(571, 28)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(101, 25)
        Me.txtEndDate.TabIndex = 2
        Me.txtEndDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtEndDate.TextControl = "01-Apr-2021"
        Me.txtEndDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtEndDate.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtEndDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtEndDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtEndDate.TextDrCrBefore = "D"
        Me.txtEndDate.TextEDecimalLen = 2
        Me.txtEndDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtEndDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtEndDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtEndDate.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtEndDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtEndDate.TextYesNoBefore = "Y"
        Me.txtEndDate.Visible = False
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(366, 28)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(101, 25)
        Me.txtStartDate.TabIndex = 0
        Me.txtStartDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtStartDate.TextControl = "01-Apr-2021"
        Me.txtStartDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtStartDate.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtStartDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtStartDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtStartDate.TextDrCrBefore = "D"
        Me.txtStartDate.TextEDecimalLen = 2
        Me.txtStartDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtStartDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtStartDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtStartDate.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtStartDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtStartDate.TextYesNoBefore = "Y"
        Me.txtStartDate.Visible = False
        '
        'txtSeries_Sale
        '
        Me.txtSeries_Sale.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_Sale.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_Sale.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_Sale.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_Sale.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_Sale.ListTextSeriesType = CybeVia.TextSeriesType.SalesSeries
        Me.txtSeries_Sale.Location = New System.Drawing.Point(182, 168)
        Me.txtSeries_Sale.Name = "txtSeries_Sale"
        Me.txtSeries_Sale.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_Sale.TabIndex = 6
        Me.txtSeries_Sale.TextControl = ""
        Me.txtSeries_Sale.TextGridListName = ""
        Me.txtSeries_Sale.TextListBefore = ""
        Me.txtSeries_Sale.TextListHeight = 114
        Me.txtSeries_Sale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_Sale.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_Sale.Visible = False
        '
        'txtSeries_Purchase
        '
        Me.txtSeries_Purchase.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_Purchase.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_Purchase.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_Purchase.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_Purchase.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_Purchase.ListTextSeriesType = CybeVia.TextSeriesType.PurchaseSeries
        Me.txtSeries_Purchase.Location = New System.Drawing.Point(182, 196)
        Me.txtSeries_Purchase.Name = "txtSeries_Purchase"
        Me.txtSeries_Purchase.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_Purchase.TabIndex = 8
        Me.txtSeries_Purchase.TextControl = ""
        Me.txtSeries_Purchase.TextGridListName = ""
        Me.txtSeries_Purchase.TextListBefore = ""
        Me.txtSeries_Purchase.TextListHeight = 114
        Me.txtSeries_Purchase.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_Purchase.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_Purchase.Visible = False
        '
        'txtSeries_DN
        '
        Me.txtSeries_DN.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_DN.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_DN.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_DN.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_DN.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_DN.ListTextSeriesType = CybeVia.TextSeriesType.PurchaseSeries
        Me.txtSeries_DN.Location = New System.Drawing.Point(182, 224)
        Me.txtSeries_DN.Name = "txtSeries_DN"
        Me.txtSeries_DN.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_DN.TabIndex = 10
        Me.txtSeries_DN.TextControl = ""
        Me.txtSeries_DN.TextGridListName = ""
        Me.txtSeries_DN.TextListBefore = ""
        Me.txtSeries_DN.TextListHeight = 114
        Me.txtSeries_DN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_DN.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_DN.Visible = False
        '
        'txtSeries_SaleRet
        '
        Me.txtSeries_SaleRet.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_SaleRet.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_SaleRet.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_SaleRet.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_SaleRet.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_SaleRet.ListTextSeriesType = CybeVia.TextSeriesType.SalesSeries
        Me.txtSeries_SaleRet.Location = New System.Drawing.Point(513, 168)
        Me.txtSeries_SaleRet.Name = "txtSeries_SaleRet"
        Me.txtSeries_SaleRet.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_SaleRet.TabIndex = 7
        Me.txtSeries_SaleRet.TextControl = ""
        Me.txtSeries_SaleRet.TextGridListName = ""
        Me.txtSeries_SaleRet.TextListBefore = ""
        Me.txtSeries_SaleRet.TextListHeight = 114
        Me.txtSeries_SaleRet.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_SaleRet.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_SaleRet.Visible = False
        '
        'txtSeries_PurchaseRet
        '
        Me.txtSeries_PurchaseRet.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_PurchaseRet.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_PurchaseRet.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_PurchaseRet.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_PurchaseRet.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_PurchaseRet.ListTextSeriesType = CybeVia.TextSeriesType.PurchaseSeries
        Me.txtSeries_PurchaseRet.Location = New System.Drawing.Point(513, 196)
        Me.txtSeries_PurchaseRet.Name = "txtSeries_PurchaseRet"
        Me.txtSeries_PurchaseRet.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_PurchaseRet.TabIndex = 9
        Me.txtSeries_PurchaseRet.TextControl = ""
        Me.txtSeries_PurchaseRet.TextGridListName = ""
        Me.txtSeries_PurchaseRet.TextListBefore = ""
        Me.txtSeries_PurchaseRet.TextListHeight = 114
        Me.txtSeries_PurchaseRet.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_PurchaseRet.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_PurchaseRet.Visible = False
        '
        'txtSeries_MRN
        '
        Me.txtSeries_MRN.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_MRN.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_MRN.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_MRN.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_MRN.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_MRN.ListTextSeriesType = CybeVia.TextSeriesType.PurchaseSeries
        Me.txtSeries_MRN.Location = New System.Drawing.Point(513, 224)
        Me.txtSeries_MRN.Name = "txtSeries_MRN"
        Me.txtSeries_MRN.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_MRN.TabIndex = 11
        Me.txtSeries_MRN.TextControl = ""
        Me.txtSeries_MRN.TextGridListName = ""
        Me.txtSeries_MRN.TextListBefore = ""
        Me.txtSeries_MRN.TextListHeight = 114
        Me.txtSeries_MRN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_MRN.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_MRN.Visible = False
        '
        'txtSeries_ChallanRec
        '
        Me.txtSeries_ChallanRec.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_ChallanRec.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_ChallanRec.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_ChallanRec.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_ChallanRec.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_ChallanRec.ListTextSeriesType = CybeVia.TextSeriesType.ProductionSeries
        Me.txtSeries_ChallanRec.Location = New System.Drawing.Point(182, 308)
        Me.txtSeries_ChallanRec.Name = "txtSeries_ChallanRec"
        Me.txtSeries_ChallanRec.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_ChallanRec.TabIndex = 16
        Me.txtSeries_ChallanRec.TextControl = ""
        Me.txtSeries_ChallanRec.TextGridListName = ""
        Me.txtSeries_ChallanRec.TextListBefore = ""
        Me.txtSeries_ChallanRec.TextListHeight = 114
        Me.txtSeries_ChallanRec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_ChallanRec.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_ChallanRec.Visible = False
        '
        'CheckChallanReceipt
        '
        Me.CheckChallanReceipt.AutoSize = True
        Me.CheckChallanReceipt.Enabled = False
        Me.CheckChallanReceipt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckChallanReceipt.Location = New System.Drawing.Point(15, 308)
        Me.CheckChallanReceipt.Name = "CheckChallanReceipt"
        Me.CheckChallanReceipt.Size = New System.Drawing.Size(171, 20)
        Me.CheckChallanReceipt.TabIndex = 15439
        Me.CheckChallanReceipt.Text = "Internal Challan Receipt "
        Me.CheckChallanReceipt.UseVisualStyleBackColor = True
        '
        'txtSeries_ChallanIss
        '
        Me.txtSeries_ChallanIss.BlockMasterType_CodeAllocate = 0L
        Me.txtSeries_ChallanIss.ListBinMC_CodeAllocate = 201L
        Me.txtSeries_ChallanIss.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtSeries_ChallanIss.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtSeries_ChallanIss.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries_ChallanIss.ListTextSeriesType = CybeVia.TextSeriesType.ProductionSeries
        Me.txtSeries_ChallanIss.Location = New System.Drawing.Point(513, 278)
        Me.txtSeries_ChallanIss.Name = "txtSeries_ChallanIss"
        Me.txtSeries_ChallanIss.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries_ChallanIss.TabIndex = 15
        Me.txtSeries_ChallanIss.TextControl = ""
        Me.txtSeries_ChallanIss.TextGridListName = ""
        Me.txtSeries_ChallanIss.TextListBefore = ""
        Me.txtSeries_ChallanIss.TextListHeight = 114
        Me.txtSeries_ChallanIss.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries_ChallanIss.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSeries_ChallanIss.Visible = False
        '
        'CheckChallanIssue
        '
        Me.CheckChallanIssue.AutoSize = True
        Me.CheckChallanIssue.Enabled = False
        Me.CheckChallanIssue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckChallanIssue.Location = New System.Drawing.Point(354, 282)
        Me.CheckChallanIssue.Name = "CheckChallanIssue"
        Me.CheckChallanIssue.Size = New System.Drawing.Size(153, 20)
        Me.CheckChallanIssue.TabIndex = 15441
        Me.CheckChallanIssue.Text = "Internal Challan Issue"
        Me.CheckChallanIssue.UseVisualStyleBackColor = True
        '
        'txtEndDate2
        '
        Me.txtEndDate2.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtEndDate2.Location = New System.Drawing.Point(364, 59)
        Me.txtEndDate2.Name = "txtEndDate2"
        Me.txtEndDate2.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtEndDate2.NepaliDateText = "18-12-2079"
        Me.txtEndDate2.NepaliDay = 19L
        Me.txtEndDate2.NepaliMonth = 12L
        Me.txtEndDate2.NepaliYear = 2076L
        Me.txtEndDate2.RomanDateText = "01-04-2020"
        Me.txtEndDate2.RomanDay = 1L
        Me.txtEndDate2.RomanMonth = 4L
        Me.txtEndDate2.RomanYear = 2020L
        Me.txtEndDate2.Size = New System.Drawing.Size(101, 23)
        Me.txtEndDate2.TabIndex = 2
        Me.txtEndDate2.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtEndDate2.TextControl = "01-04-2020"
        Me.txtEndDate2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtEndDate2.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtEndDate2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtEndDate2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtEndDate2.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtEndDate2.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtEndDate2.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.txtEndDate2.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'txtStartDate2
        '
        Me.txtStartDate2.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtStartDate2.Location = New System.Drawing.Point(182, 59)
        Me.txtStartDate2.Name = "txtStartDate2"
        Me.txtStartDate2.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtStartDate2.NepaliDateText = "18-12-2079"
        Me.txtStartDate2.NepaliDay = 19L
        Me.txtStartDate2.NepaliMonth = 12L
        Me.txtStartDate2.NepaliYear = 2076L
        Me.txtStartDate2.RomanDateText = "01-04-2020"
        Me.txtStartDate2.RomanDay = 1L
        Me.txtStartDate2.RomanMonth = 4L
        Me.txtStartDate2.RomanYear = 2020L
        Me.txtStartDate2.Size = New System.Drawing.Size(101, 23)
        Me.txtStartDate2.TabIndex = 0
        Me.txtStartDate2.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtStartDate2.TextControl = "01-04-2020"
        Me.txtStartDate2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtStartDate2.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtStartDate2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtStartDate2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtStartDate2.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtStartDate2.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtStartDate2.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.txtStartDate2.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'frmRegenrateMCBin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 458)
        Me.Controls.Add(Me.txtEndDate2)
        Me.Controls.Add(Me.txtStartDate2)
        Me.Controls.Add(Me.txtSeries_ChallanIss)
        Me.Controls.Add(Me.CheckChallanIssue)
        Me.Controls.Add(Me.txtSeries_ChallanRec)
        Me.Controls.Add(Me.CheckChallanReceipt)
        Me.Controls.Add(Me.txtSeries_Production)
        Me.Controls.Add(Me.CheckProduction)
        Me.Controls.Add(Me.CheckCosting)
        Me.Controls.Add(Me.txtSeries_StkJournal)
        Me.Controls.Add(Me.CheckStkJournal)
        Me.Controls.Add(Me.txtSeries_StkTransfer)
        Me.Controls.Add(Me.CheckStkTransfer)
        Me.Controls.Add(Me.lblTotalVch)
        Me.Controls.Add(Me.ProgBar)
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
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmRegenrateMCBin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRegenrate"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents lblBottom As Label
    Friend WithEvents PictureBottom As PictureBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblClose As Label
    Friend WithEvents lblp As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtVchType As KPListDefault
    Friend WithEvents Label5 As Label
    Friend WithEvents lblRegen As Label
    Friend WithEvents SelectAllVch As RadioButton
    Friend WithEvents SelectedVch As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckSale As CheckBox
    Friend WithEvents CheckPurchase As CheckBox
    Friend WithEvents txtSeries_Purchase As KPListBox
    Friend WithEvents txtSeries_Sale As KPListBox
    Friend WithEvents txtSeries_SaleRet As KPListBox
    Friend WithEvents txtSeries_PurchaseRet As KPListBox
    Friend WithEvents CheckPurRet As CheckBox
    Friend WithEvents CheckSaleRet As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtSeries_MRN As KPListBox
    Friend WithEvents CheckMRN As CheckBox
    Friend WithEvents txtSeries_DN As KPListBox
    Friend WithEvents CheckDelNote As CheckBox
    Friend WithEvents txtStartDate As KPText
    Friend WithEvents txtEndDate As KPText
    Friend WithEvents ProgBar As ProgressBar
    Friend WithEvents lblTotalVch As Label
    Friend WithEvents txtSeries_StkTransfer As KPListBox
    Friend WithEvents CheckStkTransfer As CheckBox
    Friend WithEvents txtSeries_StkJournal As KPListBox
    Friend WithEvents CheckStkJournal As CheckBox
    Friend WithEvents CheckCosting As CheckBox
    Friend WithEvents txtSeries_Production As KPListBox
    Friend WithEvents CheckProduction As CheckBox
    Friend WithEvents txtSeries_ChallanRec As KPListBox
    Friend WithEvents CheckChallanReceipt As CheckBox
    Friend WithEvents txtSeries_ChallanIss As KPListBox
    Friend WithEvents CheckChallanIssue As CheckBox
    Friend WithEvents txtEndDate2 As KPDate
    Friend WithEvents txtStartDate2 As KPDate
End Class
