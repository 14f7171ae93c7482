Partial Class FrmOpnMRNDNRef
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOpnMRNDNRef))
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblType2 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDate1 = New CybeVia.KPText
        Me.txtHeadVchno = New CybeVia.KPTextBox
        Me.txtType2 = New CybeVia.KPListDefault
        Me.KpListDefault1 = New CybeVia.KPListDefault
        Me.txtParty = New CybeVia.KPListBox
        Me.KpListBox1 = New CybeVia.KPListBox
        Me.KpListBox2 = New CybeVia.KPListBox
        Me.txtDate = New CybeVia.KPText
        Me.txtVchNo = New CybeVia.KPTextBox
        Me.txtMainQty = New CybeVia.KPTextBox
        Me.txtProcess = New CybeVia.KPListBox
        Me.txtItem = New CybeVia.KPListBox
        Me.txtBin = New CybeVia.KPListBox
        Me.txtMC = New CybeVia.KPListBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.CmdDown = New System.Windows.Forms.Button
        Me.CmdUP = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 16)
        Me.Label3.TabIndex = 15588
        Me.Label3.Text = "Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 15587
        Me.Label2.Text = "Select Party"
        '
        'lblType2
        '
        Me.lblType2.AutoSize = True
        Me.lblType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType2.Location = New System.Drawing.Point(442, 50)
        Me.lblType2.Name = "lblType2"
        Me.lblType2.Size = New System.Drawing.Size(43, 16)
        Me.lblType2.TabIndex = 15586
        Me.lblType2.Text = "Mode"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(450, 591)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 25)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(549, 591)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 10
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(211, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 15593
        Me.Label1.Text = "Vch No"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(442, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 16)
        Me.Label4.TabIndex = 15594
        Me.Label4.Text = "Location"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(742, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 15595
        Me.Label5.Text = "Select Party"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(742, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 15596
        Me.Label6.Text = "Type"
        '
        'txtDate1
        '
        Me.txtDate1.Location = New System.Drawing.Point(100, 47)
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Size = New System.Drawing.Size(101, 25)
        Me.txtDate1.TabIndex = 0
        Me.txtDate1.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDate1.TextControl = "01-Apr-2021"
        Me.txtDate1.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate1.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtDate1.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate1.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate1.TextDrCrBefore = "D"
        Me.txtDate1.TextEDecimalLen = 2
        Me.txtDate1.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDate1.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDate1.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDate1.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDate1.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDate1.TextYesNoBefore = "Y"
        '
        'txtHeadVchno
        '
        Me.txtHeadVchno.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHeadVchno.Location = New System.Drawing.Point(269, 47)
        Me.txtHeadVchno.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHeadVchno.Name = "txtHeadVchno"
        Me.txtHeadVchno.Size = New System.Drawing.Size(160, 22)
        Me.txtHeadVchno.TabIndex = 1
        Me.txtHeadVchno.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHeadVchno.TextControl = ""
        Me.txtHeadVchno.TextDecimalLen = 2
        Me.txtHeadVchno.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtHeadVchno.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHeadVchno.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHeadVchno.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHeadVchno.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHeadVchno.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtHeadVchno.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHeadVchno.TextMaxLength = 50
        Me.txtHeadVchno.TextPasswordChar = Nothing
        '
        'txtType2
        '
        Me.txtType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtType2.Location = New System.Drawing.Point(507, 47)
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(224, 24)
        Me.txtType2.TabIndex = 2
        Me.txtType2.TextControl = ""
        Me.txtType2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtType2.TextListHeight = 114
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(827, 47)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(224, 24)
        Me.KpListDefault1.TabIndex = 3
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'txtParty
        '
        Me.txtParty.BlockMasterType_CodeAllocate = 0
        Me.txtParty.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = -1
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(100, 78)
        Me.txtParty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(329, 22)
        Me.txtParty.TabIndex = 4
        Me.txtParty.TextControl = ""
        Me.txtParty.TextGridListName = ""
        Me.txtParty.TextListBefore = ""
        Me.txtParty.TextListHeight = 114
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpListBox1
        '
        Me.KpListBox1.BlockMasterType_CodeAllocate = 0
        Me.KpListBox1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.MC
        Me.KpListBox1.ListParameterGrpCode_CodeAllocate = -1
        Me.KpListBox1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox1.Location = New System.Drawing.Point(507, 78)
        Me.KpListBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(224, 22)
        Me.KpListBox1.TabIndex = 5
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextGridListName = ""
        Me.KpListBox1.TextListBefore = ""
        Me.KpListBox1.TextListHeight = 114
        Me.KpListBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpListBox2
        '
        Me.KpListBox2.BlockMasterType_CodeAllocate = 0
        Me.KpListBox2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBox2.ListLoadType = CybeVia.ListLoadType.BinAllocateMC
        Me.KpListBox2.ListParameterGrpCode_CodeAllocate = -1
        Me.KpListBox2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox2.Location = New System.Drawing.Point(827, 78)
        Me.KpListBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpListBox2.Name = "KpListBox2"
        Me.KpListBox2.Size = New System.Drawing.Size(224, 22)
        Me.KpListBox2.TabIndex = 6
        Me.KpListBox2.TextControl = ""
        Me.KpListBox2.TextGridListName = ""
        Me.KpListBox2.TextListBefore = ""
        Me.KpListBox2.TextListHeight = 114
        Me.KpListBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox2.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(478, 229)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 8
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
        Me.txtDate.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDate.TextYesNoBefore = "Y"
        Me.txtDate.Visible = False
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(479, 261)
        Me.txtVchNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(160, 22)
        Me.txtVchNo.TabIndex = 8
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 50
        Me.txtVchNo.TextPasswordChar = Nothing
        Me.txtVchNo.Visible = False
        '
        'txtMainQty
        '
        Me.txtMainQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMainQty.Location = New System.Drawing.Point(478, 292)
        Me.txtMainQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMainQty.Name = "txtMainQty"
        Me.txtMainQty.Size = New System.Drawing.Size(83, 22)
        Me.txtMainQty.TabIndex = 8
        Me.txtMainQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMainQty.TextControl = "0.00"
        Me.txtMainQty.TextDecimalLen = 2
        Me.txtMainQty.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtMainQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMainQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMainQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMainQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMainQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMainQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMainQty.TextMaxLength = 0
        Me.txtMainQty.TextPasswordChar = Nothing
        Me.txtMainQty.Visible = False
        '
        'txtProcess
        '
        Me.txtProcess.BlockMasterType_CodeAllocate = 0
        Me.txtProcess.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcess.ListParameterGrpCode_CodeAllocate = -1
        Me.txtProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcess.Location = New System.Drawing.Point(236, 322)
        Me.txtProcess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProcess.Name = "txtProcess"
        Me.txtProcess.Size = New System.Drawing.Size(224, 22)
        Me.txtProcess.TabIndex = 8
        Me.txtProcess.TextControl = ""
        Me.txtProcess.TextGridListName = ""
        Me.txtProcess.TextListBefore = ""
        Me.txtProcess.TextListHeight = 114
        Me.txtProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtProcess.Visible = False
        '
        'txtItem
        '
        Me.txtItem.BlockMasterType_CodeAllocate = 0
        Me.txtItem.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItem.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItem.ListParameterGrpCode_CodeAllocate = -1
        Me.txtItem.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItem.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItem.Location = New System.Drawing.Point(236, 292)
        Me.txtItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(224, 22)
        Me.txtItem.TabIndex = 8
        Me.txtItem.TextControl = ""
        Me.txtItem.TextGridListName = ""
        Me.txtItem.TextListBefore = ""
        Me.txtItem.TextListHeight = 114
        Me.txtItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItem.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtItem.Visible = False
        '
        'txtBin
        '
        Me.txtBin.BlockMasterType_CodeAllocate = 0
        Me.txtBin.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtBin.ListLoadType = CybeVia.ListLoadType.BinAllocateMC
        Me.txtBin.ListParameterGrpCode_CodeAllocate = -1
        Me.txtBin.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtBin.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtBin.Location = New System.Drawing.Point(236, 262)
        Me.txtBin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBin.Name = "txtBin"
        Me.txtBin.Size = New System.Drawing.Size(224, 22)
        Me.txtBin.TabIndex = 8
        Me.txtBin.TextControl = ""
        Me.txtBin.TextGridListName = ""
        Me.txtBin.TextListBefore = ""
        Me.txtBin.TextListHeight = 114
        Me.txtBin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBin.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtBin.Visible = False
        '
        'txtMC
        '
        Me.txtMC.BlockMasterType_CodeAllocate = 0
        Me.txtMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMC.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMC.Location = New System.Drawing.Point(236, 232)
        Me.txtMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(224, 22)
        Me.txtMC.TabIndex = 8
        Me.txtMC.TextControl = ""
        Me.txtMC.TextGridListName = ""
        Me.txtMC.TextListBefore = ""
        Me.txtMC.TextListHeight = 114
        Me.txtMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtMC.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 113)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1064, 457)
        Me.KpGridW1.TabIndex = 8
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 27)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1126, 598)
        Me.KpGroup1.TabIndex = 15570
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15045
        Me.KpBackScreen1.TabStop = False
        '
        'CmdDown
        '
        Me.CmdDown.Image = CType(resources.GetObject("CmdDown.Image"), System.Drawing.Image)
        Me.CmdDown.Location = New System.Drawing.Point(1058, 50)
        Me.CmdDown.Name = "CmdDown"
        Me.CmdDown.Size = New System.Drawing.Size(44, 50)
        Me.CmdDown.TabIndex = 7
        Me.CmdDown.UseVisualStyleBackColor = True
        '
        'CmdUP
        '
        Me.CmdUP.Image = CType(resources.GetObject("CmdUP.Image"), System.Drawing.Image)
        Me.CmdUP.Location = New System.Drawing.Point(1058, 50)
        Me.CmdUP.Name = "CmdUP"
        Me.CmdUP.Size = New System.Drawing.Size(44, 50)
        Me.CmdUP.TabIndex = 7
        Me.CmdUP.UseVisualStyleBackColor = True
        '
        'FrmOpnMRNDNRef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1179, 669)
        Me.Controls.Add(Me.CmdDown)
        Me.Controls.Add(Me.CmdUP)
        Me.Controls.Add(Me.txtDate1)
        Me.Controls.Add(Me.txtHeadVchno)
        Me.Controls.Add(Me.txtType2)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.KpListBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtMainQty)
        Me.Controls.Add(Me.txtProcess)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.txtBin)
        Me.Controls.Add(Me.txtMC)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblType2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmOpnMRNDNRef"
        Me.ShowInTaskbar = False
        Me.Text = "FrmOpnMRNDNRef"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtDate1 As CybeVia.KPText
    Friend WithEvents txtType2 As CybeVia.KPListDefault
    Friend WithEvents txtParty As CybeVia.KPListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblType2 As System.Windows.Forms.Label
    Friend WithEvents txtDate As CybeVia.KPText
    Friend WithEvents txtVchNo As CybeVia.KPTextBox
    Friend WithEvents txtMainQty As CybeVia.KPTextBox
    Friend WithEvents txtProcess As CybeVia.KPListBox
    Friend WithEvents txtItem As CybeVia.KPListBox
    Friend WithEvents txtBin As CybeVia.KPListBox
    Friend WithEvents txtMC As CybeVia.KPListBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtHeadVchno As CybeVia.KPTextBox
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault
    Friend WithEvents KpListBox1 As CybeVia.KPListBox
    Friend WithEvents KpListBox2 As CybeVia.KPListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmdDown As System.Windows.Forms.Button
    Friend WithEvents CmdUP As System.Windows.Forms.Button
End Class
