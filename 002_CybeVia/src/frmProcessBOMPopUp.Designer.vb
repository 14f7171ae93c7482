<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcessBOMPopUp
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblBottom = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblItem = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtGridArea = New CybeVia.KPListDefault
        Me.txtProcessMC = New CybeVia.KPListBox
        Me.txtGridMC = New CybeVia.KPListBox
        Me.txtGridBin = New CybeVia.KPListBox
        Me.txtGridWorker = New CybeVia.KPListBox
        Me.txtLabourCharges = New CybeVia.KPTextBox
        Me.txtGridMachine = New CybeVia.KPListBox
        Me.txtTransferToFrom = New CybeVia.KPListDefault
        Me.txtBaseItem = New CybeVia.KPTextBox
        Me.txtWastageType = New CybeVia.KPListDefault
        Me.txtCostCal = New CybeVia.KPListDefault
        Me.txtRemark = New CybeVia.KPTextBox
        Me.txtRemark1 = New CybeVia.KPTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.lstRemark1 = New CybeVia.KPListDefault
        Me.lstRemark = New CybeVia.KPListDefault
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(488, 570)
        Me.PictureBox1.TabIndex = 15389
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 549)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(488, 21)
        Me.PictureBottom.TabIndex = 15400
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(488, 21)
        Me.lblp.TabIndex = 15401
        Me.lblp.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(459, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15405
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(451, 17)
        Me.lblTitle.TabIndex = 15404
        Me.lblTitle.Text = "Process BOM Configure"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(10, 550)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(474, 19)
        Me.lblBottom.TabIndex = 15406
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save      F4==> Remark List"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(200, 520)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DeepPink
        Me.Label1.Location = New System.Drawing.Point(4, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(468, 19)
        Me.Label1.TabIndex = 15421
        Me.Label1.Text = "Item Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.Location = New System.Drawing.Point(8, 62)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(72, 16)
        Me.lblItem.TabIndex = 15422
        Me.lblItem.Text = "Work Area"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 16)
        Me.Label2.TabIndex = 15423
        Me.Label2.Text = "Process MC"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 16)
        Me.Label3.TabIndex = 15424
        Me.Label3.Text = "Bin"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 175)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 16)
        Me.Label5.TabIndex = 15425
        Me.Label5.Text = "Worker"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 229)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 16)
        Me.Label6.TabIndex = 15426
        Me.Label6.Text = "Machine"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 16)
        Me.Label7.TabIndex = 15428
        Me.Label7.Text = "Stock MC"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 202)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 16)
        Me.Label8.TabIndex = 15429
        Me.Label8.Text = "Labour Charges"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 257)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 16)
        Me.Label9.TabIndex = 15431
        Me.Label9.Text = "Transfer From"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 287)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 16)
        Me.Label10.TabIndex = 15433
        Me.Label10.Text = "Base Item"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 314)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 16)
        Me.Label11.TabIndex = 15435
        Me.Label11.Text = "Wastage Type"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 341)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 16)
        Me.Label12.TabIndex = 15437
        Me.Label12.Text = "Cost Calculation"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(10, 370)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 16)
        Me.Label13.TabIndex = 15439
        Me.Label13.Text = "Remark 1"
        '
        'txtGridArea
        '
        Me.txtGridArea.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridArea.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGridArea.Location = New System.Drawing.Point(110, 59)
        Me.txtGridArea.Name = "txtGridArea"
        Me.txtGridArea.Size = New System.Drawing.Size(230, 22)
        Me.txtGridArea.TabIndex = 0
        Me.txtGridArea.TextControl = ""
        Me.txtGridArea.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGridArea.TextListHeight = 114
        '
        'txtProcessMC
        '
        Me.txtProcessMC.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtProcessMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcessMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtProcessMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtProcessMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcessMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcessMC.Location = New System.Drawing.Point(110, 87)
        Me.txtProcessMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProcessMC.Name = "txtProcessMC"
        Me.txtProcessMC.Size = New System.Drawing.Size(230, 22)
        Me.txtProcessMC.TabIndex = 1
        Me.txtProcessMC.TextControl = ""
        Me.txtProcessMC.TextGridListName = ""
        Me.txtProcessMC.TextListBefore = ""
        Me.txtProcessMC.TextListHeight = 114
        Me.txtProcessMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessMC.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtGridMC
        '
        Me.txtGridMC.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtGridMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtGridMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridMC.Location = New System.Drawing.Point(110, 116)
        Me.txtGridMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridMC.Name = "txtGridMC"
        Me.txtGridMC.Size = New System.Drawing.Size(230, 22)
        Me.txtGridMC.TabIndex = 2
        Me.txtGridMC.TextControl = ""
        Me.txtGridMC.TextGridListName = ""
        Me.txtGridMC.TextListBefore = ""
        Me.txtGridMC.TextListHeight = 114
        Me.txtGridMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridMC.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtGridBin
        '
        Me.txtGridBin.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtGridBin.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridBin.ListLoadType = CybeVia.ListLoadType.BinAllocateMC
        Me.txtGridBin.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridBin.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridBin.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridBin.Location = New System.Drawing.Point(110, 143)
        Me.txtGridBin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridBin.Name = "txtGridBin"
        Me.txtGridBin.Size = New System.Drawing.Size(230, 22)
        Me.txtGridBin.TabIndex = 3
        Me.txtGridBin.TextControl = ""
        Me.txtGridBin.TextGridListName = ""
        Me.txtGridBin.TextListBefore = ""
        Me.txtGridBin.TextListHeight = 114
        Me.txtGridBin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridBin.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtGridWorker
        '
        Me.txtGridWorker.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtGridWorker.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridWorker.ListLoadType = CybeVia.ListLoadType.Worker
        Me.txtGridWorker.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridWorker.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridWorker.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridWorker.Location = New System.Drawing.Point(110, 172)
        Me.txtGridWorker.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridWorker.Name = "txtGridWorker"
        Me.txtGridWorker.Size = New System.Drawing.Size(230, 22)
        Me.txtGridWorker.TabIndex = 4
        Me.txtGridWorker.TextControl = ""
        Me.txtGridWorker.TextGridListName = ""
        Me.txtGridWorker.TextListBefore = ""
        Me.txtGridWorker.TextListHeight = 114
        Me.txtGridWorker.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridWorker.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtLabourCharges
        '
        Me.txtLabourCharges.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLabourCharges.Location = New System.Drawing.Point(110, 199)
        Me.txtLabourCharges.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLabourCharges.Name = "txtLabourCharges"
        Me.txtLabourCharges.Size = New System.Drawing.Size(143, 22)
        Me.txtLabourCharges.TabIndex = 5
        Me.txtLabourCharges.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLabourCharges.TextControl = ""
        Me.txtLabourCharges.TextDecimalLen = 2
        Me.txtLabourCharges.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLabourCharges.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLabourCharges.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLabourCharges.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLabourCharges.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtLabourCharges.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLabourCharges.TextMaxLength = 0
        Me.txtLabourCharges.TextPasswordChar = Nothing
        '
        'txtGridMachine
        '
        Me.txtGridMachine.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtGridMachine.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridMachine.ListLoadType = CybeVia.ListLoadType.Machine
        Me.txtGridMachine.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGridMachine.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridMachine.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridMachine.Location = New System.Drawing.Point(110, 226)
        Me.txtGridMachine.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridMachine.Name = "txtGridMachine"
        Me.txtGridMachine.Size = New System.Drawing.Size(230, 22)
        Me.txtGridMachine.TabIndex = 6
        Me.txtGridMachine.TextControl = ""
        Me.txtGridMachine.TextGridListName = ""
        Me.txtGridMachine.TextListBefore = ""
        Me.txtGridMachine.TextListHeight = 114
        Me.txtGridMachine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridMachine.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTransferToFrom
        '
        Me.txtTransferToFrom.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransferToFrom.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTransferToFrom.Location = New System.Drawing.Point(112, 254)
        Me.txtTransferToFrom.Name = "txtTransferToFrom"
        Me.txtTransferToFrom.Size = New System.Drawing.Size(230, 22)
        Me.txtTransferToFrom.TabIndex = 7
        Me.txtTransferToFrom.TextControl = ""
        Me.txtTransferToFrom.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTransferToFrom.TextListHeight = 114
        '
        'txtBaseItem
        '
        Me.txtBaseItem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBaseItem.Location = New System.Drawing.Point(114, 283)
        Me.txtBaseItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBaseItem.Name = "txtBaseItem"
        Me.txtBaseItem.Size = New System.Drawing.Size(22, 22)
        Me.txtBaseItem.TabIndex = 8
        Me.txtBaseItem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBaseItem.TextControl = "N"
        Me.txtBaseItem.TextDecimalLen = 2
        Me.txtBaseItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBaseItem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBaseItem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBaseItem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBaseItem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBaseItem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBaseItem.TextMaxLength = 0
        Me.txtBaseItem.TextPasswordChar = Nothing
        '
        'txtWastageType
        '
        Me.txtWastageType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWastageType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtWastageType.Location = New System.Drawing.Point(112, 311)
        Me.txtWastageType.Name = "txtWastageType"
        Me.txtWastageType.Size = New System.Drawing.Size(230, 22)
        Me.txtWastageType.TabIndex = 9
        Me.txtWastageType.TextControl = ""
        Me.txtWastageType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtWastageType.TextListHeight = 114
        '
        'txtCostCal
        '
        Me.txtCostCal.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCostCal.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCostCal.Location = New System.Drawing.Point(112, 338)
        Me.txtCostCal.Name = "txtCostCal"
        Me.txtCostCal.Size = New System.Drawing.Size(230, 22)
        Me.txtCostCal.TabIndex = 10
        Me.txtCostCal.TextControl = ""
        Me.txtCostCal.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCostCal.TextListHeight = 114
        '
        'txtRemark
        '
        Me.txtRemark.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemark.Location = New System.Drawing.Point(112, 367)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(360, 22)
        Me.txtRemark.TabIndex = 11
        Me.txtRemark.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemark.TextControl = ""
        Me.txtRemark.TextDecimalLen = 2
        Me.txtRemark.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemark.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemark.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemark.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemark.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRemark.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemark.TextMaxLength = 50
        Me.txtRemark.TextPasswordChar = Nothing
        '
        'txtRemark1
        '
        Me.txtRemark1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemark1.Location = New System.Drawing.Point(112, 395)
        Me.txtRemark1.Name = "txtRemark1"
        Me.txtRemark1.Size = New System.Drawing.Size(360, 22)
        Me.txtRemark1.TabIndex = 12
        Me.txtRemark1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemark1.TextControl = ""
        Me.txtRemark1.TextDecimalLen = 2
        Me.txtRemark1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemark1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemark1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemark1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemark1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRemark1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemark1.TextMaxLength = 50
        Me.txtRemark1.TextPasswordChar = Nothing
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(10, 398)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 16)
        Me.Label14.TabIndex = 15441
        Me.Label14.Text = "Remark 2"
        '
        'lstRemark1
        '
        Me.lstRemark1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRemark1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.lstRemark1.Location = New System.Drawing.Point(112, 395)
        Me.lstRemark1.Name = "lstRemark1"
        Me.lstRemark1.Size = New System.Drawing.Size(360, 22)
        Me.lstRemark1.TabIndex = 12
        Me.lstRemark1.TextControl = ""
        Me.lstRemark1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.lstRemark1.TextListHeight = 114
        '
        'lstRemark
        '
        Me.lstRemark.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRemark.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.lstRemark.Location = New System.Drawing.Point(112, 367)
        Me.lstRemark.Name = "lstRemark"
        Me.lstRemark.Size = New System.Drawing.Size(360, 22)
        Me.lstRemark.TabIndex = 11
        Me.lstRemark.TextControl = ""
        Me.lstRemark.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.lstRemark.TextListHeight = 114
        '
        'frmProcessBOMPopUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(488, 570)
        Me.Controls.Add(Me.txtGridArea)
        Me.Controls.Add(Me.txtProcessMC)
        Me.Controls.Add(Me.txtGridMC)
        Me.Controls.Add(Me.txtGridBin)
        Me.Controls.Add(Me.txtGridWorker)
        Me.Controls.Add(Me.txtLabourCharges)
        Me.Controls.Add(Me.txtGridMachine)
        Me.Controls.Add(Me.txtTransferToFrom)
        Me.Controls.Add(Me.txtBaseItem)
        Me.Controls.Add(Me.txtWastageType)
        Me.Controls.Add(Me.txtCostCal)
        Me.Controls.Add(Me.lstRemark)
        Me.Controls.Add(Me.lstRemark1)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.txtRemark1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmProcessBOMPopUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmProcessBOMPopUp"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtGridArea As CybeVia.KPListDefault
    Friend WithEvents txtGridMC As CybeVia.KPListBox
    Friend WithEvents txtGridBin As CybeVia.KPListBox
    Friend WithEvents txtGridMachine As CybeVia.KPListBox
    Friend WithEvents txtGridWorker As CybeVia.KPListBox
    Friend WithEvents txtProcessMC As CybeVia.KPListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLabourCharges As CybeVia.KPTextBox
    Friend WithEvents txtTransferToFrom As CybeVia.KPListDefault
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBaseItem As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWastageType As CybeVia.KPListDefault
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCostCal As CybeVia.KPListDefault
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As CybeVia.KPTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtRemark1 As CybeVia.KPTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lstRemark1 As CybeVia.KPListDefault
    Friend WithEvents lstRemark As CybeVia.KPListDefault

End Class
