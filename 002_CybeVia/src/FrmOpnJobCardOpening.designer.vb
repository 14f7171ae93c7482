<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOpnJobCardOpening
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
        Me.lblTrackID = New System.Windows.Forms.Label()
        Me.cmdPickProcess = New System.Windows.Forms.Button()
        Me.cmdGetAllProcess = New System.Windows.Forms.Button()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblType2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTrackID = New CybeVia.KPTextBox()
        Me.txtSubQty = New CybeVia.KPTextBox()
        Me.txtAltQty = New CybeVia.KPTextBox()
        Me.txtDate = New CybeVia.KPText()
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
        'lblTrackID
        '
        Me.lblTrackID.AutoSize = True
        Me.lblTrackID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackID.Location = New System.Drawing.Point(270, 108)
        Me.lblTrackID.Name = "lblTrackID"
        Me.lblTrackID.Size = New System.Drawing.Size(86, 16)
        Me.lblTrackID.TabIndex = 15569
        Me.lblTrackID.Text = "Tracking ID : "
        '
        'cmdPickProcess
        '
        Me.cmdPickProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPickProcess.Location = New System.Drawing.Point(20, 536)
        Me.cmdPickProcess.Name = "cmdPickProcess"
        Me.cmdPickProcess.Size = New System.Drawing.Size(501, 24)
        Me.cmdPickProcess.TabIndex = 15554
        Me.cmdPickProcess.Text = "Pick Process from Last Vch.(Alt +A)"
        Me.cmdPickProcess.UseVisualStyleBackColor = True
        '
        'cmdGetAllProcess
        '
        Me.cmdGetAllProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetAllProcess.Location = New System.Drawing.Point(677, 187)
        Me.cmdGetAllProcess.Name = "cmdGetAllProcess"
        Me.cmdGetAllProcess.Size = New System.Drawing.Size(359, 24)
        Me.cmdGetAllProcess.TabIndex = 15555
        Me.cmdGetAllProcess.Text = "Get All Process"
        Me.cmdGetAllProcess.UseVisualStyleBackColor = True
        '
        'lblSubQty
        '
        Me.lblSubQty.AutoSize = True
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(840, 77)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(55, 16)
        Me.lblSubQty.TabIndex = 15568
        Me.lblSubQty.Text = "Sub Qty"
        Me.lblSubQty.Visible = False
        '
        'lblAltQty
        '
        Me.lblAltQty.AutoSize = True
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(689, 77)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(46, 16)
        Me.lblAltQty.TabIndex = 15567
        Me.lblAltQty.Text = "Alt Qty"
        Me.lblAltQty.Visible = False
        '
        'lblType2
        '
        Me.lblType2.AutoSize = True
        Me.lblType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType2.Location = New System.Drawing.Point(532, 48)
        Me.lblType2.Name = "lblType2"
        Me.lblType2.Size = New System.Drawing.Size(40, 16)
        Me.lblType2.TabIndex = 15566
        Me.lblType2.Text = "Type"
        Me.lblType2.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(17, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(117, 16)
        Me.Label11.TabIndex = 15565
        Me.Label11.Text = "Enable Parameter"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(897, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 16)
        Me.Label9.TabIndex = 15564
        Me.Label9.Text = "Unit"
        Me.Label9.Visible = False
        '
        'lblMainQty
        '
        Me.lblMainQty.AutoSize = True
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(536, 77)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(60, 16)
        Me.lblMainQty.TabIndex = 15563
        Me.lblMainQty.Text = "Main Qty"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(17, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(135, 16)
        Me.Label8.TabIndex = 15562
        Me.Label8.Text = "Item To Be Produced"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(17, 167)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 16)
        Me.Label7.TabIndex = 15561
        Me.Label7.Text = "Narration"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(615, 566)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 25)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(714, 566)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(532, 162)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 16)
        Me.Label5.TabIndex = 15560
        Me.Label5.Text = "Select Process BOM"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 16)
        Me.Label4.TabIndex = 15559
        Me.Label4.Text = "Select BOM"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(532, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 15558
        Me.Label2.Text = "Select Party"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(270, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 16)
        Me.Label1.TabIndex = 15557
        Me.Label1.Text = "Job Card No"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 16)
        Me.Label3.TabIndex = 15556
        Me.Label3.Text = "Job Card Date"
        '
        'txtTrackID
        '
        Me.txtTrackID.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTrackID.Location = New System.Drawing.Point(361, 102)
        Me.txtTrackID.Name = "txtTrackID"
        Me.txtTrackID.Size = New System.Drawing.Size(160, 22)
        Me.txtTrackID.TabIndex = 8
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
        Me.txtSubQty.Location = New System.Drawing.Point(902, 74)
        Me.txtSubQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubQty.Name = "txtSubQty"
        Me.txtSubQty.Size = New System.Drawing.Size(91, 22)
        Me.txtSubQty.TabIndex = 6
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
        Me.txtAltQty.Location = New System.Drawing.Point(742, 74)
        Me.txtAltQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAltQty.Name = "txtAltQty"
        Me.txtAltQty.Size = New System.Drawing.Size(91, 22)
        Me.txtAltQty.TabIndex = 5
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
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(162, 48)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 0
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
        '
        'txtItemToProduce
        '
        Me.txtItemToProduce.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtItemToProduce.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItemToProduce.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItemToProduce.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtItemToProduce.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItemToProduce.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemToProduce.Location = New System.Drawing.Point(162, 74)
        Me.txtItemToProduce.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemToProduce.Name = "txtItemToProduce"
        Me.txtItemToProduce.Size = New System.Drawing.Size(359, 22)
        Me.txtItemToProduce.TabIndex = 3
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
        Me.txtType2.Location = New System.Drawing.Point(599, 46)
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
        Me.txtParty.Location = New System.Drawing.Point(677, 130)
        Me.txtParty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(359, 22)
        Me.txtParty.TabIndex = 10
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
        Me.txtProcessbom.Location = New System.Drawing.Point(677, 159)
        Me.txtProcessbom.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProcessbom.Name = "txtProcessbom"
        Me.txtProcessbom.Size = New System.Drawing.Size(359, 22)
        Me.txtProcessbom.TabIndex = 12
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
        Me.txtBom.Location = New System.Drawing.Point(162, 134)
        Me.txtBom.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBom.Name = "txtBom"
        Me.txtBom.Size = New System.Drawing.Size(359, 22)
        Me.txtBom.TabIndex = 9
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
        Me.ListProcess.Location = New System.Drawing.Point(254, 289)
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
        Me.KpGridW1.Location = New System.Drawing.Point(20, 190)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(501, 334)
        Me.KpGridW1.TabIndex = 13
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(361, 46)
        Me.txtVchNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(160, 22)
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
        Me.txtMainQty.Location = New System.Drawing.Point(599, 74)
        Me.txtMainQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMainQty.Name = "txtMainQty"
        Me.txtMainQty.Size = New System.Drawing.Size(83, 22)
        Me.txtMainQty.TabIndex = 4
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
        Me.txtUnit.Location = New System.Drawing.Point(934, 48)
        Me.txtUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(118, 22)
        Me.txtUnit.TabIndex = 15541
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
        Me.txtEnableParameter.Location = New System.Drawing.Point(162, 102)
        Me.txtEnableParameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableParameter.Name = "txtEnableParameter"
        Me.txtEnableParameter.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableParameter.TabIndex = 7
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
        Me.txtNarration.Location = New System.Drawing.Point(162, 162)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(359, 22)
        Me.txtNarration.TabIndex = 11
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
        Me.KpGroup1.Location = New System.Drawing.Point(4, 28)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1126, 598)
        Me.KpGroup1.TabIndex = 15044
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15043
        Me.KpBackScreen1.TabStop = False
        '
        'FrmOpnJobCardOpening
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1302, 667)
        Me.Controls.Add(Me.txtTrackID)
        Me.Controls.Add(Me.lblTrackID)
        Me.Controls.Add(Me.cmdPickProcess)
        Me.Controls.Add(Me.cmdGetAllProcess)
        Me.Controls.Add(Me.txtSubQty)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.txtAltQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.txtDate)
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
        Me.Name = "FrmOpnJobCardOpening"
        Me.ShowInTaskbar = False
        Me.Text = "FrmOpnJobCardOpening"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtTrackID As CybeVia.KPTextBox
    Friend WithEvents lblTrackID As System.Windows.Forms.Label
    Friend WithEvents cmdPickProcess As System.Windows.Forms.Button
    Friend WithEvents cmdGetAllProcess As System.Windows.Forms.Button
    Friend WithEvents txtSubQty As CybeVia.KPTextBox
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents txtAltQty As CybeVia.KPTextBox
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents txtDate As CybeVia.KPText
    Friend WithEvents txtItemToProduce As CybeVia.KPListBox
    Friend WithEvents txtType2 As CybeVia.KPListDefault
    Friend WithEvents txtParty As CybeVia.KPListBox
    Friend WithEvents txtProcessbom As CybeVia.KPListBox
    Friend WithEvents txtBom As CybeVia.KPListBox
    Friend WithEvents lblType2 As System.Windows.Forms.Label
    Friend WithEvents ListProcess As CybeVia.KPListBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtVchNo As CybeVia.KPTextBox
    Friend WithEvents txtMainQty As CybeVia.KPTextBox
    Friend WithEvents txtUnit As CybeVia.KPTextBox
    Friend WithEvents txtEnableParameter As CybeVia.KPTextBox
    Friend WithEvents txtNarration As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
