<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorkOrderItemsDetails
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
        Me.lblMachine = New System.Windows.Forms.Label
        Me.lblWorker = New System.Windows.Forms.Label
        Me.lblBin = New System.Windows.Forms.Label
        Me.lblProcessMC = New System.Windows.Forms.Label
        Me.lblItemName = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblBottom = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblStkMC = New System.Windows.Forms.Label
        Me.lblProcessName = New System.Windows.Forms.Label
        Me.lblWorkingArea = New System.Windows.Forms.Label
        Me.lblProcessType = New System.Windows.Forms.Label
        Me.lblLabourCharges = New System.Windows.Forms.Label
        Me.txtProcessName = New CybeVia.KPListBox
        Me.txtWorkingArea = New CybeVia.KPListDefault
        Me.txtProcessType = New CybeVia.KPListDefault
        Me.txtGridStkMC = New CybeVia.KPListBox
        Me.txtGridMC = New CybeVia.KPListBox
        Me.txtGridBin = New CybeVia.KPListBox
        Me.txtGridWorker = New CybeVia.KPListBox
        Me.txtGridMachine = New CybeVia.KPListBox
        Me.txtLabourCharges = New CybeVia.KPTextBox
        Me.lblCantModify = New System.Windows.Forms.Label
        Me.txtItemType = New CybeVia.KPListDefault
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtBaseItem = New CybeVia.KPTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtWastageType = New CybeVia.KPListDefault
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPrintRecord = New CybeVia.KPTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.KpTextBox1 = New CybeVia.KPTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.KpTextBox2 = New CybeVia.KPTextBox
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMachine
        '
        Me.lblMachine.AutoSize = True
        Me.lblMachine.Enabled = False
        Me.lblMachine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMachine.Location = New System.Drawing.Point(7, 259)
        Me.lblMachine.Name = "lblMachine"
        Me.lblMachine.Size = New System.Drawing.Size(59, 16)
        Me.lblMachine.TabIndex = 15444
        Me.lblMachine.Text = "Machine"
        '
        'lblWorker
        '
        Me.lblWorker.AutoSize = True
        Me.lblWorker.Enabled = False
        Me.lblWorker.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorker.Location = New System.Drawing.Point(7, 233)
        Me.lblWorker.Name = "lblWorker"
        Me.lblWorker.Size = New System.Drawing.Size(52, 16)
        Me.lblWorker.TabIndex = 15443
        Me.lblWorker.Text = "Worker"
        '
        'lblBin
        '
        Me.lblBin.AutoSize = True
        Me.lblBin.Enabled = False
        Me.lblBin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBin.Location = New System.Drawing.Point(7, 207)
        Me.lblBin.Name = "lblBin"
        Me.lblBin.Size = New System.Drawing.Size(27, 16)
        Me.lblBin.TabIndex = 15442
        Me.lblBin.Text = "Bin"
        '
        'lblProcessMC
        '
        Me.lblProcessMC.AutoSize = True
        Me.lblProcessMC.Enabled = False
        Me.lblProcessMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessMC.Location = New System.Drawing.Point(7, 181)
        Me.lblProcessMC.Name = "lblProcessMC"
        Me.lblProcessMC.Size = New System.Drawing.Size(81, 16)
        Me.lblProcessMC.TabIndex = 15441
        Me.lblProcessMC.Text = "Process MC"
        '
        'lblItemName
        '
        Me.lblItemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.DeepPink
        Me.lblItemName.Location = New System.Drawing.Point(4, 26)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(333, 19)
        Me.lblItemName.TabIndex = 15439
        Me.lblItemName.Text = "Item Name"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(142, 502)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(7, 532)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(340, 19)
        Me.lblBottom.TabIndex = 15438
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(331, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15437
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
        Me.lblTitle.Size = New System.Drawing.Size(323, 16)
        Me.lblTitle.TabIndex = 15436
        Me.lblTitle.Text = "Process Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(349, 21)
        Me.lblp.TabIndex = 15435
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 531)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(349, 21)
        Me.PictureBottom.TabIndex = 15434
        Me.PictureBottom.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(349, 552)
        Me.PictureBox1.TabIndex = 15433
        Me.PictureBox1.TabStop = False
        '
        'lblStkMC
        '
        Me.lblStkMC.AutoSize = True
        Me.lblStkMC.Enabled = False
        Me.lblStkMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStkMC.Location = New System.Drawing.Point(7, 153)
        Me.lblStkMC.Name = "lblStkMC"
        Me.lblStkMC.Size = New System.Drawing.Size(65, 16)
        Me.lblStkMC.TabIndex = 15446
        Me.lblStkMC.Text = "Stock MC"
        '
        'lblProcessName
        '
        Me.lblProcessName.AutoSize = True
        Me.lblProcessName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessName.Location = New System.Drawing.Point(7, 66)
        Me.lblProcessName.Name = "lblProcessName"
        Me.lblProcessName.Size = New System.Drawing.Size(98, 16)
        Me.lblProcessName.TabIndex = 15450
        Me.lblProcessName.Text = "Process Name"
        '
        'lblWorkingArea
        '
        Me.lblWorkingArea.AutoSize = True
        Me.lblWorkingArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkingArea.Location = New System.Drawing.Point(7, 94)
        Me.lblWorkingArea.Name = "lblWorkingArea"
        Me.lblWorkingArea.Size = New System.Drawing.Size(90, 16)
        Me.lblWorkingArea.TabIndex = 15451
        Me.lblWorkingArea.Text = "Working Area"
        '
        'lblProcessType
        '
        Me.lblProcessType.AutoSize = True
        Me.lblProcessType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessType.Location = New System.Drawing.Point(7, 122)
        Me.lblProcessType.Name = "lblProcessType"
        Me.lblProcessType.Size = New System.Drawing.Size(93, 16)
        Me.lblProcessType.TabIndex = 15452
        Me.lblProcessType.Text = "Process Type"
        '
        'lblLabourCharges
        '
        Me.lblLabourCharges.AutoSize = True
        Me.lblLabourCharges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabourCharges.Location = New System.Drawing.Point(7, 285)
        Me.lblLabourCharges.Name = "lblLabourCharges"
        Me.lblLabourCharges.Size = New System.Drawing.Size(97, 16)
        Me.lblLabourCharges.TabIndex = 15453
        Me.lblLabourCharges.Text = "Labour Charge"
        '
        'txtProcessName
        '
        Me.txtProcessName.BlockMasterType_CodeAllocate = 0
        Me.txtProcessName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcessName.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcessName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtProcessName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcessName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcessName.Location = New System.Drawing.Point(107, 66)
        Me.txtProcessName.Name = "txtProcessName"
        Me.txtProcessName.Size = New System.Drawing.Size(230, 22)
        Me.txtProcessName.TabIndex = 0
        Me.txtProcessName.TextControl = ""
        Me.txtProcessName.TextGridListName = ""
        Me.txtProcessName.TextListBefore = ""
        Me.txtProcessName.TextListHeight = 114
        Me.txtProcessName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtWorkingArea
        '
        Me.txtWorkingArea.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkingArea.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtWorkingArea.Location = New System.Drawing.Point(107, 94)
        Me.txtWorkingArea.Name = "txtWorkingArea"
        Me.txtWorkingArea.Size = New System.Drawing.Size(230, 22)
        Me.txtWorkingArea.TabIndex = 1
        Me.txtWorkingArea.TextControl = ""
        Me.txtWorkingArea.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtWorkingArea.TextListHeight = 114
        '
        'txtProcessType
        '
        Me.txtProcessType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcessType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProcessType.Location = New System.Drawing.Point(107, 122)
        Me.txtProcessType.Name = "txtProcessType"
        Me.txtProcessType.Size = New System.Drawing.Size(230, 22)
        Me.txtProcessType.TabIndex = 2
        Me.txtProcessType.TextControl = ""
        Me.txtProcessType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProcessType.TextListHeight = 114
        '
        'txtGridStkMC
        '
        Me.txtGridStkMC.BlockMasterType_CodeAllocate = 0
        Me.txtGridStkMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridStkMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtGridStkMC.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGridStkMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridStkMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridStkMC.Location = New System.Drawing.Point(107, 150)
        Me.txtGridStkMC.Name = "txtGridStkMC"
        Me.txtGridStkMC.Size = New System.Drawing.Size(230, 22)
        Me.txtGridStkMC.TabIndex = 3
        Me.txtGridStkMC.TextControl = ""
        Me.txtGridStkMC.TextGridListName = ""
        Me.txtGridStkMC.TextListBefore = ""
        Me.txtGridStkMC.TextListHeight = 114
        Me.txtGridStkMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridStkMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridStkMC.Visible = False
        '
        'txtGridMC
        '
        Me.txtGridMC.BlockMasterType_CodeAllocate = 0
        Me.txtGridMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtGridMC.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGridMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridMC.Location = New System.Drawing.Point(107, 178)
        Me.txtGridMC.Name = "txtGridMC"
        Me.txtGridMC.Size = New System.Drawing.Size(230, 22)
        Me.txtGridMC.TabIndex = 4
        Me.txtGridMC.TextControl = ""
        Me.txtGridMC.TextGridListName = ""
        Me.txtGridMC.TextListBefore = ""
        Me.txtGridMC.TextListHeight = 114
        Me.txtGridMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridMC.Visible = False
        '
        'txtGridBin
        '
        Me.txtGridBin.BlockMasterType_CodeAllocate = 0
        Me.txtGridBin.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridBin.ListLoadType = CybeVia.ListLoadType.BinAllocateMC
        Me.txtGridBin.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGridBin.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridBin.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridBin.Location = New System.Drawing.Point(107, 204)
        Me.txtGridBin.Name = "txtGridBin"
        Me.txtGridBin.Size = New System.Drawing.Size(230, 22)
        Me.txtGridBin.TabIndex = 5
        Me.txtGridBin.TextControl = ""
        Me.txtGridBin.TextGridListName = ""
        Me.txtGridBin.TextListBefore = ""
        Me.txtGridBin.TextListHeight = 114
        Me.txtGridBin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridBin.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridBin.Visible = False
        '
        'txtGridWorker
        '
        Me.txtGridWorker.BlockMasterType_CodeAllocate = 0
        Me.txtGridWorker.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridWorker.ListLoadType = CybeVia.ListLoadType.Worker
        Me.txtGridWorker.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGridWorker.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridWorker.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridWorker.Location = New System.Drawing.Point(107, 230)
        Me.txtGridWorker.Name = "txtGridWorker"
        Me.txtGridWorker.Size = New System.Drawing.Size(230, 22)
        Me.txtGridWorker.TabIndex = 6
        Me.txtGridWorker.TextControl = ""
        Me.txtGridWorker.TextGridListName = ""
        Me.txtGridWorker.TextListBefore = ""
        Me.txtGridWorker.TextListHeight = 114
        Me.txtGridWorker.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridWorker.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridWorker.Visible = False
        '
        'txtGridMachine
        '
        Me.txtGridMachine.BlockMasterType_CodeAllocate = 0
        Me.txtGridMachine.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGridMachine.ListLoadType = CybeVia.ListLoadType.Machine
        Me.txtGridMachine.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGridMachine.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGridMachine.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGridMachine.Location = New System.Drawing.Point(107, 256)
        Me.txtGridMachine.Name = "txtGridMachine"
        Me.txtGridMachine.Size = New System.Drawing.Size(230, 22)
        Me.txtGridMachine.TabIndex = 7
        Me.txtGridMachine.TextControl = ""
        Me.txtGridMachine.TextGridListName = ""
        Me.txtGridMachine.TextListBefore = ""
        Me.txtGridMachine.TextListHeight = 114
        Me.txtGridMachine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridMachine.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGridMachine.Visible = False
        '
        'txtLabourCharges
        '
        Me.txtLabourCharges.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLabourCharges.Location = New System.Drawing.Point(108, 282)
        Me.txtLabourCharges.Name = "txtLabourCharges"
        Me.txtLabourCharges.Size = New System.Drawing.Size(228, 22)
        Me.txtLabourCharges.TabIndex = 8
        Me.txtLabourCharges.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLabourCharges.TextControl = "0.00"
        Me.txtLabourCharges.TextDecimalLen = 2
        Me.txtLabourCharges.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtLabourCharges.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLabourCharges.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLabourCharges.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLabourCharges.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLabourCharges.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtLabourCharges.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLabourCharges.TextMaxLength = 0
        Me.txtLabourCharges.TextPasswordChar = Nothing
        '
        'lblCantModify
        '
        Me.lblCantModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCantModify.ForeColor = System.Drawing.Color.DeepPink
        Me.lblCantModify.Location = New System.Drawing.Point(16, 480)
        Me.lblCantModify.Name = "lblCantModify"
        Me.lblCantModify.Size = New System.Drawing.Size(333, 19)
        Me.lblCantModify.TabIndex = 15454
        Me.lblCantModify.Text = "Can't Modify As Its Refence Adjusted"
        Me.lblCantModify.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCantModify.Visible = False
        '
        'txtItemType
        '
        Me.txtItemType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtItemType.Location = New System.Drawing.Point(107, 308)
        Me.txtItemType.Name = "txtItemType"
        Me.txtItemType.Size = New System.Drawing.Size(230, 22)
        Me.txtItemType.TabIndex = 9
        Me.txtItemType.TextControl = ""
        Me.txtItemType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtItemType.TextListHeight = 114
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 311)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 15456
        Me.Label1.Text = "Transfer From"
        '
        'txtBaseItem
        '
        Me.txtBaseItem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBaseItem.Location = New System.Drawing.Point(107, 334)
        Me.txtBaseItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBaseItem.Name = "txtBaseItem"
        Me.txtBaseItem.Size = New System.Drawing.Size(22, 22)
        Me.txtBaseItem.TabIndex = 10
        Me.txtBaseItem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBaseItem.TextControl = "N"
        Me.txtBaseItem.TextDecimalLen = 2
        Me.txtBaseItem.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtBaseItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBaseItem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBaseItem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBaseItem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBaseItem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBaseItem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBaseItem.TextMaxLength = 0
        Me.txtBaseItem.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 337)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 16)
        Me.Label10.TabIndex = 15458
        Me.Label10.Text = "Base Item"
        '
        'txtWastageType
        '
        Me.txtWastageType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWastageType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtWastageType.Location = New System.Drawing.Point(109, 364)
        Me.txtWastageType.Name = "txtWastageType"
        Me.txtWastageType.Size = New System.Drawing.Size(230, 22)
        Me.txtWastageType.TabIndex = 11
        Me.txtWastageType.TextControl = ""
        Me.txtWastageType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtWastageType.TextListHeight = 114
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(7, 367)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 16)
        Me.Label11.TabIndex = 15460
        Me.Label11.Text = "Wastage Type"
        '
        'txtPrintRecord
        '
        Me.txtPrintRecord.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintRecord.Location = New System.Drawing.Point(108, 392)
        Me.txtPrintRecord.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrintRecord.Name = "txtPrintRecord"
        Me.txtPrintRecord.Size = New System.Drawing.Size(22, 22)
        Me.txtPrintRecord.TabIndex = 12
        Me.txtPrintRecord.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintRecord.TextControl = "N"
        Me.txtPrintRecord.TextDecimalLen = 2
        Me.txtPrintRecord.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPrintRecord.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintRecord.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintRecord.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintRecord.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintRecord.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintRecord.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintRecord.TextMaxLength = 0
        Me.txtPrintRecord.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 395)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 16)
        Me.Label2.TabIndex = 15462
        Me.Label2.Text = "Print Record"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 421)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 16)
        Me.Label3.TabIndex = 15463
        Me.Label3.Text = "Remarks 1"
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(107, 421)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(229, 23)
        Me.KpTextBox1.TabIndex = 13
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 451)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 16)
        Me.Label5.TabIndex = 15465
        Me.Label5.Text = "Remarks 2"
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(108, 450)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(229, 23)
        Me.KpTextBox2.TabIndex = 14
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'frmWorkOrderItemsDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 552)
        Me.Controls.Add(Me.txtProcessName)
        Me.Controls.Add(Me.txtWorkingArea)
        Me.Controls.Add(Me.txtProcessType)
        Me.Controls.Add(Me.txtGridStkMC)
        Me.Controls.Add(Me.txtGridMC)
        Me.Controls.Add(Me.txtGridBin)
        Me.Controls.Add(Me.txtGridWorker)
        Me.Controls.Add(Me.txtGridMachine)
        Me.Controls.Add(Me.txtLabourCharges)
        Me.Controls.Add(Me.txtItemType)
        Me.Controls.Add(Me.txtBaseItem)
        Me.Controls.Add(Me.txtWastageType)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPrintRecord)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCantModify)
        Me.Controls.Add(Me.lblLabourCharges)
        Me.Controls.Add(Me.lblProcessType)
        Me.Controls.Add(Me.lblWorkingArea)
        Me.Controls.Add(Me.lblProcessName)
        Me.Controls.Add(Me.lblStkMC)
        Me.Controls.Add(Me.lblMachine)
        Me.Controls.Add(Me.lblWorker)
        Me.Controls.Add(Me.lblBin)
        Me.Controls.Add(Me.lblProcessMC)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmWorkOrderItemsDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmWorkOrderItemsDetails"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtGridMC As KPListBox
    Friend WithEvents txtGridBin As KPListBox
    Friend WithEvents txtGridWorker As KPListBox
    Friend WithEvents txtGridMachine As KPListBox
    Friend WithEvents lblMachine As System.Windows.Forms.Label
    Friend WithEvents lblWorker As System.Windows.Forms.Label
    Friend WithEvents lblBin As System.Windows.Forms.Label
    Friend WithEvents lblProcessMC As System.Windows.Forms.Label
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtGridStkMC As KPListBox
    Friend WithEvents lblStkMC As System.Windows.Forms.Label
    Friend WithEvents txtProcessName As KPListBox
    Friend WithEvents txtWorkingArea As KPListDefault
    Friend WithEvents txtProcessType As KPListDefault
    Friend WithEvents lblProcessName As System.Windows.Forms.Label
    Friend WithEvents lblWorkingArea As System.Windows.Forms.Label
    Friend WithEvents lblProcessType As System.Windows.Forms.Label
    Friend WithEvents lblLabourCharges As System.Windows.Forms.Label
    Friend WithEvents txtLabourCharges As KPTextBox
    Friend WithEvents lblCantModify As System.Windows.Forms.Label
    Friend WithEvents txtItemType As CybeVia.KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBaseItem As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWastageType As CybeVia.KPListDefault
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPrintRecord As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
End Class
