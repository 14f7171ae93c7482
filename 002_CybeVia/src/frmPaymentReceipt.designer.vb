Partial Class frmPaymentReceipt
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblDebitAmt = New System.Windows.Forms.Label()
        Me.lblCreditAmt = New System.Windows.Forms.Label()
        Me.lblCurBalance = New System.Windows.Forms.Label()
        Me.txtDateNepali = New CybeVia.KPDate()
        Me.txtReceiptSeries = New CybeVia.KPListBox()
        Me.txtPaymentSeries = New CybeVia.KPListBox()
        Me.txtEnableNarration = New CybeVia.KPTextBox()
        Me.txtMode = New CybeVia.KPListBox()
        Me.txtRGSTNature = New CybeVia.KPListDefault()
        Me.txtPGSTNature = New CybeVia.KPListDefault()
        Me.txtTranType = New CybeVia.KPListDefault()
        Me.txtPDCDate = New CybeVia.KPTextBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.ListInstType = New CybeVia.KPListDefault()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.lstDC = New CybeVia.KPListDefault()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(789, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 16)
        Me.Label8.TabIndex = 15383
        Me.Label8.Text = "Enable Narration"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 16)
        Me.Label6.TabIndex = 15382
        Me.Label6.Text = "Mode"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(475, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 16)
        Me.Label3.TabIndex = 15381
        Me.Label3.Text = "Payment Series"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(174, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 16)
        Me.Label1.TabIndex = 15380
        Me.Label1.Text = "Receipt Series"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(475, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(129, 16)
        Me.Label5.TabIndex = 15379
        Me.Label5.Text = "Receipt GST Nature"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15378
        Me.Label2.Text = "Date"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(748, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 16)
        Me.Label4.TabIndex = 15385
        Me.Label4.Text = "Payment GST Nature"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(936, 602)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1035, 602)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 9
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblDebitAmt
        '
        Me.lblDebitAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebitAmt.Location = New System.Drawing.Point(480, 497)
        Me.lblDebitAmt.Name = "lblDebitAmt"
        Me.lblDebitAmt.Size = New System.Drawing.Size(32, 13)
        Me.lblDebitAmt.TabIndex = 15405
        Me.lblDebitAmt.Text = "0.00"
        Me.lblDebitAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCreditAmt
        '
        Me.lblCreditAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditAmt.Location = New System.Drawing.Point(541, 497)
        Me.lblCreditAmt.Name = "lblCreditAmt"
        Me.lblCreditAmt.Size = New System.Drawing.Size(32, 13)
        Me.lblCreditAmt.TabIndex = 15404
        Me.lblCreditAmt.Text = "0.00"
        Me.lblCreditAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCurBalance
        '
        Me.lblCurBalance.AutoSize = True
        Me.lblCurBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblCurBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurBalance.ForeColor = System.Drawing.Color.Magenta
        Me.lblCurBalance.Location = New System.Drawing.Point(19, 487)
        Me.lblCurBalance.Name = "lblCurBalance"
        Me.lblCurBalance.Size = New System.Drawing.Size(138, 16)
        Me.lblCurBalance.TabIndex = 15406
        Me.lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblCurBalance.Visible = False
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(65, 31)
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
        Me.txtDateNepali.TabIndex = 0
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
        '
        'txtReceiptSeries
        '
        Me.txtReceiptSeries.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtReceiptSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtReceiptSeries.ListLoadType = CybeVia.ListLoadType.Series
        Me.txtReceiptSeries.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtReceiptSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtReceiptSeries.ListTextSeriesType = CybeVia.TextSeriesType.ReceiptSeries
        Me.txtReceiptSeries.Location = New System.Drawing.Point(282, 32)
        Me.txtReceiptSeries.Name = "txtReceiptSeries"
        Me.txtReceiptSeries.Size = New System.Drawing.Size(182, 22)
        Me.txtReceiptSeries.TabIndex = 1
        Me.txtReceiptSeries.TextControl = ""
        Me.txtReceiptSeries.TextGridListName = ""
        Me.txtReceiptSeries.TextListBefore = ""
        Me.txtReceiptSeries.TextListHeight = 114
        Me.txtReceiptSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtReceiptSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtPaymentSeries
        '
        Me.txtPaymentSeries.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPaymentSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPaymentSeries.ListLoadType = CybeVia.ListLoadType.Series
        Me.txtPaymentSeries.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPaymentSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPaymentSeries.ListTextSeriesType = CybeVia.TextSeriesType.PaymentSeries
        Me.txtPaymentSeries.Location = New System.Drawing.Point(588, 32)
        Me.txtPaymentSeries.Name = "txtPaymentSeries"
        Me.txtPaymentSeries.Size = New System.Drawing.Size(182, 22)
        Me.txtPaymentSeries.TabIndex = 2
        Me.txtPaymentSeries.TextControl = ""
        Me.txtPaymentSeries.TextGridListName = ""
        Me.txtPaymentSeries.TextListBefore = ""
        Me.txtPaymentSeries.TextListHeight = 114
        Me.txtPaymentSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPaymentSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtEnableNarration
        '
        Me.txtEnableNarration.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarration.Location = New System.Drawing.Point(902, 32)
        Me.txtEnableNarration.Name = "txtEnableNarration"
        Me.txtEnableNarration.Size = New System.Drawing.Size(27, 22)
        Me.txtEnableNarration.TabIndex = 3
        Me.txtEnableNarration.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarration.TextControl = "N"
        Me.txtEnableNarration.TextDecimalLen = 2
        Me.txtEnableNarration.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableNarration.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarration.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarration.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarration.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarration.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarration.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarration.TextMaxLength = 25
        Me.txtEnableNarration.TextPasswordChar = Nothing
        '
        'txtMode
        '
        Me.txtMode.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtMode.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMode.ListLoadType = CybeVia.ListLoadType.BankCashVchAcc
        Me.txtMode.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMode.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMode.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMode.Location = New System.Drawing.Point(65, 60)
        Me.txtMode.Name = "txtMode"
        Me.txtMode.Size = New System.Drawing.Size(399, 22)
        Me.txtMode.TabIndex = 4
        Me.txtMode.TextControl = ""
        Me.txtMode.TextGridListName = ""
        Me.txtMode.TextListBefore = ""
        Me.txtMode.TextListHeight = 114
        Me.txtMode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMode.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtRGSTNature
        '
        Me.txtRGSTNature.Enabled = False
        Me.txtRGSTNature.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRGSTNature.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRGSTNature.Location = New System.Drawing.Point(611, 60)
        Me.txtRGSTNature.Name = "txtRGSTNature"
        Me.txtRGSTNature.Size = New System.Drawing.Size(130, 22)
        Me.txtRGSTNature.TabIndex = 5
        Me.txtRGSTNature.TextControl = "Not Applicable"
        Me.txtRGSTNature.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRGSTNature.TextListHeight = 114
        '
        'txtPGSTNature
        '
        Me.txtPGSTNature.Enabled = False
        Me.txtPGSTNature.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPGSTNature.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPGSTNature.Location = New System.Drawing.Point(894, 60)
        Me.txtPGSTNature.Name = "txtPGSTNature"
        Me.txtPGSTNature.Size = New System.Drawing.Size(185, 22)
        Me.txtPGSTNature.TabIndex = 6
        Me.txtPGSTNature.TextControl = "Not Applicable/Non-GST"
        Me.txtPGSTNature.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPGSTNature.TextListHeight = 114
        '
        'txtTranType
        '
        Me.txtTranType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTranType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTranType.Location = New System.Drawing.Point(273, 135)
        Me.txtTranType.Name = "txtTranType"
        Me.txtTranType.Size = New System.Drawing.Size(109, 22)
        Me.txtTranType.TabIndex = 7
        Me.txtTranType.Tag = ""
        Me.txtTranType.TextControl = "Regular"
        Me.txtTranType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTranType.TextListHeight = 114
        Me.txtTranType.Visible = False
        '
        'txtPDCDate
        '
        Me.txtPDCDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPDCDate.Location = New System.Drawing.Point(483, 135)
        Me.txtPDCDate.Name = "txtPDCDate"
        Me.txtPDCDate.Size = New System.Drawing.Size(101, 22)
        Me.txtPDCDate.TabIndex = 7
        Me.txtPDCDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPDCDate.TextControl = "04-01-2018"
        Me.txtPDCDate.TextDecimalLen = 2
        Me.txtPDCDate.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtPDCDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPDCDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPDCDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPDCDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPDCDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtPDCDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPDCDate.TextMaxLength = 0
        Me.txtPDCDate.TextPasswordChar = Nothing
        Me.txtPDCDate.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(282, 163)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 7
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = "0.00"
        Me.txtNumber.TextDecimalLen = 6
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
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(431, 163)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(143, 22)
        Me.txtDescription.TabIndex = 7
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
        Me.txtDescription.TextMaxLength = 30
        Me.txtDescription.TextPasswordChar = Nothing
        Me.txtDescription.Visible = False
        '
        'ListInstType
        '
        Me.ListInstType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListInstType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListInstType.Location = New System.Drawing.Point(580, 163)
        Me.ListInstType.Name = "ListInstType"
        Me.ListInstType.Size = New System.Drawing.Size(209, 23)
        Me.ListInstType.TabIndex = 7
        Me.ListInstType.TextControl = ""
        Me.ListInstType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListInstType.TextListHeight = 114
        Me.ListInstType.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.AccountingVchPartyList
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(282, 191)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(384, 23)
        Me.ListMaster.TabIndex = 7
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'lstDC
        '
        Me.lstDC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.lstDC.Location = New System.Drawing.Point(672, 192)
        Me.lstDC.Name = "lstDC"
        Me.lstDC.Size = New System.Drawing.Size(95, 24)
        Me.lstDC.TabIndex = 7
        Me.lstDC.TextControl = ""
        Me.lstDC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.lstDC.TextListHeight = 114
        Me.lstDC.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 90)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1120, 394)
        Me.KpGridW1.TabIndex = 7
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15354
        Me.KpBackScreen1.TabStop = False
        '
        'frmPaymentReceipt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1378, 718)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.txtReceiptSeries)
        Me.Controls.Add(Me.txtPaymentSeries)
        Me.Controls.Add(Me.txtEnableNarration)
        Me.Controls.Add(Me.txtMode)
        Me.Controls.Add(Me.txtRGSTNature)
        Me.Controls.Add(Me.txtPGSTNature)
        Me.Controls.Add(Me.txtTranType)
        Me.Controls.Add(Me.txtPDCDate)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.ListInstType)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.lstDC)
        Me.Controls.Add(Me.lblCurBalance)
        Me.Controls.Add(Me.lblDebitAmt)
        Me.Controls.Add(Me.lblCreditAmt)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmPaymentReceipt"
        Me.ShowInTaskbar = False
        Me.Text = "frmPaymentReceipt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtPaymentSeries As CybeVia.KPListBox
    Friend WithEvents txtEnableNarration As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtReceiptSeries As CybeVia.KPListBox
    Friend WithEvents txtRGSTNature As CybeVia.KPListDefault
    Friend WithEvents txtMode As CybeVia.KPListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
