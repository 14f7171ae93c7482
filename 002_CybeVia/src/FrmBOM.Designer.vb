Partial Class FrmBOM
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblItem = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblPar5App5 = New System.Windows.Forms.Label
        Me.lblPar5App4 = New System.Windows.Forms.Label
        Me.lblPar5App3 = New System.Windows.Forms.Label
        Me.lblPar5App2 = New System.Windows.Forms.Label
        Me.lblPar5App1 = New System.Windows.Forms.Label
        Me.ListYesNo1 = New KPListDefault
        Me.txtPara5Predine5 = New KPListBox
        Me.txtPara5Predine4 = New KPListBox
        Me.txtPara5Predine3 = New KPListBox
        Me.txtPara5Predine2 = New KPListBox
        Me.txtPara5Predine1 = New KPListBox
        Me.txtPara5Open2 = New KPTextBox
        Me.txtPara5Open3 = New KPTextBox
        Me.txtPara5Open4 = New KPTextBox
        Me.txtPara5Open5 = New KPTextBox
        Me.txtPara5Open1 = New KPTextBox
        Me.txtItemName = New KPListBox
        Me.txtQty = New KPTextBox
        Me.txtUnit = New KPListDefault
        Me.txtEnableParameter = New KPTextBox
        Me.txtProcessMaster = New KPListBox
        Me.txtName = New KPTextBox
        Me.txtAlias = New KPTextBox
        Me.txtEnableConsumeMC = New KPTextBox
        Me.txtDefaultConsumeMC = New KPListBox
        Me.txtEnableGenerateMC = New KPTextBox
        Me.txtDefaultGenMC = New KPListBox
        Me.txtMarkupStructure = New KPListBox
        Me.txtCompoundMarkup = New KPTextBox
        Me.txtGrid1Item = New KPListBox
        Me.txtGrid1Qty = New KPTextBox
        Me.txtGrid1Unit = New KPListBox
        Me.ListYesNo = New KPListDefault
        Me.txtGrid2Item = New KPListBox
        Me.txtGrid2Qty = New KPTextBox
        Me.txtGrid2Unit = New KPListBox
        Me.txtGrid3BSName = New KPListBox
        Me.txtGrid3Amt = New KPTextBox
        Me.KpGridW3 = New KPGridW
        Me.KpGridWByProduct = New KPGridW
        Me.KpGridWConsume = New KPGridW
        Me.KpGroup1 = New KPGroup
        Me.KpBackScreen1 = New KPBackScreen
        Me.Grid1Alt = New KPListDefault
        Me.Grid2Alt = New KPListDefault
        Me.txtGrid1AltItem = New KPListBox
        Me.txtGrid2AltItem = New KPListBox
        Me.SuspendLayout()
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.Location = New System.Drawing.Point(10, 41)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(101, 16)
        Me.lblItem.TabIndex = 15022
        Me.lblItem.Text = "Item to Produce"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(500, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 15024
        Me.Label1.Text = "Quantity"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(500, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(234, 16)
        Me.Label3.TabIndex = 15030
        Me.Label3.Text = "Specify Default MC for Item Generated"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(500, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15029
        Me.Label2.Text = "Alias"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 16)
        Me.Label4.TabIndex = 15028
        Me.Label4.Text = "BOM Name"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(235, 16)
        Me.Label5.TabIndex = 15032
        Me.Label5.Text = "Specify Default MC for Item Consumed"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(733, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 16)
        Me.Label6.TabIndex = 15036
        Me.Label6.Text = "Unit"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(473, 347)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 16)
        Me.Label9.TabIndex = 15041
        Me.Label9.Text = "0.00"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(474, 466)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 16)
        Me.Label10.TabIndex = 15042
        Me.Label10.Text = "0.00"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 467)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(329, 18)
        Me.Label11.TabIndex = 15044
        Me.Label11.Text = "Bill Sundry"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 348)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(329, 18)
        Me.Label12.TabIndex = 15045
        Me.Label12.Text = "By - Product Generated"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 191)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(619, 16)
        Me.Label7.TabIndex = 15046
        Me.Label7.Text = "Raw Material Consumed"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(778, 606)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 21
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(877, 604)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 22
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 66)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 16)
        Me.Label8.TabIndex = 15047
        Me.Label8.Text = "Enable Parameter"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(10, 145)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 16)
        Me.Label13.TabIndex = 15049
        Me.Label13.Text = "Markup Structure"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(500, 145)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(122, 16)
        Me.Label14.TabIndex = 15051
        Me.Label14.Text = "Compound Markup"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(5, 170)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(98, 16)
        Me.Label16.TabIndex = 15256
        Me.Label16.Text = "Process Name"
        '
        'lblPar5App5
        '
        Me.lblPar5App5.AutoSize = True
        Me.lblPar5App5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App5.Location = New System.Drawing.Point(935, 66)
        Me.lblPar5App5.Name = "lblPar5App5"
        Me.lblPar5App5.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App5.TabIndex = 15391
        Me.lblPar5App5.Text = "Param5"
        Me.lblPar5App5.Visible = False
        '
        'lblPar5App4
        '
        Me.lblPar5App4.AutoSize = True
        Me.lblPar5App4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App4.Location = New System.Drawing.Point(740, 66)
        Me.lblPar5App4.Name = "lblPar5App4"
        Me.lblPar5App4.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App4.TabIndex = 15390
        Me.lblPar5App4.Text = "Param4"
        Me.lblPar5App4.Visible = False
        '
        'lblPar5App3
        '
        Me.lblPar5App3.AutoSize = True
        Me.lblPar5App3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App3.Location = New System.Drawing.Point(545, 66)
        Me.lblPar5App3.Name = "lblPar5App3"
        Me.lblPar5App3.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App3.TabIndex = 15389
        Me.lblPar5App3.Text = "Param3"
        Me.lblPar5App3.Visible = False
        '
        'lblPar5App2
        '
        Me.lblPar5App2.AutoSize = True
        Me.lblPar5App2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App2.Location = New System.Drawing.Point(350, 66)
        Me.lblPar5App2.Name = "lblPar5App2"
        Me.lblPar5App2.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App2.TabIndex = 15388
        Me.lblPar5App2.Text = "Param2"
        Me.lblPar5App2.Visible = False
        '
        'lblPar5App1
        '
        Me.lblPar5App1.AutoSize = True
        Me.lblPar5App1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App1.Location = New System.Drawing.Point(155, 66)
        Me.lblPar5App1.Name = "lblPar5App1"
        Me.lblPar5App1.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App1.TabIndex = 15387
        Me.lblPar5App1.Text = "Param1"
        Me.lblPar5App1.Visible = False
        '
        'ListYesNo1
        '
        Me.ListYesNo1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo1.ListLoadType = ListLoadType.AccCategory
        Me.ListYesNo1.Location = New System.Drawing.Point(292, 430)
        Me.ListYesNo1.Name = "ListYesNo1"
        Me.ListYesNo1.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo1.TabIndex = 19
        Me.ListYesNo1.TextControl = ""
        Me.ListYesNo1.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo1.TextListHeight = 114
        Me.ListYesNo1.Visible = False
        '
        'txtPara5Predine5
        '
        Me.txtPara5Predine5.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine5.ListLoadType = ListLoadType.Parameter5
        Me.txtPara5Predine5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine5.ListTextCategoryType = TextCategoryType.Category1
        Me.txtPara5Predine5.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtPara5Predine5.Location = New System.Drawing.Point(1005, 63)
        Me.txtPara5Predine5.Name = "txtPara5Predine5"
        Me.txtPara5Predine5.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Predine5.TabIndex = 8
        Me.txtPara5Predine5.TextControl = ""
        Me.txtPara5Predine5.TextGridListName = ""
        Me.txtPara5Predine5.TextListBefore = ""
        Me.txtPara5Predine5.TextListHeight = 114
        Me.txtPara5Predine5.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Predine5.TextListValid = TextListValid.ValidTrue
        Me.txtPara5Predine5.Visible = False
        '
        'txtPara5Predine4
        '
        Me.txtPara5Predine4.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine4.ListLoadType = ListLoadType.Parameter4
        Me.txtPara5Predine4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine4.ListTextCategoryType = TextCategoryType.Category1
        Me.txtPara5Predine4.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtPara5Predine4.Location = New System.Drawing.Point(810, 63)
        Me.txtPara5Predine4.Name = "txtPara5Predine4"
        Me.txtPara5Predine4.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Predine4.TabIndex = 7
        Me.txtPara5Predine4.TextControl = ""
        Me.txtPara5Predine4.TextGridListName = ""
        Me.txtPara5Predine4.TextListBefore = ""
        Me.txtPara5Predine4.TextListHeight = 114
        Me.txtPara5Predine4.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Predine4.TextListValid = TextListValid.ValidTrue
        Me.txtPara5Predine4.Visible = False
        '
        'txtPara5Predine3
        '
        Me.txtPara5Predine3.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine3.ListLoadType = ListLoadType.Parameter3
        Me.txtPara5Predine3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine3.ListTextCategoryType = TextCategoryType.Category1
        Me.txtPara5Predine3.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtPara5Predine3.Location = New System.Drawing.Point(615, 63)
        Me.txtPara5Predine3.Name = "txtPara5Predine3"
        Me.txtPara5Predine3.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Predine3.TabIndex = 6
        Me.txtPara5Predine3.TextControl = ""
        Me.txtPara5Predine3.TextGridListName = ""
        Me.txtPara5Predine3.TextListBefore = ""
        Me.txtPara5Predine3.TextListHeight = 114
        Me.txtPara5Predine3.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Predine3.TextListValid = TextListValid.ValidTrue
        Me.txtPara5Predine3.Visible = False
        '
        'txtPara5Predine2
        '
        Me.txtPara5Predine2.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine2.ListLoadType = ListLoadType.Parameter2
        Me.txtPara5Predine2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine2.ListTextCategoryType = TextCategoryType.Category1
        Me.txtPara5Predine2.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtPara5Predine2.Location = New System.Drawing.Point(420, 63)
        Me.txtPara5Predine2.Name = "txtPara5Predine2"
        Me.txtPara5Predine2.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Predine2.TabIndex = 5
        Me.txtPara5Predine2.TextControl = ""
        Me.txtPara5Predine2.TextGridListName = ""
        Me.txtPara5Predine2.TextListBefore = ""
        Me.txtPara5Predine2.TextListHeight = 114
        Me.txtPara5Predine2.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Predine2.TextListValid = TextListValid.ValidTrue
        Me.txtPara5Predine2.Visible = False
        '
        'txtPara5Predine1
        '
        Me.txtPara5Predine1.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine1.ListLoadType = ListLoadType.Parameter1
        Me.txtPara5Predine1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine1.ListTextCategoryType = TextCategoryType.Category1
        Me.txtPara5Predine1.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtPara5Predine1.Location = New System.Drawing.Point(225, 62)
        Me.txtPara5Predine1.Name = "txtPara5Predine1"
        Me.txtPara5Predine1.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Predine1.TabIndex = 4
        Me.txtPara5Predine1.TextControl = ""
        Me.txtPara5Predine1.TextGridListName = ""
        Me.txtPara5Predine1.TextListBefore = ""
        Me.txtPara5Predine1.TextListHeight = 114
        Me.txtPara5Predine1.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Predine1.TextListValid = TextListValid.ValidTrue
        Me.txtPara5Predine1.Visible = False
        '
        'txtPara5Open2
        '
        Me.txtPara5Open2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPara5Open2.Location = New System.Drawing.Point(420, 63)
        Me.txtPara5Open2.Name = "txtPara5Open2"
        Me.txtPara5Open2.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open2.TabIndex = 5
        Me.txtPara5Open2.TextAlign = TextAlign.TextAlignLeft
        Me.txtPara5Open2.TextControl = ""
        Me.txtPara5Open2.TextDecimalLen = 2
        Me.txtPara5Open2.TextFromGrid = TextFromGrid.NormalText
        Me.txtPara5Open2.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Open2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPara5Open2.TextLoadType = TextLoadType.ProperCase
        Me.txtPara5Open2.TextLocked = TextLocked.LockFalse
        Me.txtPara5Open2.TextMaxLength = 0
        Me.txtPara5Open2.TextPasswordChar = Nothing
        Me.txtPara5Open2.Visible = False
        '
        'txtPara5Open3
        '
        Me.txtPara5Open3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPara5Open3.Location = New System.Drawing.Point(615, 63)
        Me.txtPara5Open3.Name = "txtPara5Open3"
        Me.txtPara5Open3.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open3.TabIndex = 6
        Me.txtPara5Open3.TextAlign = TextAlign.TextAlignLeft
        Me.txtPara5Open3.TextControl = ""
        Me.txtPara5Open3.TextDecimalLen = 2
        Me.txtPara5Open3.TextFromGrid = TextFromGrid.NormalText
        Me.txtPara5Open3.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Open3.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open3.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPara5Open3.TextLoadType = TextLoadType.ProperCase
        Me.txtPara5Open3.TextLocked = TextLocked.LockFalse
        Me.txtPara5Open3.TextMaxLength = 0
        Me.txtPara5Open3.TextPasswordChar = Nothing
        Me.txtPara5Open3.Visible = False
        '
        'txtPara5Open4
        '
        Me.txtPara5Open4.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPara5Open4.Location = New System.Drawing.Point(810, 63)
        Me.txtPara5Open4.Name = "txtPara5Open4"
        Me.txtPara5Open4.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open4.TabIndex = 7
        Me.txtPara5Open4.TextAlign = TextAlign.TextAlignLeft
        Me.txtPara5Open4.TextControl = ""
        Me.txtPara5Open4.TextDecimalLen = 2
        Me.txtPara5Open4.TextFromGrid = TextFromGrid.NormalText
        Me.txtPara5Open4.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Open4.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open4.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open4.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPara5Open4.TextLoadType = TextLoadType.ProperCase
        Me.txtPara5Open4.TextLocked = TextLocked.LockFalse
        Me.txtPara5Open4.TextMaxLength = 0
        Me.txtPara5Open4.TextPasswordChar = Nothing
        Me.txtPara5Open4.Visible = False
        '
        'txtPara5Open5
        '
        Me.txtPara5Open5.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPara5Open5.Location = New System.Drawing.Point(1005, 63)
        Me.txtPara5Open5.Name = "txtPara5Open5"
        Me.txtPara5Open5.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open5.TabIndex = 9
        Me.txtPara5Open5.TextAlign = TextAlign.TextAlignLeft
        Me.txtPara5Open5.TextControl = ""
        Me.txtPara5Open5.TextDecimalLen = 2
        Me.txtPara5Open5.TextFromGrid = TextFromGrid.NormalText
        Me.txtPara5Open5.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Open5.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open5.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open5.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPara5Open5.TextLoadType = TextLoadType.ProperCase
        Me.txtPara5Open5.TextLocked = TextLocked.LockFalse
        Me.txtPara5Open5.TextMaxLength = 0
        Me.txtPara5Open5.TextPasswordChar = Nothing
        Me.txtPara5Open5.Visible = False
        '
        'txtPara5Open1
        '
        Me.txtPara5Open1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPara5Open1.Location = New System.Drawing.Point(225, 62)
        Me.txtPara5Open1.Name = "txtPara5Open1"
        Me.txtPara5Open1.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open1.TabIndex = 4
        Me.txtPara5Open1.TextAlign = TextAlign.TextAlignLeft
        Me.txtPara5Open1.TextControl = ""
        Me.txtPara5Open1.TextDecimalLen = 2
        Me.txtPara5Open1.TextFromGrid = TextFromGrid.NormalText
        Me.txtPara5Open1.TextListLocked = TextListLocked.LockFalse
        Me.txtPara5Open1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPara5Open1.TextLoadType = TextLoadType.ProperCase
        Me.txtPara5Open1.TextLocked = TextLocked.LockFalse
        Me.txtPara5Open1.TextMaxLength = 0
        Me.txtPara5Open1.TextPasswordChar = Nothing
        Me.txtPara5Open1.Visible = False
        '
        'txtItemName
        '
        Me.txtItemName.BlockMasterType_CodeAllocate = 0
        Me.txtItemName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItemName.ListLoadType = ListLoadType.Item
        Me.txtItemName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtItemName.ListTextCategoryType = TextCategoryType.Category1
        Me.txtItemName.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtItemName.Location = New System.Drawing.Point(130, 38)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(356, 22)
        Me.txtItemName.TabIndex = 0
        Me.txtItemName.TextControl = ""
        Me.txtItemName.TextGridListName = ""
        Me.txtItemName.TextListBefore = ""
        Me.txtItemName.TextListHeight = 114
        Me.txtItemName.TextListLocked = TextListLocked.LockFalse
        Me.txtItemName.TextListValid = TextListValid.ValidTrue
        '
        'txtQty
        '
        Me.txtQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtQty.Location = New System.Drawing.Point(625, 38)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(65, 22)
        Me.txtQty.TabIndex = 1
        Me.txtQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtQty.TextControl = "0.00"
        Me.txtQty.TextDecimalLen = 2
        Me.txtQty.TextFromGrid = TextFromGrid.NormalText
        Me.txtQty.TextListLocked = TextListLocked.LockFalse
        Me.txtQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtQty.TextLoadType = TextLoadType.NumbericDeci
        Me.txtQty.TextLocked = TextLocked.LockFalse
        Me.txtQty.TextMaxLength = 0
        Me.txtQty.TextPasswordChar = Nothing
        '
        'txtUnit
        '
        Me.txtUnit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnit.ListLoadType = ListLoadType.AccCategory
        Me.txtUnit.Location = New System.Drawing.Point(770, 38)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(195, 22)
        Me.txtUnit.TabIndex = 2
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtUnit.TextListHeight = 114
        '
        'txtEnableParameter
        '
        Me.txtEnableParameter.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableParameter.Location = New System.Drawing.Point(130, 64)
        Me.txtEnableParameter.Name = "txtEnableParameter"
        Me.txtEnableParameter.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableParameter.TabIndex = 3
        Me.txtEnableParameter.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableParameter.TextControl = "N"
        Me.txtEnableParameter.TextDecimalLen = 2
        Me.txtEnableParameter.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableParameter.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableParameter.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableParameter.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableParameter.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableParameter.TextLoadType = TextLoadType.YesNo
        Me.txtEnableParameter.TextLocked = TextLocked.LockFalse
        Me.txtEnableParameter.TextMaxLength = 0
        Me.txtEnableParameter.TextPasswordChar = Nothing
        '
        'txtProcessMaster
        '
        Me.txtProcessMaster.BlockMasterType_CodeAllocate = 0
        Me.txtProcessMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcessMaster.ListLoadType = ListLoadType.ProcessMaster
        Me.txtProcessMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtProcessMaster.ListTextCategoryType = TextCategoryType.Category1
        Me.txtProcessMaster.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtProcessMaster.Location = New System.Drawing.Point(130, 167)
        Me.txtProcessMaster.Name = "txtProcessMaster"
        Me.txtProcessMaster.Size = New System.Drawing.Size(357, 22)
        Me.txtProcessMaster.TabIndex = 17
        Me.txtProcessMaster.TextControl = ""
        Me.txtProcessMaster.TextGridListName = ""
        Me.txtProcessMaster.TextListBefore = ""
        Me.txtProcessMaster.TextListHeight = 114
        Me.txtProcessMaster.TextListLocked = TextListLocked.LockFalse
        Me.txtProcessMaster.TextListValid = TextListValid.ValidTrue
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(130, 89)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 22)
        Me.txtName.TabIndex = 9
        Me.txtName.TextAlign = TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextFromGrid = TextFromGrid.NormalText
        Me.txtName.TextListLocked = TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = TextLoadType.ProperCase
        Me.txtName.TextLocked = TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(625, 90)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(340, 22)
        Me.txtAlias.TabIndex = 10
        Me.txtAlias.TextAlign = TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextFromGrid = TextFromGrid.NormalText
        Me.txtAlias.TextListLocked = TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = TextLoadType.ProperCase
        Me.txtAlias.TextLocked = TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtEnableConsumeMC
        '
        Me.txtEnableConsumeMC.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableConsumeMC.Location = New System.Drawing.Point(263, 115)
        Me.txtEnableConsumeMC.Name = "txtEnableConsumeMC"
        Me.txtEnableConsumeMC.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableConsumeMC.TabIndex = 11
        Me.txtEnableConsumeMC.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableConsumeMC.TextControl = "Y"
        Me.txtEnableConsumeMC.TextDecimalLen = 2
        Me.txtEnableConsumeMC.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableConsumeMC.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableConsumeMC.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableConsumeMC.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableConsumeMC.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableConsumeMC.TextLoadType = TextLoadType.YesNo
        Me.txtEnableConsumeMC.TextLocked = TextLocked.LockFalse
        Me.txtEnableConsumeMC.TextMaxLength = 0
        Me.txtEnableConsumeMC.TextPasswordChar = Nothing
        Me.txtEnableConsumeMC.Visible = False
        '
        'txtDefaultConsumeMC
        '
        Me.txtDefaultConsumeMC.BlockMasterType_CodeAllocate = 0
        Me.txtDefaultConsumeMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDefaultConsumeMC.ListLoadType = ListLoadType.MC
        Me.txtDefaultConsumeMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDefaultConsumeMC.ListTextCategoryType = TextCategoryType.Category1
        Me.txtDefaultConsumeMC.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtDefaultConsumeMC.Location = New System.Drawing.Point(292, 115)
        Me.txtDefaultConsumeMC.Name = "txtDefaultConsumeMC"
        Me.txtDefaultConsumeMC.Size = New System.Drawing.Size(194, 23)
        Me.txtDefaultConsumeMC.TabIndex = 12
        Me.txtDefaultConsumeMC.TextControl = ""
        Me.txtDefaultConsumeMC.TextGridListName = ""
        Me.txtDefaultConsumeMC.TextListBefore = ""
        Me.txtDefaultConsumeMC.TextListHeight = 114
        Me.txtDefaultConsumeMC.TextListLocked = TextListLocked.LockFalse
        Me.txtDefaultConsumeMC.TextListValid = TextListValid.ValidTrue
        '
        'txtEnableGenerateMC
        '
        Me.txtEnableGenerateMC.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableGenerateMC.Location = New System.Drawing.Point(742, 115)
        Me.txtEnableGenerateMC.Name = "txtEnableGenerateMC"
        Me.txtEnableGenerateMC.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableGenerateMC.TabIndex = 13
        Me.txtEnableGenerateMC.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableGenerateMC.TextControl = "Y"
        Me.txtEnableGenerateMC.TextDecimalLen = 2
        Me.txtEnableGenerateMC.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableGenerateMC.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableGenerateMC.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableGenerateMC.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableGenerateMC.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableGenerateMC.TextLoadType = TextLoadType.YesNo
        Me.txtEnableGenerateMC.TextLocked = TextLocked.LockFalse
        Me.txtEnableGenerateMC.TextMaxLength = 0
        Me.txtEnableGenerateMC.TextPasswordChar = Nothing
        Me.txtEnableGenerateMC.Visible = False
        '
        'txtDefaultGenMC
        '
        Me.txtDefaultGenMC.BlockMasterType_CodeAllocate = 0
        Me.txtDefaultGenMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDefaultGenMC.ListLoadType = ListLoadType.MC
        Me.txtDefaultGenMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDefaultGenMC.ListTextCategoryType = TextCategoryType.Category1
        Me.txtDefaultGenMC.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtDefaultGenMC.Location = New System.Drawing.Point(770, 115)
        Me.txtDefaultGenMC.Name = "txtDefaultGenMC"
        Me.txtDefaultGenMC.Size = New System.Drawing.Size(194, 23)
        Me.txtDefaultGenMC.TabIndex = 14
        Me.txtDefaultGenMC.TextControl = ""
        Me.txtDefaultGenMC.TextGridListName = ""
        Me.txtDefaultGenMC.TextListBefore = ""
        Me.txtDefaultGenMC.TextListHeight = 114
        Me.txtDefaultGenMC.TextListLocked = TextListLocked.LockFalse
        Me.txtDefaultGenMC.TextListValid = TextListValid.ValidTrue
        '
        'txtMarkupStructure
        '
        Me.txtMarkupStructure.BlockMasterType_CodeAllocate = 0
        Me.txtMarkupStructure.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMarkupStructure.ListLoadType = ListLoadType.MarkupStruct
        Me.txtMarkupStructure.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMarkupStructure.ListTextCategoryType = TextCategoryType.Category1
        Me.txtMarkupStructure.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtMarkupStructure.Location = New System.Drawing.Point(130, 142)
        Me.txtMarkupStructure.Name = "txtMarkupStructure"
        Me.txtMarkupStructure.Size = New System.Drawing.Size(357, 22)
        Me.txtMarkupStructure.TabIndex = 15
        Me.txtMarkupStructure.TextControl = ""
        Me.txtMarkupStructure.TextGridListName = ""
        Me.txtMarkupStructure.TextListBefore = ""
        Me.txtMarkupStructure.TextListHeight = 114
        Me.txtMarkupStructure.TextListLocked = TextListLocked.LockFalse
        Me.txtMarkupStructure.TextListValid = TextListValid.ValidTrue
        '
        'txtCompoundMarkup
        '
        Me.txtCompoundMarkup.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompoundMarkup.Location = New System.Drawing.Point(625, 142)
        Me.txtCompoundMarkup.Name = "txtCompoundMarkup"
        Me.txtCompoundMarkup.Size = New System.Drawing.Size(148, 22)
        Me.txtCompoundMarkup.TabIndex = 16
        Me.txtCompoundMarkup.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompoundMarkup.TextControl = "0+0+0+0+0"
        Me.txtCompoundMarkup.TextDecimalLen = 2
        Me.txtCompoundMarkup.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompoundMarkup.TextListLocked = TextListLocked.LockFalse
        Me.txtCompoundMarkup.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompoundMarkup.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompoundMarkup.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompoundMarkup.TextLoadType = TextLoadType.ProperCase
        Me.txtCompoundMarkup.TextLocked = TextLocked.LockFalse
        Me.txtCompoundMarkup.TextMaxLength = 50
        Me.txtCompoundMarkup.TextPasswordChar = Nothing
        '
        'txtGrid1Item
        '
        Me.txtGrid1Item.BlockMasterType_CodeAllocate = 0
        Me.txtGrid1Item.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGrid1Item.ListLoadType = ListLoadType.Item
        Me.txtGrid1Item.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGrid1Item.ListTextCategoryType = TextCategoryType.Category1
        Me.txtGrid1Item.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtGrid1Item.Location = New System.Drawing.Point(200, 234)
        Me.txtGrid1Item.Name = "txtGrid1Item"
        Me.txtGrid1Item.Size = New System.Drawing.Size(357, 22)
        Me.txtGrid1Item.TabIndex = 18
        Me.txtGrid1Item.TextControl = ""
        Me.txtGrid1Item.TextGridListName = ""
        Me.txtGrid1Item.TextListBefore = ""
        Me.txtGrid1Item.TextListHeight = 114
        Me.txtGrid1Item.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid1Item.TextListValid = TextListValid.ValidTrue
        Me.txtGrid1Item.Visible = False
        '
        'txtGrid1Qty
        '
        Me.txtGrid1Qty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtGrid1Qty.Location = New System.Drawing.Point(200, 262)
        Me.txtGrid1Qty.Name = "txtGrid1Qty"
        Me.txtGrid1Qty.Size = New System.Drawing.Size(65, 22)
        Me.txtGrid1Qty.TabIndex = 18
        Me.txtGrid1Qty.TextAlign = TextAlign.TextAlignLeft
        Me.txtGrid1Qty.TextControl = "0"
        Me.txtGrid1Qty.TextDecimalLen = 2
        Me.txtGrid1Qty.TextFromGrid = TextFromGrid.GridText
        Me.txtGrid1Qty.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid1Qty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtGrid1Qty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGrid1Qty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtGrid1Qty.TextLoadType = TextLoadType.NumbericDeci
        Me.txtGrid1Qty.TextLocked = TextLocked.LockFalse
        Me.txtGrid1Qty.TextMaxLength = 0
        Me.txtGrid1Qty.TextPasswordChar = Nothing
        Me.txtGrid1Qty.Visible = False
        '
        'txtGrid1Unit
        '
        Me.txtGrid1Unit.BlockMasterType_CodeAllocate = 0
        Me.txtGrid1Unit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGrid1Unit.ListLoadType = ListLoadType.Unit
        Me.txtGrid1Unit.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGrid1Unit.ListTextCategoryType = TextCategoryType.Category1
        Me.txtGrid1Unit.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtGrid1Unit.Location = New System.Drawing.Point(200, 290)
        Me.txtGrid1Unit.Name = "txtGrid1Unit"
        Me.txtGrid1Unit.Size = New System.Drawing.Size(137, 22)
        Me.txtGrid1Unit.TabIndex = 18
        Me.txtGrid1Unit.TextControl = ""
        Me.txtGrid1Unit.TextGridListName = ""
        Me.txtGrid1Unit.TextListBefore = ""
        Me.txtGrid1Unit.TextListHeight = 114
        Me.txtGrid1Unit.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid1Unit.TextListValid = TextListValid.ValidTrue
        Me.txtGrid1Unit.Visible = False
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(271, 261)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo.TabIndex = 18
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'txtGrid2Item
        '
        Me.txtGrid2Item.BlockMasterType_CodeAllocate = 0
        Me.txtGrid2Item.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGrid2Item.ListLoadType = ListLoadType.Item
        Me.txtGrid2Item.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGrid2Item.ListTextCategoryType = TextCategoryType.Category1
        Me.txtGrid2Item.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtGrid2Item.Location = New System.Drawing.Point(191, 374)
        Me.txtGrid2Item.Name = "txtGrid2Item"
        Me.txtGrid2Item.Size = New System.Drawing.Size(357, 22)
        Me.txtGrid2Item.TabIndex = 19
        Me.txtGrid2Item.TextControl = ""
        Me.txtGrid2Item.TextGridListName = ""
        Me.txtGrid2Item.TextListBefore = ""
        Me.txtGrid2Item.TextListHeight = 114
        Me.txtGrid2Item.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid2Item.TextListValid = TextListValid.ValidTrue
        Me.txtGrid2Item.Visible = False
        '
        'txtGrid2Qty
        '
        Me.txtGrid2Qty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtGrid2Qty.Location = New System.Drawing.Point(191, 402)
        Me.txtGrid2Qty.Name = "txtGrid2Qty"
        Me.txtGrid2Qty.Size = New System.Drawing.Size(65, 22)
        Me.txtGrid2Qty.TabIndex = 19
        Me.txtGrid2Qty.TextAlign = TextAlign.TextAlignLeft
        Me.txtGrid2Qty.TextControl = "0"
        Me.txtGrid2Qty.TextDecimalLen = 2
        Me.txtGrid2Qty.TextFromGrid = TextFromGrid.GridText
        Me.txtGrid2Qty.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid2Qty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtGrid2Qty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGrid2Qty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtGrid2Qty.TextLoadType = TextLoadType.NumbericDeci
        Me.txtGrid2Qty.TextLocked = TextLocked.LockFalse
        Me.txtGrid2Qty.TextMaxLength = 0
        Me.txtGrid2Qty.TextPasswordChar = Nothing
        Me.txtGrid2Qty.Visible = False
        '
        'txtGrid2Unit
        '
        Me.txtGrid2Unit.BlockMasterType_CodeAllocate = 0
        Me.txtGrid2Unit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGrid2Unit.ListLoadType = ListLoadType.Unit
        Me.txtGrid2Unit.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGrid2Unit.ListTextCategoryType = TextCategoryType.Category1
        Me.txtGrid2Unit.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtGrid2Unit.Location = New System.Drawing.Point(271, 402)
        Me.txtGrid2Unit.Name = "txtGrid2Unit"
        Me.txtGrid2Unit.Size = New System.Drawing.Size(137, 22)
        Me.txtGrid2Unit.TabIndex = 19
        Me.txtGrid2Unit.TextControl = ""
        Me.txtGrid2Unit.TextGridListName = ""
        Me.txtGrid2Unit.TextListBefore = ""
        Me.txtGrid2Unit.TextListHeight = 114
        Me.txtGrid2Unit.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid2Unit.TextListValid = TextListValid.ValidTrue
        Me.txtGrid2Unit.Visible = False
        '
        'txtGrid3BSName
        '
        Me.txtGrid3BSName.BlockMasterType_CodeAllocate = 0
        Me.txtGrid3BSName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGrid3BSName.ListLoadType = ListLoadType.BSundry
        Me.txtGrid3BSName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGrid3BSName.ListTextCategoryType = TextCategoryType.Category1
        Me.txtGrid3BSName.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtGrid3BSName.Location = New System.Drawing.Point(221, 522)
        Me.txtGrid3BSName.Name = "txtGrid3BSName"
        Me.txtGrid3BSName.Size = New System.Drawing.Size(357, 22)
        Me.txtGrid3BSName.TabIndex = 20
        Me.txtGrid3BSName.TextControl = ""
        Me.txtGrid3BSName.TextGridListName = ""
        Me.txtGrid3BSName.TextListBefore = ""
        Me.txtGrid3BSName.TextListHeight = 114
        Me.txtGrid3BSName.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid3BSName.TextListValid = TextListValid.ValidTrue
        Me.txtGrid3BSName.Visible = False
        '
        'txtGrid3Amt
        '
        Me.txtGrid3Amt.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtGrid3Amt.Location = New System.Drawing.Point(221, 550)
        Me.txtGrid3Amt.Name = "txtGrid3Amt"
        Me.txtGrid3Amt.Size = New System.Drawing.Size(65, 22)
        Me.txtGrid3Amt.TabIndex = 20
        Me.txtGrid3Amt.TextAlign = TextAlign.TextAlignLeft
        Me.txtGrid3Amt.TextControl = "0"
        Me.txtGrid3Amt.TextDecimalLen = 2
        Me.txtGrid3Amt.TextFromGrid = TextFromGrid.GridText
        Me.txtGrid3Amt.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid3Amt.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtGrid3Amt.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGrid3Amt.TextLoadNumericType = TextLoadNumericType.NumericCurrency
        Me.txtGrid3Amt.TextLoadType = TextLoadType.NumbericDeci
        Me.txtGrid3Amt.TextLocked = TextLocked.LockFalse
        Me.txtGrid3Amt.TextMaxLength = 0
        Me.txtGrid3Amt.TextPasswordChar = Nothing
        Me.txtGrid3Amt.Visible = False
        '
        'KpGridW3
        '
        Me.KpGridW3.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW3.Location = New System.Drawing.Point(15, 489)
        Me.KpGridW3.Name = "KpGridW3"
        Me.KpGridW3.Size = New System.Drawing.Size(621, 119)
        Me.KpGridW3.TabIndex = 20
        '
        'KpGridWByProduct
        '
        Me.KpGridWByProduct.BackColor = System.Drawing.Color.Transparent
        Me.KpGridWByProduct.Location = New System.Drawing.Point(10, 369)
        Me.KpGridWByProduct.Name = "KpGridWByProduct"
        Me.KpGridWByProduct.Size = New System.Drawing.Size(1115, 94)
        Me.KpGridWByProduct.TabIndex = 19
        '
        'KpGridWConsume
        '
        Me.KpGridWConsume.BackColor = System.Drawing.Color.Transparent
        Me.KpGridWConsume.Location = New System.Drawing.Point(10, 210)
        Me.KpGridWConsume.Name = "KpGridWConsume"
        Me.KpGridWConsume.Size = New System.Drawing.Size(1115, 137)
        Me.KpGridWConsume.TabIndex = 18
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 25)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1133, 610)
        Me.KpGroup1.TabIndex = 1113
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 1
        Me.KpBackScreen1.TabStop = False
        '
        'Grid1Alt
        '
        Me.Grid1Alt.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid1Alt.ListLoadType = ListLoadType.AccCategory
        Me.Grid1Alt.Location = New System.Drawing.Point(343, 293)
        Me.Grid1Alt.Name = "Grid1Alt"
        Me.Grid1Alt.Size = New System.Drawing.Size(161, 26)
        Me.Grid1Alt.TabIndex = 18
        Me.Grid1Alt.TextControl = ""
        Me.Grid1Alt.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.Grid1Alt.TextListHeight = 114
        Me.Grid1Alt.Visible = False
        '
        'Grid2Alt
        '
        Me.Grid2Alt.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid2Alt.ListLoadType = ListLoadType.AccCategory
        Me.Grid2Alt.Location = New System.Drawing.Point(470, 413)
        Me.Grid2Alt.Name = "Grid2Alt"
        Me.Grid2Alt.Size = New System.Drawing.Size(161, 26)
        Me.Grid2Alt.TabIndex = 19
        Me.Grid2Alt.TextControl = ""
        Me.Grid2Alt.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.Grid2Alt.TextListHeight = 114
        Me.Grid2Alt.Visible = False
        '
        'txtGrid1AltItem
        '
        Me.txtGrid1AltItem.BlockMasterType_CodeAllocate = 0
        Me.txtGrid1AltItem.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGrid1AltItem.ListLoadType = ListLoadType.Item
        Me.txtGrid1AltItem.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGrid1AltItem.ListTextCategoryType = TextCategoryType.Category1
        Me.txtGrid1AltItem.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtGrid1AltItem.Location = New System.Drawing.Point(510, 293)
        Me.txtGrid1AltItem.Name = "txtGrid1AltItem"
        Me.txtGrid1AltItem.Size = New System.Drawing.Size(357, 22)
        Me.txtGrid1AltItem.TabIndex = 18
        Me.txtGrid1AltItem.TextControl = ""
        Me.txtGrid1AltItem.TextGridListName = ""
        Me.txtGrid1AltItem.TextListBefore = ""
        Me.txtGrid1AltItem.TextListHeight = 114
        Me.txtGrid1AltItem.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid1AltItem.TextListValid = TextListValid.ValidTrue
        Me.txtGrid1AltItem.Visible = False
        '
        'txtGrid2AltItem
        '
        Me.txtGrid2AltItem.BlockMasterType_CodeAllocate = 0
        Me.txtGrid2AltItem.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGrid2AltItem.ListLoadType = ListLoadType.Item
        Me.txtGrid2AltItem.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGrid2AltItem.ListTextCategoryType = TextCategoryType.Category1
        Me.txtGrid2AltItem.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtGrid2AltItem.Location = New System.Drawing.Point(637, 417)
        Me.txtGrid2AltItem.Name = "txtGrid2AltItem"
        Me.txtGrid2AltItem.Size = New System.Drawing.Size(357, 22)
        Me.txtGrid2AltItem.TabIndex = 19
        Me.txtGrid2AltItem.TextControl = ""
        Me.txtGrid2AltItem.TextGridListName = ""
        Me.txtGrid2AltItem.TextListBefore = ""
        Me.txtGrid2AltItem.TextListHeight = 114
        Me.txtGrid2AltItem.TextListLocked = TextListLocked.LockFalse
        Me.txtGrid2AltItem.TextListValid = TextListValid.ValidTrue
        Me.txtGrid2AltItem.Visible = False
        '
        'FrmBOM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1281, 658)
        Me.Controls.Add(Me.txtGrid2AltItem)
        Me.Controls.Add(Me.txtGrid1AltItem)
        Me.Controls.Add(Me.Grid2Alt)
        Me.Controls.Add(Me.Grid1Alt)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtEnableParameter)
        Me.Controls.Add(Me.txtPara5Open1)
        Me.Controls.Add(Me.txtPara5Predine1)
        Me.Controls.Add(Me.txtPara5Predine2)
        Me.Controls.Add(Me.txtPara5Open2)
        Me.Controls.Add(Me.txtPara5Predine3)
        Me.Controls.Add(Me.txtPara5Open3)
        Me.Controls.Add(Me.txtPara5Predine4)
        Me.Controls.Add(Me.txtPara5Open4)
        Me.Controls.Add(Me.txtPara5Predine5)
        Me.Controls.Add(Me.txtPara5Open5)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtEnableConsumeMC)
        Me.Controls.Add(Me.txtDefaultConsumeMC)
        Me.Controls.Add(Me.txtEnableGenerateMC)
        Me.Controls.Add(Me.txtDefaultGenMC)
        Me.Controls.Add(Me.txtMarkupStructure)
        Me.Controls.Add(Me.txtCompoundMarkup)
        Me.Controls.Add(Me.txtProcessMaster)
        Me.Controls.Add(Me.ListYesNo1)
        Me.Controls.Add(Me.lblPar5App5)
        Me.Controls.Add(Me.lblPar5App4)
        Me.Controls.Add(Me.lblPar5App3)
        Me.Controls.Add(Me.lblPar5App2)
        Me.Controls.Add(Me.lblPar5App1)
        Me.Controls.Add(Me.txtGrid1Item)
        Me.Controls.Add(Me.txtGrid1Qty)
        Me.Controls.Add(Me.txtGrid1Unit)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.txtGrid2Item)
        Me.Controls.Add(Me.txtGrid2Qty)
        Me.Controls.Add(Me.txtGrid2Unit)
        Me.Controls.Add(Me.txtGrid3BSName)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtGrid3Amt)
        Me.Controls.Add(Me.KpGridW3)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.KpGridWByProduct)
        Me.Controls.Add(Me.KpGridWConsume)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmBOM"
        Me.ShowInTaskbar = False
        Me.Text = "FrmBOM"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
