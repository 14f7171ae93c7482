Partial Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblVchno = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCancel = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblStk = New System.Windows.Forms.Label
        Me.lblBomQty = New System.Windows.Forms.Label
        Me.lblBomUnit = New System.Windows.Forms.Label
        Me.lblAllQty = New System.Windows.Forms.Label
        Me.lblQty = New System.Windows.Forms.Label
        Me.lblRemark2 = New System.Windows.Forms.Label
        Me.lblItemProduce = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.lblSavingRef = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtItemProduced = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.BtnRepairData = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.txtDateNepali = New CybeVia.KPDate
        Me.txtMode = New CybeVia.KPListDefault
        Me.txtWType = New CybeVia.KPListDefault
        Me.txtParty = New CybeVia.KPListBox
        Me.txtNarration2 = New KPTextBox
        Me.txtBomUnit = New KPTextBox
        Me.txtBomQty = New KPTextBox
        Me.txtVchNo = New KPTextBox
        Me.txtType = New CybeVia.KPListDefault
        Me.txtProcessBom = New CybeVia.KPListBox
        Me.txtGridProcess = New CybeVia.KPListBox
        Me.txtGridArea = New CybeVia.KPListDefault
        Me.txtGridMode = New CybeVia.KPListDefault
        Me.ListMaster = New CybeVia.KPListBox
        Me.txtGridMC = New CybeVia.KPListBox
        Me.txtGridUnit = New CybeVia.KPListDefault
        Me.txtGridQty = New KPTextBox
        Me.txtGridBin = New CybeVia.KPListBox
        Me.ListYesNo = New CybeVia.KPListDefault
        Me.txtNarration1 = New KPTextBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.txtLotNo = New CybeVia.KPText
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(221, 35)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15404
        Me.lblVchno.Text = "Vch No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15403
        Me.Label2.Text = "Date"
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(527, 337)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(164, 29)
        Me.lblCancel.TabIndex = 15413
        Me.lblCancel.Text = "CANCELLED"
        Me.lblCancel.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 15417
        Me.Label4.Text = "Narration 1"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(911, 605)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(94, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1010, 605)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 12
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 16)
        Me.Label1.TabIndex = 15418
        Me.Label1.Text = "Process BOM"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(476, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 16)
        Me.Label3.TabIndex = 15420
        Me.Label3.Text = "Mode"
        '
        'lblStk
        '
        Me.lblStk.AutoSize = True
        Me.lblStk.BackColor = System.Drawing.Color.Transparent
        Me.lblStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStk.ForeColor = System.Drawing.Color.Magenta
        Me.lblStk.Location = New System.Drawing.Point(12, 559)
        Me.lblStk.Name = "lblStk"
        Me.lblStk.Size = New System.Drawing.Size(138, 16)
        Me.lblStk.TabIndex = 15439
        Me.lblStk.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblStk.Visible = False
        '
        'lblBomQty
        '
        Me.lblBomQty.AutoSize = True
        Me.lblBomQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBomQty.Location = New System.Drawing.Point(476, 62)
        Me.lblBomQty.Name = "lblBomQty"
        Me.lblBomQty.Size = New System.Drawing.Size(59, 16)
        Me.lblBomQty.TabIndex = 15547
        Me.lblBomQty.Text = "Bom Qty"
        '
        'lblBomUnit
        '
        Me.lblBomUnit.AutoSize = True
        Me.lblBomUnit.Enabled = False
        Me.lblBomUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBomUnit.Location = New System.Drawing.Point(756, 62)
        Me.lblBomUnit.Name = "lblBomUnit"
        Me.lblBomUnit.Size = New System.Drawing.Size(62, 16)
        Me.lblBomUnit.TabIndex = 15550
        Me.lblBomUnit.Text = "Bom Unit"
        '
        'lblAllQty
        '
        Me.lblAllQty.AutoSize = True
        Me.lblAllQty.BackColor = System.Drawing.Color.Transparent
        Me.lblAllQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllQty.Location = New System.Drawing.Point(724, 559)
        Me.lblAllQty.Name = "lblAllQty"
        Me.lblAllQty.Size = New System.Drawing.Size(32, 13)
        Me.lblAllQty.TabIndex = 15552
        Me.lblAllQty.Text = "0.00"
        Me.lblAllQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.Color.Transparent
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.Location = New System.Drawing.Point(506, 556)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(32, 13)
        Me.lblQty.TabIndex = 15551
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRemark2
        '
        Me.lblRemark2.AutoSize = True
        Me.lblRemark2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark2.Location = New System.Drawing.Point(6, 151)
        Me.lblRemark2.Name = "lblRemark2"
        Me.lblRemark2.Size = New System.Drawing.Size(73, 16)
        Me.lblRemark2.TabIndex = 15554
        Me.lblRemark2.Text = "Narration 2"
        '
        'lblItemProduce
        '
        Me.lblItemProduce.AutoSize = True
        Me.lblItemProduce.BackColor = System.Drawing.Color.Transparent
        Me.lblItemProduce.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemProduce.ForeColor = System.Drawing.Color.Magenta
        Me.lblItemProduce.Location = New System.Drawing.Point(111, 90)
        Me.lblItemProduce.Name = "lblItemProduce"
        Me.lblItemProduce.Size = New System.Drawing.Size(136, 16)
        Me.lblItemProduce.TabIndex = 15555
        Me.lblItemProduce.Text = "Item to be produced : "
        Me.lblItemProduce.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.ListBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(911, 244)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 158)
        Me.GroupBox1.TabIndex = 15557
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "List of Lot No."
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(6, 19)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(120, 84)
        Me.ListBox1.TabIndex = 15558
        '
        'lblSavingRef
        '
        Me.lblSavingRef.BackColor = System.Drawing.Color.Transparent
        Me.lblSavingRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSavingRef.ForeColor = System.Drawing.Color.Magenta
        Me.lblSavingRef.Location = New System.Drawing.Point(12, 609)
        Me.lblSavingRef.Name = "lblSavingRef"
        Me.lblSavingRef.Size = New System.Drawing.Size(878, 20)
        Me.lblSavingRef.TabIndex = 15558
        Me.lblSavingRef.Text = "Saving Ref."
        Me.lblSavingRef.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblSavingRef.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(476, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 16)
        Me.Label5.TabIndex = 15559
        Me.Label5.Text = "Party"
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(756, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 15560
        Me.Label6.Text = "Type"
        '
        'txtItemProduced
        '
        Me.txtItemProduced.Location = New System.Drawing.Point(717, 196)
        Me.txtItemProduced.Name = "txtItemProduced"
        Me.txtItemProduced.Size = New System.Drawing.Size(58, 20)
        Me.txtItemProduced.TabIndex = 15561
        Me.txtItemProduced.Visible = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(15, 581)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 25)
        Me.Button1.TabIndex = 15562
        Me.Button1.Text = "Repair Database"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'BtnRepairData
        '
        Me.BtnRepairData.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRepairData.Location = New System.Drawing.Point(114, 581)
        Me.BtnRepairData.Name = "BtnRepairData"
        Me.BtnRepairData.Size = New System.Drawing.Size(141, 25)
        Me.BtnRepairData.TabIndex = 15564
        Me.BtnRepairData.Text = "Regenerate Stock Transfer refrences"
        Me.BtnRepairData.UseVisualStyleBackColor = True
        Me.BtnRepairData.Visible = False
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(249, 581)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(140, 25)
        Me.Button2.TabIndex = 15565
        Me.Button2.Text = "Regenerate Alternate Unit"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(379, 581)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(82, 25)
        Me.Button3.TabIndex = 15566
        Me.Button3.Text = "Regen Ref"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(114, 34)
        Me.txtDateNepali.Name = "txtDateNepali"
        Me.txtDateNepali.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDateNepali.NepaliDateText = "18-12-2079"
        Me.txtDateNepali.NepaliDay = 19
        Me.txtDateNepali.NepaliMonth = 12
        Me.txtDateNepali.NepaliYear = 2076
        Me.txtDateNepali.RomanDateText = "01-04-2020"
        Me.txtDateNepali.RomanDay = 1
        Me.txtDateNepali.RomanMonth = 4
        Me.txtDateNepali.RomanYear = 2020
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
        'txtMode
        '
        Me.txtMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMode.Location = New System.Drawing.Point(1077, 27)
        Me.txtMode.Name = "txtMode"
        Me.txtMode.Size = New System.Drawing.Size(177, 24)
        Me.txtMode.TabIndex = 2
        Me.txtMode.TextControl = ""
        Me.txtMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMode.TextListHeight = 114
        Me.txtMode.Visible = False
        '
        'txtWType
        '
        Me.txtWType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtWType.Location = New System.Drawing.Point(834, 32)
        Me.txtWType.Name = "txtWType"
        Me.txtWType.Size = New System.Drawing.Size(209, 24)
        Me.txtWType.TabIndex = 3
        Me.txtWType.TextControl = ""
        Me.txtWType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtWType.TextListHeight = 114
        '
        'txtParty
        '
        Me.txtParty.BlockMasterType_CodeAllocate = 0
        Me.txtParty.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(549, 92)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(560, 23)
        Me.txtParty.TabIndex = 7
        Me.txtParty.TextControl = ""
        Me.txtParty.TextGridListName = ""
        Me.txtParty.TextListBefore = ""
        Me.txtParty.TextListHeight = 114
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtParty.Visible = False
        '
        'txtNarration2
        '
        Me.txtNarration2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNarration2.Location = New System.Drawing.Point(92, 147)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(1042, 25)
        Me.txtNarration2.TabIndex = 9
        Me.txtNarration2.TextAlign = TextAlign.TextAlignLeft
        Me.txtNarration2.TextControl = ""
        Me.txtNarration2.TextDecimalLen = 2
        Me.txtNarration2.TextFromGrid = TextFromGrid.NormalText
        Me.txtNarration2.TextListLocked = TextListLocked.LockFalse
        Me.txtNarration2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNarration2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNarration2.TextLoadType = TextLoadType.ProperCase
        Me.txtNarration2.TextLocked = TextLocked.LockFalse
        Me.txtNarration2.TextMaxLength = 80
        Me.txtNarration2.TextPasswordChar = Nothing
        '
        'txtBomUnit
        '
        Me.txtBomUnit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtBomUnit.Enabled = False
        Me.txtBomUnit.Location = New System.Drawing.Point(834, 62)
        Me.txtBomUnit.Name = "txtBomUnit"
        Me.txtBomUnit.Size = New System.Drawing.Size(131, 22)
        Me.txtBomUnit.TabIndex = 6
        Me.txtBomUnit.TextAlign = TextAlign.TextAlignLeft
        Me.txtBomUnit.TextControl = ""
        Me.txtBomUnit.TextDecimalLen = 2
        Me.txtBomUnit.TextFromGrid = TextFromGrid.NormalText
        Me.txtBomUnit.TextListLocked = TextListLocked.LockFalse
        Me.txtBomUnit.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtBomUnit.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBomUnit.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtBomUnit.TextLoadType = TextLoadType.ProperCase
        Me.txtBomUnit.TextLocked = TextLocked.LockFalse
        Me.txtBomUnit.TextMaxLength = 0
        Me.txtBomUnit.TextPasswordChar = Nothing
        '
        'txtBomQty
        '
        Me.txtBomQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtBomQty.Location = New System.Drawing.Point(549, 62)
        Me.txtBomQty.Name = "txtBomQty"
        Me.txtBomQty.Size = New System.Drawing.Size(80, 22)
        Me.txtBomQty.TabIndex = 5
        Me.txtBomQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtBomQty.TextControl = ""
        Me.txtBomQty.TextDecimalLen = 2
        Me.txtBomQty.TextFromGrid = TextFromGrid.NormalText
        Me.txtBomQty.TextListLocked = TextListLocked.LockFalse
        Me.txtBomQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtBomQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBomQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtBomQty.TextLoadType = TextLoadType.NumbericDeci
        Me.txtBomQty.TextLocked = TextLocked.LockFalse
        Me.txtBomQty.TextMaxLength = 0
        Me.txtBomQty.TextPasswordChar = Nothing
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(282, 34)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(179, 22)
        Me.txtVchNo.TabIndex = 1
        Me.txtVchNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtVchNo.TextListLocked = TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 25
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'txtType
        '
        Me.txtType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtType.Location = New System.Drawing.Point(549, 34)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(177, 24)
        Me.txtType.TabIndex = 2
        Me.txtType.TextControl = ""
        Me.txtType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtType.TextListHeight = 114
        '
        'txtProcessBom
        '
        Me.txtProcessBom.BlockMasterType_CodeAllocate = 0
        Me.txtProcessBom.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcessBom.ListLoadType = CybeVia.ListLoadType.ProcessBOM
        Me.txtProcessBom.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtProcessBom.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcessBom.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcessBom.Location = New System.Drawing.Point(114, 62)
        Me.txtProcessBom.Name = "txtProcessBom"
        Me.txtProcessBom.Size = New System.Drawing.Size(262, 25)
        Me.txtProcessBom.TabIndex = 4
        Me.txtProcessBom.TextControl = ""
        Me.txtProcessBom.TextGridListName = ""
        Me.txtProcessBom.TextListBefore = ""
        Me.txtProcessBom.TextListHeight = 114
        Me.txtProcessBom.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessBom.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtGridProcess
        '
        Me.txtGridProcess.BlockMasterType_CodeAllocate = 0
        Me.txtGridProcess.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtGridProcess.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridProcess.Location = New System.Drawing.Point(200, 178)
        Me.txtGridProcess.Name = "txtGridProcess"
        Me.txtGridProcess.Size = New System.Drawing.Size(357, 22)
        Me.txtGridProcess.TabIndex = 8
        Me.txtGridProcess.TextControl = ""
        Me.txtGridProcess.TextGridListName = ""
        Me.txtGridProcess.TextListBefore = ""
        Me.txtGridProcess.TextListHeight = 114
        Me.txtGridProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridProcess.Visible = False
        '
        'txtGridArea
        '
        Me.txtGridArea.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridArea.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGridArea.Location = New System.Drawing.Point(200, 206)
        Me.txtGridArea.Name = "txtGridArea"
        Me.txtGridArea.Size = New System.Drawing.Size(161, 22)
        Me.txtGridArea.TabIndex = 8
        Me.txtGridArea.TextControl = ""
        Me.txtGridArea.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGridArea.TextListHeight = 114
        Me.txtGridArea.Visible = False
        '
        'txtGridMode
        '
        Me.txtGridMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGridMode.Location = New System.Drawing.Point(374, 206)
        Me.txtGridMode.Name = "txtGridMode"
        Me.txtGridMode.Size = New System.Drawing.Size(161, 22)
        Me.txtGridMode.TabIndex = 6
        Me.txtGridMode.TextControl = ""
        Me.txtGridMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGridMode.TextListHeight = 114
        Me.txtGridMode.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = 0
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(200, 234)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(161, 22)
        Me.ListMaster.TabIndex = 8
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'txtGridMC
        '
        Me.txtGridMC.BlockMasterType_CodeAllocate = 0
        Me.txtGridMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtGridMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridMC.Location = New System.Drawing.Point(200, 264)
        Me.txtGridMC.Name = "txtGridMC"
        Me.txtGridMC.Size = New System.Drawing.Size(137, 22)
        Me.txtGridMC.TabIndex = 8
        Me.txtGridMC.TextControl = ""
        Me.txtGridMC.TextGridListName = ""
        Me.txtGridMC.TextListBefore = ""
        Me.txtGridMC.TextListHeight = 114
        Me.txtGridMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridMC.Visible = False
        '
        'txtGridUnit
        '
        Me.txtGridUnit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridUnit.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGridUnit.Location = New System.Drawing.Point(581, 264)
        Me.txtGridUnit.Name = "txtGridUnit"
        Me.txtGridUnit.Size = New System.Drawing.Size(161, 22)
        Me.txtGridUnit.TabIndex = 8
        Me.txtGridUnit.TextControl = ""
        Me.txtGridUnit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGridUnit.TextListHeight = 114
        Me.txtGridUnit.Visible = False
        '
        'txtGridQty
        '
        Me.txtGridQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtGridQty.Location = New System.Drawing.Point(759, 262)
        Me.txtGridQty.Name = "txtGridQty"
        Me.txtGridQty.Size = New System.Drawing.Size(65, 22)
        Me.txtGridQty.TabIndex = 8
        Me.txtGridQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtGridQty.TextControl = "0"
        Me.txtGridQty.TextDecimalLen = 2
        Me.txtGridQty.TextFromGrid = TextFromGrid.GridText
        Me.txtGridQty.TextListLocked = TextListLocked.LockFalse
        Me.txtGridQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtGridQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGridQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtGridQty.TextLoadType = TextLoadType.NumbericDeci
        Me.txtGridQty.TextLocked = TextLocked.LockFalse
        Me.txtGridQty.TextMaxLength = 0
        Me.txtGridQty.TextPasswordChar = Nothing
        Me.txtGridQty.Visible = False
        '
        'txtGridBin
        '
        Me.txtGridBin.BlockMasterType_CodeAllocate = 0
        Me.txtGridBin.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridBin.ListLoadType = CybeVia.ListLoadType.BinAllocateMC
        Me.txtGridBin.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridBin.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridBin.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridBin.Location = New System.Drawing.Point(348, 262)
        Me.txtGridBin.Name = "txtGridBin"
        Me.txtGridBin.Size = New System.Drawing.Size(209, 24)
        Me.txtGridBin.TabIndex = 8
        Me.txtGridBin.TextControl = ""
        Me.txtGridBin.TextGridListName = ""
        Me.txtGridBin.TextListBefore = ""
        Me.txtGridBin.TextListHeight = 114
        Me.txtGridBin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridBin.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridBin.Visible = False
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(215, 303)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo.TabIndex = 8
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNarration1.Location = New System.Drawing.Point(92, 119)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(1021, 25)
        Me.txtNarration1.TabIndex = 8
        Me.txtNarration1.TextAlign = TextAlign.TextAlignLeft
        Me.txtNarration1.TextControl = ""
        Me.txtNarration1.TextDecimalLen = 2
        Me.txtNarration1.TextFromGrid = TextFromGrid.NormalText
        Me.txtNarration1.TextListLocked = TextListLocked.LockFalse
        Me.txtNarration1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNarration1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNarration1.TextLoadType = TextLoadType.ProperCase
        Me.txtNarration1.TextLocked = TextLocked.LockFalse
        Me.txtNarration1.TextMaxLength = 80
        Me.txtNarration1.TextPasswordChar = Nothing
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 178)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1122, 378)
        Me.KpGridW1.TabIndex = 10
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
        'txtLotNo
        '
        Me.txtLotNo.Location = New System.Drawing.Point(302, 392)
        Me.txtLotNo.Name = "txtLotNo"
        Me.txtLotNo.Size = New System.Drawing.Size(192, 25)
        Me.txtLotNo.TabIndex = 15567
        Me.txtLotNo.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtLotNo.TextControl = ""
        Me.txtLotNo.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtLotNo.TextDateDemo = New Date(2023, 8, 11, 17, 16, 33, 381)
        Me.txtLotNo.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtLotNo.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtLotNo.TextDrCrBefore = "D"
        Me.txtLotNo.TextEDecimalLen = 2
        Me.txtLotNo.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtLotNo.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.txtLotNo.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtLotNo.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtLotNo.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtLotNo.TextYesNoBefore = "Y"
        Me.txtLotNo.Visible = False
        '
        'FrmWorkOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1284, 657)
        Me.Controls.Add(Me.txtLotNo)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.BtnRepairData)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtMode)
        Me.Controls.Add(Me.txtItemProduced)
        Me.Controls.Add(Me.txtWType)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblSavingRef)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblItemProduce)
        Me.Controls.Add(Me.lblRemark2)
        Me.Controls.Add(Me.txtNarration2)
        Me.Controls.Add(Me.lblAllQty)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.lblBomUnit)
        Me.Controls.Add(Me.txtBomUnit)
        Me.Controls.Add(Me.txtBomQty)
        Me.Controls.Add(Me.lblBomQty)
        Me.Controls.Add(Me.lblStk)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.txtProcessBom)
        Me.Controls.Add(Me.txtGridProcess)
        Me.Controls.Add(Me.txtGridArea)
        Me.Controls.Add(Me.txtGridMode)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.txtGridMC)
        Me.Controls.Add(Me.txtGridUnit)
        Me.Controls.Add(Me.txtGridQty)
        Me.Controls.Add(Me.txtGridBin)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.txtNarration1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmWorkOrder"
        Me.ShowInTaskbar = False
        Me.Text = "FrmWorkOrder"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
