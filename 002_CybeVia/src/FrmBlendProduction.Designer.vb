<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBlendProduction
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtItemProduced = New System.Windows.Forms.TextBox()
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.KpListBox3 = New CybeVia.KPListBox()
        Me.txtProcessName = New CybeVia.KPText()
        Me.txtVchNo = New CybeVia.KPText()
        Me.KpListBox1 = New CybeVia.KPListBox()
        Me.txtWt2 = New CybeVia.KPText()
        Me.txtWt1 = New CybeVia.KPText()
        Me.KpText8 = New CybeVia.KPText()
        Me.txtGridMachine = New CybeVia.KPListBox()
        Me.txtDate = New CybeVia.KPDate()
        Me.txtBlend2 = New CybeVia.KPText()
        Me.txtGridProcess = New CybeVia.KPListBox()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.txtGridQty = New CybeVia.KPTextBox()
        Me.txtTotal = New CybeVia.KPText()
        Me.txtLotSize = New CybeVia.KPText()
        Me.KpText10 = New CybeVia.KPText()
        Me.KpText6 = New CybeVia.KPText()
        Me.KpText5 = New CybeVia.KPText()
        Me.KpText4 = New CybeVia.KPText()
        Me.txtBlend1 = New CybeVia.KPText()
        Me.KpText2 = New CybeVia.KPText()
        Me.txtJobCardNo = New CybeVia.KPText()
        Me.txtMLR = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.txtWT = New CybeVia.KPListDefault()
        Me.txtGPLPer = New CybeVia.KPListDefault()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(603, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 15452
        Me.Label5.Text = "Shade"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(727, 567)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.TabIndex = 15451
        Me.Label3.Text = "0.00"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(932, 604)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 19
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1031, 602)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 20
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(536, 567)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 16)
        Me.Label9.TabIndex = 15448
        Me.Label9.Text = "0.00"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(603, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 16)
        Me.Label2.TabIndex = 15447
        Me.Label2.Text = "Party Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 16)
        Me.Label4.TabIndex = 15446
        Me.Label4.Text = "Blend"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 16)
        Me.Label8.TabIndex = 15445
        Me.Label8.Text = "Lot No."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(603, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 16)
        Me.Label1.TabIndex = 15443
        Me.Label1.Text = "Job Card No"
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.Location = New System.Drawing.Point(12, 40)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(45, 16)
        Me.lblItem.TabIndex = 15442
        Me.lblItem.Text = "Dated"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(289, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 15454
        Me.Label6.Text = "Machine No"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(906, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 16)
        Me.Label7.TabIndex = 15456
        Me.Label7.Text = "M.L.R."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(289, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 16)
        Me.Label10.TabIndex = 15457
        Me.Label10.Text = "B.Wt."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(905, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 16)
        Me.Label11.TabIndex = 15458
        Me.Label11.Text = "No. of Pkgs."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(603, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 16)
        Me.Label12.TabIndex = 15459
        Me.Label12.Text = "Lot Size"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 130)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 16)
        Me.Label13.TabIndex = 15460
        Me.Label13.Text = "Pkg. Wt."
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(289, 130)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 16)
        Me.Label14.TabIndex = 15461
        Me.Label14.Text = "Quality"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(906, 130)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 16)
        Me.Label15.TabIndex = 15462
        Me.Label15.Text = "Total Liquor"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 160)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 16)
        Me.Label16.TabIndex = 15463
        Me.Label16.Text = "LR. No."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(289, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 16)
        Me.Label17.TabIndex = 15464
        Me.Label17.Text = "Process No."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(603, 160)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 16)
        Me.Label18.TabIndex = 15465
        Me.Label18.Text = "Substrate"
        '
        'txtItemProduced
        '
        Me.txtItemProduced.Location = New System.Drawing.Point(390, 306)
        Me.txtItemProduced.Name = "txtItemProduced"
        Me.txtItemProduced.Size = New System.Drawing.Size(58, 20)
        Me.txtItemProduced.TabIndex = 15565
        Me.txtItemProduced.Visible = False
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(289, 39)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(49, 16)
        Me.lblVchno.TabIndex = 15566
        Me.lblVchno.Text = "VchNo"
        '
        'KpListBox3
        '
        Me.KpListBox3.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.KpListBox3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBox3.ListLoadType = CybeVia.ListLoadType.Account
        Me.KpListBox3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.KpListBox3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox3.Location = New System.Drawing.Point(690, 98)
        Me.KpListBox3.Name = "KpListBox3"
        Me.KpListBox3.Size = New System.Drawing.Size(437, 23)
        Me.KpListBox3.TabIndex = 10
        Me.KpListBox3.TextControl = ""
        Me.KpListBox3.TextGridListName = ""
        Me.KpListBox3.TextListBefore = ""
        Me.KpListBox3.TextListHeight = 114
        Me.KpListBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox3.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtProcessName
        '
        Me.txtProcessName.Location = New System.Drawing.Point(378, 68)
        Me.txtProcessName.Name = "txtProcessName"
        Me.txtProcessName.Size = New System.Drawing.Size(179, 23)
        Me.txtProcessName.TabIndex = 5
        Me.txtProcessName.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtProcessName.TextControl = ""
        Me.txtProcessName.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtProcessName.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtProcessName.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtProcessName.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtProcessName.TextDrCrBefore = "D"
        Me.txtProcessName.TextEDecimalLen = 2
        Me.txtProcessName.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtProcessName.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.txtProcessName.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtProcessName.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtProcessName.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtProcessName.TextYesNoBefore = "Y"
        '
        'txtVchNo
        '
        Me.txtVchNo.Location = New System.Drawing.Point(378, 36)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(177, 23)
        Me.txtVchNo.TabIndex = 1
        Me.txtVchNo.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtVchNo.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtVchNo.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtVchNo.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtVchNo.TextDrCrBefore = "D"
        Me.txtVchNo.TextEDecimalLen = 2
        Me.txtVchNo.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtVchNo.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.txtVchNo.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtVchNo.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtVchNo.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtVchNo.TextYesNoBefore = "Y"
        '
        'KpListBox1
        '
        Me.KpListBox1.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.KpListBox1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.BlendMaster
        Me.KpListBox1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.KpListBox1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox1.Location = New System.Drawing.Point(689, 160)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(436, 23)
        Me.KpListBox1.TabIndex = 17
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextGridListName = ""
        Me.KpListBox1.TextListBefore = ""
        Me.KpListBox1.TextListHeight = 114
        Me.KpListBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtWt2
        '
        Me.txtWt2.Location = New System.Drawing.Point(470, 98)
        Me.txtWt2.Name = "txtWt2"
        Me.txtWt2.Size = New System.Drawing.Size(87, 23)
        Me.txtWt2.TabIndex = 9
        Me.txtWt2.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtWt2.TextControl = ""
        Me.txtWt2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtWt2.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtWt2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtWt2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtWt2.TextDrCrBefore = "D"
        Me.txtWt2.TextEDecimalLen = 2
        Me.txtWt2.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtWt2.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.txtWt2.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtWt2.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtWt2.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtWt2.TextYesNoBefore = "Y"
        '
        'txtWt1
        '
        Me.txtWt1.Location = New System.Drawing.Point(378, 98)
        Me.txtWt1.Name = "txtWt1"
        Me.txtWt1.Size = New System.Drawing.Size(87, 23)
        Me.txtWt1.TabIndex = 8
        Me.txtWt1.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtWt1.TextControl = ""
        Me.txtWt1.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtWt1.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtWt1.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtWt1.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtWt1.TextDrCrBefore = "D"
        Me.txtWt1.TextEDecimalLen = 2
        Me.txtWt1.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtWt1.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.txtWt1.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtWt1.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtWt1.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtWt1.TextYesNoBefore = "Y"
        '
        'KpText8
        '
        Me.KpText8.Location = New System.Drawing.Point(378, 128)
        Me.KpText8.Name = "KpText8"
        Me.KpText8.Size = New System.Drawing.Size(179, 23)
        Me.KpText8.TabIndex = 12
        Me.KpText8.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText8.TextControl = ""
        Me.KpText8.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText8.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.KpText8.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText8.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText8.TextDrCrBefore = "D"
        Me.KpText8.TextEDecimalLen = 2
        Me.KpText8.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText8.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.KpText8.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText8.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText8.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText8.TextYesNoBefore = "Y"
        '
        'txtGridMachine
        '
        Me.txtGridMachine.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtGridMachine.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridMachine.ListLoadType = CybeVia.ListLoadType.Machine
        Me.txtGridMachine.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridMachine.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridMachine.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridMachine.Location = New System.Drawing.Point(378, 156)
        Me.txtGridMachine.Name = "txtGridMachine"
        Me.txtGridMachine.Size = New System.Drawing.Size(177, 22)
        Me.txtGridMachine.TabIndex = 16
        Me.txtGridMachine.TextControl = ""
        Me.txtGridMachine.TextGridListName = ""
        Me.txtGridMachine.TextListBefore = ""
        Me.txtGridMachine.TextListHeight = 114
        Me.txtGridMachine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridMachine.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDate
        '
        Me.txtDate.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDate.Location = New System.Drawing.Point(95, 39)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDate.NepaliDateText = "18-12-2079"
        Me.txtDate.NepaliDay = CType(19, Long)
        Me.txtDate.NepaliMonth = CType(12, Long)
        Me.txtDate.NepaliYear = CType(2076, Long)
        Me.txtDate.RomanDateText = "01-04-2020"
        Me.txtDate.RomanDay = CType(1, Long)
        Me.txtDate.RomanMonth = CType(4, Long)
        Me.txtDate.RomanYear = CType(2020, Long)
        Me.txtDate.Size = New System.Drawing.Size(178, 22)
        Me.txtDate.TabIndex = 0
        Me.txtDate.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-Apr-2023"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2023, 7, 11, 11, 25, 6, 848)
        Me.txtDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtDate.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtDate.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.txtDate.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'txtBlend2
        '
        Me.txtBlend2.Location = New System.Drawing.Point(188, 97)
        Me.txtBlend2.Name = "txtBlend2"
        Me.txtBlend2.Size = New System.Drawing.Size(87, 23)
        Me.txtBlend2.TabIndex = 1000
        Me.txtBlend2.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtBlend2.TextControl = ""
        Me.txtBlend2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtBlend2.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtBlend2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtBlend2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtBlend2.TextDrCrBefore = "D"
        Me.txtBlend2.TextEDecimalLen = 2
        Me.txtBlend2.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtBlend2.TextELoadType = CybeVia.TextELoadType.NumbericDeci
        Me.txtBlend2.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtBlend2.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtBlend2.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtBlend2.TextYesNoBefore = "Y"
        '
        'txtGridProcess
        '
        Me.txtGridProcess.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtGridProcess.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtGridProcess.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridProcess.Location = New System.Drawing.Point(233, 278)
        Me.txtGridProcess.Name = "txtGridProcess"
        Me.txtGridProcess.Size = New System.Drawing.Size(357, 22)
        Me.txtGridProcess.TabIndex = 15562
        Me.txtGridProcess.TextControl = ""
        Me.txtGridProcess.TextGridListName = ""
        Me.txtGridProcess.TextListBefore = ""
        Me.txtGridProcess.TextListHeight = 114
        Me.txtGridProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridProcess.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(375, 340)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(161, 22)
        Me.ListMaster.TabIndex = 15563
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'txtGridQty
        '
        Me.txtGridQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGridQty.Location = New System.Drawing.Point(471, 312)
        Me.txtGridQty.Name = "txtGridQty"
        Me.txtGridQty.Size = New System.Drawing.Size(65, 22)
        Me.txtGridQty.TabIndex = 15564
        Me.txtGridQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGridQty.TextControl = "0"
        Me.txtGridQty.TextDecimalLen = 2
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
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(993, 128)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(133, 23)
        Me.txtTotal.TabIndex = 14
        Me.txtTotal.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtTotal.TextControl = ""
        Me.txtTotal.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtTotal.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtTotal.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtTotal.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtTotal.TextDrCrBefore = "D"
        Me.txtTotal.TextEDecimalLen = 2
        Me.txtTotal.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtTotal.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.txtTotal.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtTotal.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtTotal.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtTotal.TextYesNoBefore = "Y"
        '
        'txtLotSize
        '
        Me.txtLotSize.Location = New System.Drawing.Point(690, 68)
        Me.txtLotSize.Name = "txtLotSize"
        Me.txtLotSize.Size = New System.Drawing.Size(198, 23)
        Me.txtLotSize.TabIndex = 6
        Me.txtLotSize.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtLotSize.TextControl = ""
        Me.txtLotSize.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtLotSize.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtLotSize.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtLotSize.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtLotSize.TextDrCrBefore = "D"
        Me.txtLotSize.TextEDecimalLen = 2
        Me.txtLotSize.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtLotSize.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.txtLotSize.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtLotSize.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtLotSize.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtLotSize.TextYesNoBefore = "Y"
        '
        'KpText10
        '
        Me.KpText10.Location = New System.Drawing.Point(993, 68)
        Me.KpText10.Name = "KpText10"
        Me.KpText10.Size = New System.Drawing.Size(134, 23)
        Me.KpText10.TabIndex = 7
        Me.KpText10.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText10.TextControl = ""
        Me.KpText10.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText10.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.KpText10.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText10.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText10.TextDrCrBefore = "D"
        Me.KpText10.TextEDecimalLen = 2
        Me.KpText10.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText10.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.KpText10.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText10.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText10.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText10.TextYesNoBefore = "Y"
        '
        'KpText6
        '
        Me.KpText6.Location = New System.Drawing.Point(689, 128)
        Me.KpText6.Name = "KpText6"
        Me.KpText6.Size = New System.Drawing.Size(200, 23)
        Me.KpText6.TabIndex = 13
        Me.KpText6.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText6.TextControl = ""
        Me.KpText6.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText6.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.KpText6.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText6.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText6.TextDrCrBefore = "D"
        Me.KpText6.TextEDecimalLen = 2
        Me.KpText6.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText6.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.KpText6.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText6.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText6.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText6.TextYesNoBefore = "Y"
        '
        'KpText5
        '
        Me.KpText5.Location = New System.Drawing.Point(95, 158)
        Me.KpText5.Name = "KpText5"
        Me.KpText5.Size = New System.Drawing.Size(179, 23)
        Me.KpText5.TabIndex = 15
        Me.KpText5.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText5.TextControl = ""
        Me.KpText5.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText5.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.KpText5.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText5.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText5.TextDrCrBefore = "D"
        Me.KpText5.TextEDecimalLen = 2
        Me.KpText5.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText5.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.KpText5.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText5.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText5.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText5.TextYesNoBefore = "Y"
        '
        'KpText4
        '
        Me.KpText4.Location = New System.Drawing.Point(95, 128)
        Me.KpText4.Name = "KpText4"
        Me.KpText4.Size = New System.Drawing.Size(179, 23)
        Me.KpText4.TabIndex = 11
        Me.KpText4.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText4.TextControl = ""
        Me.KpText4.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText4.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.KpText4.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText4.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText4.TextDrCrBefore = "D"
        Me.KpText4.TextEDecimalLen = 2
        Me.KpText4.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText4.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.KpText4.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText4.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText4.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText4.TextYesNoBefore = "Y"
        '
        'txtBlend1
        '
        Me.txtBlend1.Location = New System.Drawing.Point(95, 98)
        Me.txtBlend1.Name = "txtBlend1"
        Me.txtBlend1.Size = New System.Drawing.Size(87, 23)
        Me.txtBlend1.TabIndex = 7
        Me.txtBlend1.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtBlend1.TextControl = ""
        Me.txtBlend1.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtBlend1.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtBlend1.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtBlend1.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtBlend1.TextDrCrBefore = "D"
        Me.txtBlend1.TextEDecimalLen = 2
        Me.txtBlend1.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtBlend1.TextELoadType = CybeVia.TextELoadType.NumbericDeci
        Me.txtBlend1.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtBlend1.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtBlend1.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtBlend1.TextYesNoBefore = "Y"
        '
        'KpText2
        '
        Me.KpText2.Location = New System.Drawing.Point(95, 68)
        Me.KpText2.Name = "KpText2"
        Me.KpText2.Size = New System.Drawing.Size(179, 23)
        Me.KpText2.TabIndex = 4
        Me.KpText2.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.KpText2.TextControl = ""
        Me.KpText2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.KpText2.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.KpText2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.KpText2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.KpText2.TextDrCrBefore = "D"
        Me.KpText2.TextEDecimalLen = 2
        Me.KpText2.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.KpText2.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.KpText2.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.KpText2.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.KpText2.TextLocked = CybeVia.TextELocked.LockFalse
        Me.KpText2.TextYesNoBefore = "Y"
        '
        'txtJobCardNo
        '
        Me.txtJobCardNo.Location = New System.Drawing.Point(692, 38)
        Me.txtJobCardNo.Name = "txtJobCardNo"
        Me.txtJobCardNo.Size = New System.Drawing.Size(198, 23)
        Me.txtJobCardNo.TabIndex = 2
        Me.txtJobCardNo.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtJobCardNo.TextControl = ""
        Me.txtJobCardNo.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtJobCardNo.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtJobCardNo.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtJobCardNo.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtJobCardNo.TextDrCrBefore = "D"
        Me.txtJobCardNo.TextEDecimalLen = 2
        Me.txtJobCardNo.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtJobCardNo.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.txtJobCardNo.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtJobCardNo.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtJobCardNo.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtJobCardNo.TextYesNoBefore = "Y"
        '
        'txtMLR
        '
        Me.txtMLR.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMLR.Location = New System.Drawing.Point(993, 37)
        Me.txtMLR.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMLR.Name = "txtMLR"
        Me.txtMLR.Size = New System.Drawing.Size(133, 22)
        Me.txtMLR.TabIndex = 3
        Me.txtMLR.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMLR.TextControl = ""
        Me.txtMLR.TextDecimalLen = 2
        Me.txtMLR.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMLR.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMLR.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMLR.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMLR.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMLR.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMLR.TextMaxLength = 50
        Me.txtMLR.TextPasswordChar = Nothing
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 194)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1111, 367)
        Me.KpGridW1.TabIndex = 18
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15428
        Me.KpBackScreen1.TabStop = False
        '
        'txtWT
        '
        Me.txtWT.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWT.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtWT.Location = New System.Drawing.Point(539, 306)
        Me.txtWT.Name = "txtWT"
        Me.txtWT.Size = New System.Drawing.Size(209, 24)
        Me.txtWT.TabIndex = 15567
        Me.txtWT.TextControl = ""
        Me.txtWT.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtWT.TextListHeight = 114
        Me.txtWT.Visible = False
        '
        'txtGPLPer
        '
        Me.txtGPLPer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGPLPer.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGPLPer.Location = New System.Drawing.Point(539, 276)
        Me.txtGPLPer.Name = "txtGPLPer"
        Me.txtGPLPer.Size = New System.Drawing.Size(209, 24)
        Me.txtGPLPer.TabIndex = 15568
        Me.txtGPLPer.TextControl = ""
        Me.txtGPLPer.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGPLPer.TextListHeight = 114
        Me.txtGPLPer.Visible = False
        '
        'FrmBlendProduction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1307, 648)
        Me.Controls.Add(Me.txtWT)
        Me.Controls.Add(Me.txtGPLPer)
        Me.Controls.Add(Me.KpListBox3)
        Me.Controls.Add(Me.txtProcessName)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.txtWt2)
        Me.Controls.Add(Me.txtWt1)
        Me.Controls.Add(Me.KpText8)
        Me.Controls.Add(Me.txtGridMachine)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtBlend2)
        Me.Controls.Add(Me.txtItemProduced)
        Me.Controls.Add(Me.txtGridProcess)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.txtGridQty)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.txtLotSize)
        Me.Controls.Add(Me.KpText10)
        Me.Controls.Add(Me.KpText6)
        Me.Controls.Add(Me.KpText5)
        Me.Controls.Add(Me.KpText4)
        Me.Controls.Add(Me.txtBlend1)
        Me.Controls.Add(Me.KpText2)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtJobCardNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtMLR)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmBlendProduction"
        Me.ShowInTaskbar = False
        Me.Text = "FrmBlendProduction"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMLR As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtJobCardNo As CybeVia.KPText
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents KpText2 As CybeVia.KPText
    Friend WithEvents txtBlend1 As CybeVia.KPText
    Friend WithEvents KpText4 As CybeVia.KPText
    Friend WithEvents KpText5 As CybeVia.KPText
    Friend WithEvents KpText6 As CybeVia.KPText
    Friend WithEvents txtWt1 As CybeVia.KPText
    Friend WithEvents KpText8 As CybeVia.KPText
    Friend WithEvents KpText10 As CybeVia.KPText
    Friend WithEvents txtLotSize As CybeVia.KPText
    Friend WithEvents txtTotal As CybeVia.KPText
    Friend WithEvents txtItemProduced As System.Windows.Forms.TextBox
    Friend WithEvents txtGridProcess As CybeVia.KPListBox
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents txtGridQty As CybeVia.KPTextBox
    Friend WithEvents KpListBox1 As CybeVia.KPListBox
    Friend WithEvents KpListBox3 As CybeVia.KPListBox
    Friend WithEvents txtGridMachine As CybeVia.KPListBox
    Friend WithEvents txtBlend2 As CybeVia.KPText
    Friend WithEvents txtWt2 As CybeVia.KPText
    Friend WithEvents txtDate As CybeVia.KPDate
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents txtVchNo As CybeVia.KPText
    Friend WithEvents txtProcessName As CybeVia.KPText
    Friend WithEvents txtWT As CybeVia.KPListDefault
    Friend WithEvents txtGPLPer As CybeVia.KPListDefault
End Class
