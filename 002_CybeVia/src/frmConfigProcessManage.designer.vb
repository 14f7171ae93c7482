<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigProcessManage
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtProcessWisePrice = New CybeVia.KPTextBox()
        Me.txtProcessBOM = New CybeVia.KPTextBox()
        Me.txtEnableWorker = New CybeVia.KPTextBox()
        Me.txtEnableLabourCharges = New CybeVia.KPTextBox()
        Me.txtLabourcharges = New CybeVia.KPListDefault()
        Me.txtEnableLabourChargesMarkup = New CybeVia.KPTextBox()
        Me.txtLabourChargesMarkup = New CybeVia.KPListDefault()
        Me.txtEnableAccLabour = New CybeVia.KPTextBox()
        Me.txtDefaultAcc = New CybeVia.KPListBox()
        Me.txtEnableMachine = New CybeVia.KPTextBox()
        Me.txtEnableMultiProcess = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTrackMachineCapacity = New CybeVia.KPTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDateOfCreation = New CybeVia.KPTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1035, 502)
        Me.PictureBox1.TabIndex = 15389
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Margin = New System.Windows.Forms.Padding(4)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(1035, 25)
        Me.lblp.TabIndex = 15399
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 477)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(1035, 25)
        Me.PictureBottom.TabIndex = 15400
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(5, 478)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(1020, 23)
        Me.lblBottom.TabIndex = 15402
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(985, 21)
        Me.lblTitle.TabIndex = 15403
        Me.lblTitle.Text = "Process Management"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(996, 1)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15404
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 323)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(332, 20)
        Me.Label1.TabIndex = 15408
        Me.Label1.Text = "Show Field to Enter Cost/Price of the Items"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(461, 441)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 33)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(171, 20)
        Me.Label2.TabIndex = 15410
        Me.Label2.Text = "Enable Process BOM"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 63)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 20)
        Me.Label3.TabIndex = 15412
        Me.Label3.Text = "Enable Worker"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 228)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 20)
        Me.Label5.TabIndex = 15414
        Me.Label5.Text = "Enable Machine"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 95)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(231, 20)
        Me.Label6.TabIndex = 15416
        Me.Label6.Text = "Worker Wise Labour Charges"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 161)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(330, 20)
        Me.Label7.TabIndex = 15418
        Me.Label7.Text = "Post Accounting Entry For Labour Charges"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 194)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(186, 20)
        Me.Label8.TabIndex = 15419
        Me.Label8.Text = "Default Labour Account"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 128)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(464, 20)
        Me.Label9.TabIndex = 15422
        Me.Label9.Text = "Throw Labour Charges In Markup To Effect The Cost Of Item"
        '
        'txtProcessWisePrice
        '
        Me.txtProcessWisePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtProcessWisePrice.Location = New System.Drawing.Point(497, 320)
        Me.txtProcessWisePrice.Margin = New System.Windows.Forms.Padding(5)
        Me.txtProcessWisePrice.Name = "txtProcessWisePrice"
        Me.txtProcessWisePrice.Size = New System.Drawing.Size(31, 27)
        Me.txtProcessWisePrice.TabIndex = 12
        Me.txtProcessWisePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtProcessWisePrice.TextControl = "N"
        Me.txtProcessWisePrice.TextDecimalLen = 2
        Me.txtProcessWisePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessWisePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtProcessWisePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtProcessWisePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtProcessWisePrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtProcessWisePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtProcessWisePrice.TextMaxLength = 0
        Me.txtProcessWisePrice.TextPasswordChar = Nothing
        '
        'txtProcessBOM
        '
        Me.txtProcessBOM.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtProcessBOM.Enabled = False
        Me.txtProcessBOM.Location = New System.Drawing.Point(496, 30)
        Me.txtProcessBOM.Margin = New System.Windows.Forms.Padding(5)
        Me.txtProcessBOM.Name = "txtProcessBOM"
        Me.txtProcessBOM.Size = New System.Drawing.Size(31, 27)
        Me.txtProcessBOM.TabIndex = 1
        Me.txtProcessBOM.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtProcessBOM.TextControl = "Y"
        Me.txtProcessBOM.TextDecimalLen = 2
        Me.txtProcessBOM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessBOM.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtProcessBOM.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtProcessBOM.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtProcessBOM.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtProcessBOM.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtProcessBOM.TextMaxLength = 0
        Me.txtProcessBOM.TextPasswordChar = Nothing
        '
        'txtEnableWorker
        '
        Me.txtEnableWorker.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableWorker.Location = New System.Drawing.Point(496, 59)
        Me.txtEnableWorker.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableWorker.Name = "txtEnableWorker"
        Me.txtEnableWorker.Size = New System.Drawing.Size(31, 27)
        Me.txtEnableWorker.TabIndex = 2
        Me.txtEnableWorker.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableWorker.TextControl = "N"
        Me.txtEnableWorker.TextDecimalLen = 2
        Me.txtEnableWorker.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableWorker.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableWorker.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableWorker.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableWorker.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableWorker.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableWorker.TextMaxLength = 0
        Me.txtEnableWorker.TextPasswordChar = Nothing
        '
        'txtEnableLabourCharges
        '
        Me.txtEnableLabourCharges.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableLabourCharges.Location = New System.Drawing.Point(496, 91)
        Me.txtEnableLabourCharges.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableLabourCharges.Name = "txtEnableLabourCharges"
        Me.txtEnableLabourCharges.Size = New System.Drawing.Size(31, 27)
        Me.txtEnableLabourCharges.TabIndex = 3
        Me.txtEnableLabourCharges.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableLabourCharges.TextControl = "N"
        Me.txtEnableLabourCharges.TextDecimalLen = 2
        Me.txtEnableLabourCharges.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableLabourCharges.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableLabourCharges.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableLabourCharges.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableLabourCharges.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableLabourCharges.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableLabourCharges.TextMaxLength = 0
        Me.txtEnableLabourCharges.TextPasswordChar = Nothing
        '
        'txtLabourcharges
        '
        Me.txtLabourcharges.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabourcharges.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtLabourcharges.Location = New System.Drawing.Point(536, 91)
        Me.txtLabourcharges.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLabourcharges.Name = "txtLabourcharges"
        Me.txtLabourcharges.Size = New System.Drawing.Size(428, 30)
        Me.txtLabourcharges.TabIndex = 4
        Me.txtLabourcharges.TextControl = ""
        Me.txtLabourcharges.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtLabourcharges.TextListHeight = 114
        Me.txtLabourcharges.Visible = False
        '
        'txtEnableLabourChargesMarkup
        '
        Me.txtEnableLabourChargesMarkup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableLabourChargesMarkup.Location = New System.Drawing.Point(496, 124)
        Me.txtEnableLabourChargesMarkup.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableLabourChargesMarkup.Name = "txtEnableLabourChargesMarkup"
        Me.txtEnableLabourChargesMarkup.Size = New System.Drawing.Size(31, 27)
        Me.txtEnableLabourChargesMarkup.TabIndex = 5
        Me.txtEnableLabourChargesMarkup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableLabourChargesMarkup.TextControl = "N"
        Me.txtEnableLabourChargesMarkup.TextDecimalLen = 2
        Me.txtEnableLabourChargesMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableLabourChargesMarkup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableLabourChargesMarkup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableLabourChargesMarkup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableLabourChargesMarkup.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableLabourChargesMarkup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableLabourChargesMarkup.TextMaxLength = 0
        Me.txtEnableLabourChargesMarkup.TextPasswordChar = Nothing
        '
        'txtLabourChargesMarkup
        '
        Me.txtLabourChargesMarkup.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabourChargesMarkup.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtLabourChargesMarkup.Location = New System.Drawing.Point(536, 124)
        Me.txtLabourChargesMarkup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLabourChargesMarkup.Name = "txtLabourChargesMarkup"
        Me.txtLabourChargesMarkup.Size = New System.Drawing.Size(428, 30)
        Me.txtLabourChargesMarkup.TabIndex = 6
        Me.txtLabourChargesMarkup.TextControl = ""
        Me.txtLabourChargesMarkup.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtLabourChargesMarkup.TextListHeight = 114
        Me.txtLabourChargesMarkup.Visible = False
        '
        'txtEnableAccLabour
        '
        Me.txtEnableAccLabour.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAccLabour.Location = New System.Drawing.Point(497, 158)
        Me.txtEnableAccLabour.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableAccLabour.Name = "txtEnableAccLabour"
        Me.txtEnableAccLabour.Size = New System.Drawing.Size(31, 27)
        Me.txtEnableAccLabour.TabIndex = 7
        Me.txtEnableAccLabour.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAccLabour.TextControl = "N"
        Me.txtEnableAccLabour.TextDecimalLen = 2
        Me.txtEnableAccLabour.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAccLabour.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccLabour.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccLabour.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAccLabour.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAccLabour.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAccLabour.TextMaxLength = 0
        Me.txtEnableAccLabour.TextPasswordChar = Nothing
        '
        'txtDefaultAcc
        '
        Me.txtDefaultAcc.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtDefaultAcc.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDefaultAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtDefaultAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.txtDefaultAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDefaultAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDefaultAcc.Location = New System.Drawing.Point(497, 191)
        Me.txtDefaultAcc.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDefaultAcc.Name = "txtDefaultAcc"
        Me.txtDefaultAcc.Size = New System.Drawing.Size(348, 27)
        Me.txtDefaultAcc.TabIndex = 8
        Me.txtDefaultAcc.TextControl = ""
        Me.txtDefaultAcc.TextGridListName = ""
        Me.txtDefaultAcc.TextListBefore = ""
        Me.txtDefaultAcc.TextListHeight = 114
        Me.txtDefaultAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefaultAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtEnableMachine
        '
        Me.txtEnableMachine.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMachine.Location = New System.Drawing.Point(497, 224)
        Me.txtEnableMachine.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableMachine.Name = "txtEnableMachine"
        Me.txtEnableMachine.Size = New System.Drawing.Size(31, 27)
        Me.txtEnableMachine.TabIndex = 9
        Me.txtEnableMachine.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMachine.TextControl = "N"
        Me.txtEnableMachine.TextDecimalLen = 2
        Me.txtEnableMachine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMachine.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMachine.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMachine.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMachine.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMachine.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMachine.TextMaxLength = 0
        Me.txtEnableMachine.TextPasswordChar = Nothing
        '
        'txtEnableMultiProcess
        '
        Me.txtEnableMultiProcess.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMultiProcess.Location = New System.Drawing.Point(497, 288)
        Me.txtEnableMultiProcess.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableMultiProcess.Name = "txtEnableMultiProcess"
        Me.txtEnableMultiProcess.Size = New System.Drawing.Size(31, 27)
        Me.txtEnableMultiProcess.TabIndex = 11
        Me.txtEnableMultiProcess.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMultiProcess.TextControl = "N"
        Me.txtEnableMultiProcess.TextDecimalLen = 2
        Me.txtEnableMultiProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMultiProcess.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMultiProcess.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMultiProcess.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMultiProcess.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMultiProcess.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMultiProcess.TextMaxLength = 0
        Me.txtEnableMultiProcess.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 291)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(429, 20)
        Me.Label10.TabIndex = 15424
        Me.Label10.Text = "Allow Selection of Pending Ref. from Multiple Processes"
        '
        'txtTrackMachineCapacity
        '
        Me.txtTrackMachineCapacity.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTrackMachineCapacity.Location = New System.Drawing.Point(496, 256)
        Me.txtTrackMachineCapacity.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTrackMachineCapacity.Name = "txtTrackMachineCapacity"
        Me.txtTrackMachineCapacity.Size = New System.Drawing.Size(31, 27)
        Me.txtTrackMachineCapacity.TabIndex = 10
        Me.txtTrackMachineCapacity.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTrackMachineCapacity.TextControl = "N"
        Me.txtTrackMachineCapacity.TextDecimalLen = 2
        Me.txtTrackMachineCapacity.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTrackMachineCapacity.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTrackMachineCapacity.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTrackMachineCapacity.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTrackMachineCapacity.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTrackMachineCapacity.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTrackMachineCapacity.TextMaxLength = 0
        Me.txtTrackMachineCapacity.TextPasswordChar = Nothing
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 260)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(354, 20)
        Me.Label11.TabIndex = 15426
        Me.Label11.Text = "Track Item Wise Machine Production Capacity"
        '
        'txtDateOfCreation
        '
        Me.txtDateOfCreation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDateOfCreation.Location = New System.Drawing.Point(498, 353)
        Me.txtDateOfCreation.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDateOfCreation.Name = "txtDateOfCreation"
        Me.txtDateOfCreation.Size = New System.Drawing.Size(31, 27)
        Me.txtDateOfCreation.TabIndex = 13
        Me.txtDateOfCreation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDateOfCreation.TextControl = "N"
        Me.txtDateOfCreation.TextDecimalLen = 2
        Me.txtDateOfCreation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDateOfCreation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDateOfCreation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDateOfCreation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDateOfCreation.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDateOfCreation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDateOfCreation.TextMaxLength = 0
        Me.txtDateOfCreation.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 356)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(318, 20)
        Me.Label12.TabIndex = 15428
        Me.Label12.Text = "Eanble Date of Creation of Process BOM"
        '
        'frmConfigProcessManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 502)
        Me.Controls.Add(Me.txtDateOfCreation)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtLabourcharges)
        Me.Controls.Add(Me.txtLabourChargesMarkup)
        Me.Controls.Add(Me.txtDefaultAcc)
        Me.Controls.Add(Me.txtTrackMachineCapacity)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtEnableMultiProcess)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtProcessWisePrice)
        Me.Controls.Add(Me.txtProcessBOM)
        Me.Controls.Add(Me.txtEnableWorker)
        Me.Controls.Add(Me.txtEnableLabourCharges)
        Me.Controls.Add(Me.txtEnableLabourChargesMarkup)
        Me.Controls.Add(Me.txtEnableAccLabour)
        Me.Controls.Add(Me.txtEnableMachine)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfigProcessManage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigProcessManage"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtProcessWisePrice As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtProcessBOM As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEnableWorker As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEnableMachine As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEnableLabourCharges As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEnableAccLabour As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultAcc As CybeVia.KPListBox
    Friend WithEvents txtLabourcharges As KPListDefault
    Friend WithEvents txtLabourChargesMarkup As KPListDefault
    Friend WithEvents txtEnableLabourChargesMarkup As KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEnableMultiProcess As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTrackMachineCapacity As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDateOfCreation As CybeVia.KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
