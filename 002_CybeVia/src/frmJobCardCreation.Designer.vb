Partial Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblType2 = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.cmdGetAllProcess = New System.Windows.Forms.Button()
        Me.cmdPickProcess = New System.Windows.Forms.Button()
        Me.lblCreateStatus = New System.Windows.Forms.Label()
        Me.lblTrackID = New System.Windows.Forms.Label()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblNepaliDate = New System.Windows.Forms.Label()
        Me.txtDateNepali = New CybeVia.KPDate()
        Me.txtTrackID = New CybeVia.KPTextBox()
        Me.txtSubQty = New CybeVia.KPTextBox()
        Me.txtAltQty = New CybeVia.KPTextBox()
        Me.txtItemToProduce = New CybeVia.KPListBox()
        Me.txtType2 = New CybeVia.KPListDefault()
        Me.txtParty = New CybeVia.KPListBox()
        Me.txtProcessbom = New CybeVia.KPListBox()
        Me.txtBom = New CybeVia.KPListBox()
        Me.ListProcess = New CybeVia.KPListBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtVchNo = New CybeVia.KPTextBox()
        Me.txtMainQty = New CybeVia.KPTextBox()
        Me.txtUnit = New CybeVia.KPTextBox()
        Me.txtEnableParameter = New CybeVia.KPTextBox()
        Me.txtNarration = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 16)
        Me.Label3.TabIndex = 15412
        Me.Label3.Text = "Job Card Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(298, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 16)
        Me.Label1.TabIndex = 15413
        Me.Label1.Text = "Job Card No"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 15414
        Me.Label2.Text = "Select Party"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 16)
        Me.Label4.TabIndex = 15415
        Me.Label4.Text = "Select BOM"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(525, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 16)
        Me.Label5.TabIndex = 15416
        Me.Label5.Text = "Select Process BOM"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(608, 565)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 25)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(707, 565)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(101, 593)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(506, 16)
        Me.Label6.TabIndex = 15417
        Me.Label6.Text = "S"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 170)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 16)
        Me.Label7.TabIndex = 15418
        Me.Label7.Text = "Narration"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(525, 79)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(135, 16)
        Me.Label8.TabIndex = 15420
        Me.Label8.Text = "Item To Be Produced"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(874, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 16)
        Me.Label9.TabIndex = 15424
        Me.Label9.Text = "Unit"
        Me.Label9.Visible = False
        '
        'lblMainQty
        '
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(10, 109)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(60, 16)
        Me.lblMainQty.TabIndex = 15423
        Me.lblMainQty.Text = "Main Qty"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(525, 106)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(117, 16)
        Me.Label11.TabIndex = 15426
        Me.Label11.Text = "Enable Parameter"
        '
        'lblType2
        '
        Me.lblType2.AutoSize = True
        Me.lblType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType2.Location = New System.Drawing.Point(525, 47)
        Me.lblType2.Name = "lblType2"
        Me.lblType2.Size = New System.Drawing.Size(40, 16)
        Me.lblType2.TabIndex = 15517
        Me.lblType2.Text = "Type"
        Me.lblType2.Visible = False
        '
        'lblAltQty
        '
        Me.lblAltQty.AutoSize = True
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(209, 108)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(46, 16)
        Me.lblAltQty.TabIndex = 15520
        Me.lblAltQty.Text = "Alt Qty"
        Me.lblAltQty.Visible = False
        '
        'lblSubQty
        '
        Me.lblSubQty.AutoSize = True
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(360, 108)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(55, 16)
        Me.lblSubQty.TabIndex = 15522
        Me.lblSubQty.Text = "Sub Qty"
        Me.lblSubQty.Visible = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(13, 593)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(813, 16)
        Me.LblCheckListDetail.TabIndex = 15523
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'cmdGetAllProcess
        '
        Me.cmdGetAllProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetAllProcess.Location = New System.Drawing.Point(670, 166)
        Me.cmdGetAllProcess.Name = "cmdGetAllProcess"
        Me.cmdGetAllProcess.Size = New System.Drawing.Size(359, 24)
        Me.cmdGetAllProcess.TabIndex = 17
        Me.cmdGetAllProcess.Text = "Get All Process"
        Me.cmdGetAllProcess.UseVisualStyleBackColor = True
        '
        'cmdPickProcess
        '
        Me.cmdPickProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPickProcess.Location = New System.Drawing.Point(12, 550)
        Me.cmdPickProcess.Name = "cmdPickProcess"
        Me.cmdPickProcess.Size = New System.Drawing.Size(501, 24)
        Me.cmdPickProcess.TabIndex = 16
        Me.cmdPickProcess.Text = "Pick Process from Last Vch.(Alt +A)"
        Me.cmdPickProcess.UseVisualStyleBackColor = True
        '
        'lblCreateStatus
        '
        Me.lblCreateStatus.AutoSize = True
        Me.lblCreateStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCreateStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreateStatus.ForeColor = System.Drawing.Color.Red
        Me.lblCreateStatus.Location = New System.Drawing.Point(427, 303)
        Me.lblCreateStatus.Name = "lblCreateStatus"
        Me.lblCreateStatus.Size = New System.Drawing.Size(20, 29)
        Me.lblCreateStatus.TabIndex = 15533
        Me.lblCreateStatus.Text = " "
        Me.lblCreateStatus.Visible = False
        '
        'lblTrackID
        '
        Me.lblTrackID.AutoSize = True
        Me.lblTrackID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackID.Location = New System.Drawing.Point(778, 112)
        Me.lblTrackID.Name = "lblTrackID"
        Me.lblTrackID.Size = New System.Drawing.Size(86, 16)
        Me.lblTrackID.TabIndex = 15535
        Me.lblTrackID.Text = "Tracking ID : "
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(511, 336)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(164, 29)
        Me.lblCancel.TabIndex = 15536
        Me.lblCancel.Text = "CANCELLED"
        Me.lblCancel.Visible = False
        '
        'lblNepaliDate
        '
        Me.lblNepaliDate.AutoSize = True
        Me.lblNepaliDate.BackColor = System.Drawing.Color.Transparent
        Me.lblNepaliDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNepaliDate.ForeColor = System.Drawing.Color.Magenta
        Me.lblNepaliDate.Location = New System.Drawing.Point(217, 47)
        Me.lblNepaliDate.Name = "lblNepaliDate"
        Me.lblNepaliDate.Size = New System.Drawing.Size(80, 16)
        Me.lblNepaliDate.TabIndex = 15565
        Me.lblNepaliDate.Text = "(01-04-2022)"
        Me.lblNepaliDate.Visible = False
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(113, 45)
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
        'txtTrackID
        '
        Me.txtTrackID.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTrackID.Location = New System.Drawing.Point(869, 106)
        Me.txtTrackID.Name = "txtTrackID"
        Me.txtTrackID.Size = New System.Drawing.Size(160, 22)
        Me.txtTrackID.TabIndex = 9
        Me.txtTrackID.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTrackID.TextControl = ""
        Me.txtTrackID.TextDecimalLen = 2
        Me.txtTrackID.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTrackID.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTrackID.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTrackID.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTrackID.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTrackID.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTrackID.TextMaxLength = 0
        Me.txtTrackID.TextPasswordChar = Nothing
        '
        'txtSubQty
        '
        Me.txtSubQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubQty.Location = New System.Drawing.Point(427, 105)
        Me.txtSubQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubQty.Name = "txtSubQty"
        Me.txtSubQty.Size = New System.Drawing.Size(91, 22)
        Me.txtSubQty.TabIndex = 7
        Me.txtSubQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubQty.TextControl = "0.00"
        Me.txtSubQty.TextDecimalLen = 2
        Me.txtSubQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubQty.TextMaxLength = 0
        Me.txtSubQty.TextPasswordChar = Nothing
        Me.txtSubQty.Visible = False
        '
        'txtAltQty
        '
        Me.txtAltQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltQty.Location = New System.Drawing.Point(262, 105)
        Me.txtAltQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAltQty.Name = "txtAltQty"
        Me.txtAltQty.Size = New System.Drawing.Size(91, 22)
        Me.txtAltQty.TabIndex = 6
        Me.txtAltQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltQty.TextControl = "0.00"
        Me.txtAltQty.TextDecimalLen = 2
        Me.txtAltQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltQty.TextMaxLength = 0
        Me.txtAltQty.TextPasswordChar = Nothing
        Me.txtAltQty.Visible = False
        '
        'txtItemToProduce
        '
        Me.txtItemToProduce.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtItemToProduce.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItemToProduce.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItemToProduce.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtItemToProduce.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItemToProduce.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemToProduce.Location = New System.Drawing.Point(670, 79)
        Me.txtItemToProduce.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemToProduce.Name = "txtItemToProduce"
        Me.txtItemToProduce.Size = New System.Drawing.Size(359, 22)
        Me.txtItemToProduce.TabIndex = 4
        Me.txtItemToProduce.TextControl = ""
        Me.txtItemToProduce.TextGridListName = ""
        Me.txtItemToProduce.TextListBefore = ""
        Me.txtItemToProduce.TextListHeight = 114
        Me.txtItemToProduce.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemToProduce.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtType2
        '
        Me.txtType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtType2.Location = New System.Drawing.Point(670, 47)
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(186, 24)
        Me.txtType2.TabIndex = 2
        Me.txtType2.TextControl = ""
        Me.txtType2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtType2.TextListHeight = 114
        Me.txtType2.Visible = False
        '
        'txtParty
        '
        Me.txtParty.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtParty.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(113, 75)
        Me.txtParty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(405, 22)
        Me.txtParty.TabIndex = 3
        Me.txtParty.TextControl = ""
        Me.txtParty.TextGridListName = ""
        Me.txtParty.TextListBefore = ""
        Me.txtParty.TextListHeight = 114
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtProcessbom
        '
        Me.txtProcessbom.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtProcessbom.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcessbom.ListLoadType = CybeVia.ListLoadType.ProcessBOM
        Me.txtProcessbom.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtProcessbom.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcessbom.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcessbom.Location = New System.Drawing.Point(670, 136)
        Me.txtProcessbom.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProcessbom.Name = "txtProcessbom"
        Me.txtProcessbom.Size = New System.Drawing.Size(359, 22)
        Me.txtProcessbom.TabIndex = 11
        Me.txtProcessbom.TextControl = ""
        Me.txtProcessbom.TextGridListName = ""
        Me.txtProcessbom.TextListBefore = ""
        Me.txtProcessbom.TextListHeight = 114
        Me.txtProcessbom.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessbom.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtBom
        '
        Me.txtBom.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtBom.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtBom.ListLoadType = CybeVia.ListLoadType.BOM
        Me.txtBom.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtBom.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtBom.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtBom.Location = New System.Drawing.Point(113, 135)
        Me.txtBom.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBom.Name = "txtBom"
        Me.txtBom.Size = New System.Drawing.Size(405, 22)
        Me.txtBom.TabIndex = 10
        Me.txtBom.TextControl = ""
        Me.txtBom.TextGridListName = ""
        Me.txtBom.TextListBefore = ""
        Me.txtBom.TextListHeight = 114
        Me.txtBom.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBom.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'ListProcess
        '
        Me.ListProcess.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListProcess.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.ListProcess.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListProcess.Location = New System.Drawing.Point(247, 288)
        Me.ListProcess.Name = "ListProcess"
        Me.ListProcess.Size = New System.Drawing.Size(153, 23)
        Me.ListProcess.TabIndex = 13
        Me.ListProcess.TextControl = ""
        Me.ListProcess.TextGridListName = ""
        Me.ListProcess.TextListBefore = ""
        Me.ListProcess.TextListHeight = 114
        Me.ListProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListProcess.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(13, 193)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(501, 351)
        Me.KpGridW1.TabIndex = 13
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(389, 46)
        Me.txtVchNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(129, 22)
        Me.txtVchNo.TabIndex = 1
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 50
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'txtMainQty
        '
        Me.txtMainQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMainQty.Location = New System.Drawing.Point(113, 105)
        Me.txtMainQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMainQty.Name = "txtMainQty"
        Me.txtMainQty.Size = New System.Drawing.Size(83, 22)
        Me.txtMainQty.TabIndex = 5
        Me.txtMainQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMainQty.TextControl = "0.00"
        Me.txtMainQty.TextDecimalLen = 2
        Me.txtMainQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMainQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMainQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMainQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMainQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMainQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMainQty.TextMaxLength = 0
        Me.txtMainQty.TextPasswordChar = Nothing
        '
        'txtUnit
        '
        Me.txtUnit.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUnit.Enabled = False
        Me.txtUnit.Location = New System.Drawing.Point(911, 47)
        Me.txtUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(118, 22)
        Me.txtUnit.TabIndex = 5
        Me.txtUnit.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextDecimalLen = 2
        Me.txtUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnit.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUnit.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUnit.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUnit.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtUnit.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUnit.TextMaxLength = 50
        Me.txtUnit.TextPasswordChar = Nothing
        Me.txtUnit.Visible = False
        '
        'txtEnableParameter
        '
        Me.txtEnableParameter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableParameter.Location = New System.Drawing.Point(670, 105)
        Me.txtEnableParameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableParameter.Name = "txtEnableParameter"
        Me.txtEnableParameter.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableParameter.TabIndex = 8
        Me.txtEnableParameter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableParameter.TextControl = "N"
        Me.txtEnableParameter.TextDecimalLen = 2
        Me.txtEnableParameter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableParameter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableParameter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableParameter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableParameter.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableParameter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableParameter.TextMaxLength = 0
        Me.txtEnableParameter.TextPasswordChar = Nothing
        Me.txtEnableParameter.Visible = False
        '
        'txtNarration
        '
        Me.txtNarration.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration.Location = New System.Drawing.Point(113, 164)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(405, 22)
        Me.txtNarration.TabIndex = 12
        Me.txtNarration.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration.TextControl = ""
        Me.txtNarration.TextDecimalLen = 2
        Me.txtNarration.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration.TextMaxLength = 0
        Me.txtNarration.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 27)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1126, 598)
        Me.KpGroup1.TabIndex = 15042
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15041
        Me.KpBackScreen1.TabStop = False
        '
        'frmJobCardCreation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1172, 757)
        Me.Controls.Add(Me.lblNepaliDate)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.txtTrackID)
        Me.Controls.Add(Me.lblTrackID)
        Me.Controls.Add(Me.lblCreateStatus)
        Me.Controls.Add(Me.cmdPickProcess)
        Me.Controls.Add(Me.cmdGetAllProcess)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtSubQty)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.txtAltQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.txtItemToProduce)
        Me.Controls.Add(Me.txtType2)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.txtProcessbom)
        Me.Controls.Add(Me.txtBom)
        Me.Controls.Add(Me.lblType2)
        Me.Controls.Add(Me.ListProcess)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtMainQty)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtEnableParameter)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmJobCardCreation"
        Me.ShowInTaskbar = False
        Me.Text = "frmJobCardCreation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
