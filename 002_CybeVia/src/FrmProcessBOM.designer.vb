Partial Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblItem = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtGridUnit = New CybeVia.KPListDefault
        Me.txtItemName = New CybeVia.KPListBox
        Me.txtUnit = New CybeVia.KPTextBox
        Me.ListYesNo = New CybeVia.KPListDefault
        Me.txtGridItem = New CybeVia.KPListBox
        Me.txtQty = New CybeVia.KPTextBox
        Me.txtEnableParameter = New CybeVia.KPTextBox
        Me.txtName = New CybeVia.KPTextBox
        Me.txtAlias = New CybeVia.KPTextBox
        Me.txtGridProcess = New CybeVia.KPListBox
        Me.txtGridQty = New CybeVia.KPTextBox
        Me.txtGridMode = New CybeVia.KPListDefault
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDate = New CybeVia.KPText
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtGridBS = New CybeVia.KPListBox
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(635, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 16)
        Me.Label6.TabIndex = 15042
        Me.Label6.Text = "Unit"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(490, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 15041
        Me.Label1.Text = "Quantity"
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.Location = New System.Drawing.Point(12, 45)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(101, 16)
        Me.lblItem.TabIndex = 15040
        Me.lblItem.Text = "Item to Produce"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 16)
        Me.Label8.TabIndex = 15398
        Me.Label8.Text = "Enable Parameter"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(490, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15412
        Me.Label2.Text = "Alias"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 16)
        Me.Label4.TabIndex = 15411
        Me.Label4.Text = "Process BOM Name"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(536, 567)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 16)
        Me.Label9.TabIndex = 15420
        Me.Label9.Text = "0.00"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(932, 604)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1031, 602)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 14
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(173, 72)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 15421
        Me.Button1.Text = "Configure"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'txtGridUnit
        '
        Me.txtGridUnit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridUnit.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGridUnit.Location = New System.Drawing.Point(212, 283)
        Me.txtGridUnit.Name = "txtGridUnit"
        Me.txtGridUnit.Size = New System.Drawing.Size(209, 24)
        Me.txtGridUnit.TabIndex = 12
        Me.txtGridUnit.TextControl = ""
        Me.txtGridUnit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGridUnit.TextListHeight = 114
        Me.txtGridUnit.Visible = False
        '
        'txtItemName
        '
        Me.txtItemName.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtItemName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItemName.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItemName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtItemName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItemName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemName.Location = New System.Drawing.Point(145, 42)
        Me.txtItemName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(335, 22)
        Me.txtItemName.TabIndex = 0
        Me.txtItemName.TextControl = ""
        Me.txtItemName.TextGridListName = ""
        Me.txtItemName.TextListBefore = ""
        Me.txtItemName.TextListHeight = 114
        Me.txtItemName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtUnit
        '
        Me.txtUnit.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUnit.Enabled = False
        Me.txtUnit.Location = New System.Drawing.Point(672, 42)
        Me.txtUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(161, 22)
        Me.txtUnit.TabIndex = 2
        Me.txtUnit.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextDecimalLen = 2
        Me.txtUnit.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnit.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUnit.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUnit.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUnit.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtUnit.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUnit.TextMaxLength = 50
        Me.txtUnit.TextPasswordChar = Nothing
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(212, 250)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo.TabIndex = 12
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'txtGridItem
        '
        Me.txtGridItem.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtGridItem.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridItem.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtGridItem.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridItem.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridItem.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridItem.Location = New System.Drawing.Point(212, 222)
        Me.txtGridItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridItem.Name = "txtGridItem"
        Me.txtGridItem.Size = New System.Drawing.Size(357, 22)
        Me.txtGridItem.TabIndex = 12
        Me.txtGridItem.TextControl = ""
        Me.txtGridItem.TextGridListName = ""
        Me.txtGridItem.TextListBefore = ""
        Me.txtGridItem.TextListHeight = 114
        Me.txtGridItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridItem.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridItem.Visible = False
        '
        'txtQty
        '
        Me.txtQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtQty.Location = New System.Drawing.Point(560, 42)
        Me.txtQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(65, 22)
        Me.txtQty.TabIndex = 1
        Me.txtQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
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
        'txtEnableParameter
        '
        Me.txtEnableParameter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableParameter.Location = New System.Drawing.Point(145, 73)
        Me.txtEnableParameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableParameter.Name = "txtEnableParameter"
        Me.txtEnableParameter.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableParameter.TabIndex = 3
        Me.txtEnableParameter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableParameter.TextControl = "N"
        Me.txtEnableParameter.TextDecimalLen = 2
        Me.txtEnableParameter.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableParameter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableParameter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableParameter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableParameter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableParameter.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableParameter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableParameter.TextMaxLength = 0
        Me.txtEnableParameter.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(145, 101)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(335, 22)
        Me.txtName.TabIndex = 10
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(560, 102)
        Me.txtAlias.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(335, 22)
        Me.txtAlias.TabIndex = 11
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtGridProcess
        '
        Me.txtGridProcess.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtGridProcess.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtGridProcess.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridProcess.Location = New System.Drawing.Point(212, 166)
        Me.txtGridProcess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridProcess.Name = "txtGridProcess"
        Me.txtGridProcess.Size = New System.Drawing.Size(357, 22)
        Me.txtGridProcess.TabIndex = 12
        Me.txtGridProcess.TextControl = ""
        Me.txtGridProcess.TextGridListName = ""
        Me.txtGridProcess.TextListBefore = ""
        Me.txtGridProcess.TextListHeight = 114
        Me.txtGridProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridProcess.Visible = False
        '
        'txtGridQty
        '
        Me.txtGridQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGridQty.Location = New System.Drawing.Point(379, 250)
        Me.txtGridQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridQty.Name = "txtGridQty"
        Me.txtGridQty.Size = New System.Drawing.Size(65, 22)
        Me.txtGridQty.TabIndex = 12
        Me.txtGridQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGridQty.TextControl = "0"
        Me.txtGridQty.TextDecimalLen = 2
        Me.txtGridQty.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtGridQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGridQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGridQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGridQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtGridQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGridQty.TextMaxLength = 0
        Me.txtGridQty.TextPasswordChar = Nothing
        Me.txtGridQty.Visible = False
        '
        'txtGridMode
        '
        Me.txtGridMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGridMode.Location = New System.Drawing.Point(212, 194)
        Me.txtGridMode.Name = "txtGridMode"
        Me.txtGridMode.Size = New System.Drawing.Size(161, 22)
        Me.txtGridMode.TabIndex = 12
        Me.txtGridMode.TextControl = ""
        Me.txtGridMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGridMode.TextListHeight = 114
        Me.txtGridMode.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(22, 132)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1111, 431)
        Me.KpGridW1.TabIndex = 12
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 2
        Me.KpBackScreen1.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(727, 567)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.TabIndex = 15423
        Me.Label3.Text = "0.00"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(594, 69)
        Me.txtDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 22)
        Me.txtDate.TabIndex = 4
        Me.txtDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-Apr-2022"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2022, 7, 26, 11, 12, 53, 858)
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
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(490, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 15425
        Me.Label5.Text = "Date of Creation"
        '
        'txtGridBS
        '
        Me.txtGridBS.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtGridBS.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridBS.ListLoadType = CybeVia.ListLoadType.BSundry
        Me.txtGridBS.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridBS.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridBS.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridBS.Location = New System.Drawing.Point(212, 314)
        Me.txtGridBS.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridBS.Name = "txtGridBS"
        Me.txtGridBS.Size = New System.Drawing.Size(357, 22)
        Me.txtGridBS.TabIndex = 12
        Me.txtGridBS.TextControl = ""
        Me.txtGridBS.TextGridListName = ""
        Me.txtGridBS.TextListBefore = ""
        Me.txtGridBS.TextListHeight = 114
        Me.txtGridBS.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridBS.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridBS.Visible = False
        '
        'FrmProcessBOM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 640)
        Me.Controls.Add(Me.txtGridBS)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtGridUnit)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.txtGridItem)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.txtEnableParameter)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtGridProcess)
        Me.Controls.Add(Me.txtGridQty)
        Me.Controls.Add(Me.txtGridMode)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmProcessBOM"
        Me.ShowInTaskbar = False
        Me.Text = "FrmProcessBOM"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtItemName As CybeVia.KPListBox
    Friend WithEvents txtQty As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
