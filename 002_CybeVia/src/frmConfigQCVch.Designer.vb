<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigQCVch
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
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtAcceptedSeries = New CybeVia.KPListBox()
        Me.txtReWorkSeries = New CybeVia.KPListBox()
        Me.txtEnableShotageRemark = New CybeVia.KPTextBox()
        Me.txtShortedAction = New CybeVia.KPListDefault()
        Me.txtShortedMC = New CybeVia.KPListBox()
        Me.txtShortedSeries = New CybeVia.KPListBox()
        Me.txtRejectedAction = New CybeVia.KPListDefault()
        Me.txtRejectedMC = New CybeVia.KPListBox()
        Me.txtRejectedSeries = New CybeVia.KPListBox()
        Me.txtReWorkAction = New CybeVia.KPListDefault()
        Me.txtReWorkMC = New CybeVia.KPListBox()
        Me.txtAcceptMaterialAction = New CybeVia.KPListDefault()
        Me.txtAcceptedMC = New CybeVia.KPListBox()
        Me.KpGroup4 = New CybeVia.KPGroup()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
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
        Me.PictureBox1.Size = New System.Drawing.Size(849, 785)
        Me.PictureBox1.TabIndex = 15392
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
        Me.lblp.Size = New System.Drawing.Size(849, 25)
        Me.lblp.TabIndex = 15404
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 760)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(849, 25)
        Me.PictureBottom.TabIndex = 15405
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(4, 761)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(839, 22)
        Me.lblBottom.TabIndex = 15406
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(5, 2)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(798, 22)
        Me.lblTitle.TabIndex = 15407
        Me.lblTitle.Text = "QC Module Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(814, 1)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15428
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(368, 720)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(23, 188)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(222, 20)
        Me.Label6.TabIndex = 15430
        Me.Label6.Text = "Action For Rejected Material"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 252)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 20)
        Me.Label1.TabIndex = 15431
        Me.Label1.Text = "Select Voucher Series"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 220)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(178, 20)
        Me.Label2.TabIndex = 15434
        Me.Label2.Text = "Select Target Location"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(23, 86)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(178, 20)
        Me.Label3.TabIndex = 15440
        Me.Label3.Text = "Select Target Location"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 120)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(176, 20)
        Me.Label5.TabIndex = 15439
        Me.Label5.Text = "Select Voucher Series"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(23, 52)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(196, 20)
        Me.Label7.TabIndex = 15438
        Me.Label7.Text = "Action For Short Material"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(23, 361)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(178, 20)
        Me.Label8.TabIndex = 15448
        Me.Label8.Text = "Select Target Location"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(23, 327)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(157, 20)
        Me.Label9.TabIndex = 15447
        Me.Label9.Text = "Action For Re-Work"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(23, 501)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(178, 20)
        Me.Label10.TabIndex = 15452
        Me.Label10.Text = "Select Target Location"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(23, 467)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(226, 20)
        Me.Label11.TabIndex = 15451
        Me.Label11.Text = "Action For Accepted Material"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(19, 585)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(180, 20)
        Me.Label12.TabIndex = 15453
        Me.Label12.Text = "Enable Remarks in QC"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(23, 396)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(176, 20)
        Me.Label13.TabIndex = 15455
        Me.Label13.Text = "Select Voucher Series"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Enabled = False
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(23, 537)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(176, 20)
        Me.Label14.TabIndex = 15457
        Me.Label14.Text = "Select Voucher Series"
        '
        'txtAcceptedSeries
        '
        Me.txtAcceptedSeries.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAcceptedSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAcceptedSeries.ListLoadType = CybeVia.ListLoadType.State
        Me.txtAcceptedSeries.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAcceptedSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAcceptedSeries.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAcceptedSeries.Location = New System.Drawing.Point(280, 534)
        Me.txtAcceptedSeries.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAcceptedSeries.Name = "txtAcceptedSeries"
        Me.txtAcceptedSeries.Size = New System.Drawing.Size(381, 27)
        Me.txtAcceptedSeries.TabIndex = 13
        Me.txtAcceptedSeries.TextControl = ""
        Me.txtAcceptedSeries.TextGridListName = ""
        Me.txtAcceptedSeries.TextListBefore = ""
        Me.txtAcceptedSeries.TextListHeight = 114
        Me.txtAcceptedSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAcceptedSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAcceptedSeries.Visible = False
        '
        'txtReWorkSeries
        '
        Me.txtReWorkSeries.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtReWorkSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtReWorkSeries.ListLoadType = CybeVia.ListLoadType.State
        Me.txtReWorkSeries.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtReWorkSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtReWorkSeries.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtReWorkSeries.Location = New System.Drawing.Point(280, 393)
        Me.txtReWorkSeries.Margin = New System.Windows.Forms.Padding(5)
        Me.txtReWorkSeries.Name = "txtReWorkSeries"
        Me.txtReWorkSeries.Size = New System.Drawing.Size(381, 27)
        Me.txtReWorkSeries.TabIndex = 10
        Me.txtReWorkSeries.TextControl = ""
        Me.txtReWorkSeries.TextGridListName = ""
        Me.txtReWorkSeries.TextListBefore = ""
        Me.txtReWorkSeries.TextListHeight = 114
        Me.txtReWorkSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtReWorkSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtReWorkSeries.Visible = False
        '
        'txtEnableShotageRemark
        '
        Me.txtEnableShotageRemark.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableShotageRemark.Location = New System.Drawing.Point(276, 582)
        Me.txtEnableShotageRemark.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableShotageRemark.Name = "txtEnableShotageRemark"
        Me.txtEnableShotageRemark.Size = New System.Drawing.Size(31, 28)
        Me.txtEnableShotageRemark.TabIndex = 14
        Me.txtEnableShotageRemark.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableShotageRemark.TextControl = "N"
        Me.txtEnableShotageRemark.TextDecimalLen = 2
        Me.txtEnableShotageRemark.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableShotageRemark.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableShotageRemark.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableShotageRemark.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableShotageRemark.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableShotageRemark.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableShotageRemark.TextMaxLength = 0
        Me.txtEnableShotageRemark.TextPasswordChar = Nothing
        '
        'txtShortedAction
        '
        Me.txtShortedAction.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShortedAction.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtShortedAction.Location = New System.Drawing.Point(280, 49)
        Me.txtShortedAction.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShortedAction.Name = "txtShortedAction"
        Me.txtShortedAction.Size = New System.Drawing.Size(381, 27)
        Me.txtShortedAction.TabIndex = 0
        Me.txtShortedAction.TextControl = ""
        Me.txtShortedAction.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtShortedAction.TextListHeight = 114
        '
        'txtShortedMC
        '
        Me.txtShortedMC.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtShortedMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtShortedMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtShortedMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtShortedMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtShortedMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtShortedMC.Location = New System.Drawing.Point(280, 83)
        Me.txtShortedMC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtShortedMC.Name = "txtShortedMC"
        Me.txtShortedMC.Size = New System.Drawing.Size(381, 27)
        Me.txtShortedMC.TabIndex = 1
        Me.txtShortedMC.TextControl = ""
        Me.txtShortedMC.TextGridListName = ""
        Me.txtShortedMC.TextListBefore = ""
        Me.txtShortedMC.TextListHeight = 114
        Me.txtShortedMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShortedMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtShortedMC.Visible = False
        '
        'txtShortedSeries
        '
        Me.txtShortedSeries.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtShortedSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtShortedSeries.ListLoadType = CybeVia.ListLoadType.State
        Me.txtShortedSeries.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtShortedSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtShortedSeries.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtShortedSeries.Location = New System.Drawing.Point(280, 117)
        Me.txtShortedSeries.Margin = New System.Windows.Forms.Padding(5)
        Me.txtShortedSeries.Name = "txtShortedSeries"
        Me.txtShortedSeries.Size = New System.Drawing.Size(381, 27)
        Me.txtShortedSeries.TabIndex = 2
        Me.txtShortedSeries.TextControl = ""
        Me.txtShortedSeries.TextGridListName = ""
        Me.txtShortedSeries.TextListBefore = ""
        Me.txtShortedSeries.TextListHeight = 114
        Me.txtShortedSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShortedSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtShortedSeries.Visible = False
        '
        'txtRejectedAction
        '
        Me.txtRejectedAction.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRejectedAction.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRejectedAction.Location = New System.Drawing.Point(280, 185)
        Me.txtRejectedAction.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRejectedAction.Name = "txtRejectedAction"
        Me.txtRejectedAction.Size = New System.Drawing.Size(381, 27)
        Me.txtRejectedAction.TabIndex = 4
        Me.txtRejectedAction.TextControl = ""
        Me.txtRejectedAction.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRejectedAction.TextListHeight = 114
        '
        'txtRejectedMC
        '
        Me.txtRejectedMC.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtRejectedMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtRejectedMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtRejectedMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtRejectedMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtRejectedMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtRejectedMC.Location = New System.Drawing.Point(280, 217)
        Me.txtRejectedMC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtRejectedMC.Name = "txtRejectedMC"
        Me.txtRejectedMC.Size = New System.Drawing.Size(381, 27)
        Me.txtRejectedMC.TabIndex = 5
        Me.txtRejectedMC.TextControl = ""
        Me.txtRejectedMC.TextGridListName = ""
        Me.txtRejectedMC.TextListBefore = ""
        Me.txtRejectedMC.TextListHeight = 114
        Me.txtRejectedMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRejectedMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtRejectedMC.Visible = False
        '
        'txtRejectedSeries
        '
        Me.txtRejectedSeries.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtRejectedSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtRejectedSeries.ListLoadType = CybeVia.ListLoadType.State
        Me.txtRejectedSeries.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtRejectedSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtRejectedSeries.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtRejectedSeries.Location = New System.Drawing.Point(280, 249)
        Me.txtRejectedSeries.Margin = New System.Windows.Forms.Padding(5)
        Me.txtRejectedSeries.Name = "txtRejectedSeries"
        Me.txtRejectedSeries.Size = New System.Drawing.Size(381, 27)
        Me.txtRejectedSeries.TabIndex = 6
        Me.txtRejectedSeries.TextControl = ""
        Me.txtRejectedSeries.TextGridListName = ""
        Me.txtRejectedSeries.TextListBefore = ""
        Me.txtRejectedSeries.TextListHeight = 114
        Me.txtRejectedSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRejectedSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtRejectedSeries.Visible = False
        '
        'txtReWorkAction
        '
        Me.txtReWorkAction.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReWorkAction.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtReWorkAction.Location = New System.Drawing.Point(280, 324)
        Me.txtReWorkAction.Margin = New System.Windows.Forms.Padding(4)
        Me.txtReWorkAction.Name = "txtReWorkAction"
        Me.txtReWorkAction.Size = New System.Drawing.Size(381, 27)
        Me.txtReWorkAction.TabIndex = 8
        Me.txtReWorkAction.TextControl = ""
        Me.txtReWorkAction.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtReWorkAction.TextListHeight = 114
        '
        'txtReWorkMC
        '
        Me.txtReWorkMC.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtReWorkMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtReWorkMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtReWorkMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtReWorkMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtReWorkMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtReWorkMC.Location = New System.Drawing.Point(280, 358)
        Me.txtReWorkMC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtReWorkMC.Name = "txtReWorkMC"
        Me.txtReWorkMC.Size = New System.Drawing.Size(381, 27)
        Me.txtReWorkMC.TabIndex = 9
        Me.txtReWorkMC.TextControl = ""
        Me.txtReWorkMC.TextGridListName = ""
        Me.txtReWorkMC.TextListBefore = ""
        Me.txtReWorkMC.TextListHeight = 114
        Me.txtReWorkMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtReWorkMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtReWorkMC.Visible = False
        '
        'txtAcceptMaterialAction
        '
        Me.txtAcceptMaterialAction.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAcceptMaterialAction.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtAcceptMaterialAction.Location = New System.Drawing.Point(280, 464)
        Me.txtAcceptMaterialAction.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAcceptMaterialAction.Name = "txtAcceptMaterialAction"
        Me.txtAcceptMaterialAction.Size = New System.Drawing.Size(381, 27)
        Me.txtAcceptMaterialAction.TabIndex = 11
        Me.txtAcceptMaterialAction.TextControl = ""
        Me.txtAcceptMaterialAction.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtAcceptMaterialAction.TextListHeight = 114
        '
        'txtAcceptedMC
        '
        Me.txtAcceptedMC.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAcceptedMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAcceptedMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtAcceptedMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAcceptedMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAcceptedMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAcceptedMC.Location = New System.Drawing.Point(280, 498)
        Me.txtAcceptedMC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAcceptedMC.Name = "txtAcceptedMC"
        Me.txtAcceptedMC.Size = New System.Drawing.Size(381, 27)
        Me.txtAcceptedMC.TabIndex = 12
        Me.txtAcceptedMC.TextControl = ""
        Me.txtAcceptedMC.TextGridListName = ""
        Me.txtAcceptedMC.TextListBefore = ""
        Me.txtAcceptedMC.TextListHeight = 114
        Me.txtAcceptedMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAcceptedMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAcceptedMC.Visible = False
        '
        'KpGroup4
        '
        Me.KpGroup4.Location = New System.Drawing.Point(5, 445)
        Me.KpGroup4.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(680, 127)
        Me.KpGroup4.TabIndex = 15444
        Me.KpGroup4.TextControl = ""
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(5, 303)
        Me.KpGroup3.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(680, 136)
        Me.KpGroup3.TabIndex = 15443
        Me.KpGroup3.TextControl = ""
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(5, 163)
        Me.KpGroup2.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(680, 130)
        Me.KpGroup2.TabIndex = 15442
        Me.KpGroup2.TextControl = ""
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(5, 30)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(680, 124)
        Me.KpGroup1.TabIndex = 15441
        Me.KpGroup1.TextControl = ""
        '
        'frmConfigQCVch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(849, 785)
        Me.Controls.Add(Me.txtShortedAction)
        Me.Controls.Add(Me.txtShortedMC)
        Me.Controls.Add(Me.txtShortedSeries)
        Me.Controls.Add(Me.txtRejectedAction)
        Me.Controls.Add(Me.txtRejectedMC)
        Me.Controls.Add(Me.txtRejectedSeries)
        Me.Controls.Add(Me.txtReWorkAction)
        Me.Controls.Add(Me.txtReWorkMC)
        Me.Controls.Add(Me.txtReWorkSeries)
        Me.Controls.Add(Me.txtAcceptMaterialAction)
        Me.Controls.Add(Me.txtAcceptedMC)
        Me.Controls.Add(Me.txtAcceptedSeries)
        Me.Controls.Add(Me.txtEnableShotageRemark)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.KpGroup4)
        Me.Controls.Add(Me.KpGroup3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpGroup1)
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
        Me.Name = "frmConfigQCVch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigQCVch"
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
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRejectedAction As CybeVia.KPListDefault
    Friend WithEvents txtRejectedSeries As CybeVia.KPListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRejectedMC As CybeVia.KPListBox
    Friend WithEvents txtShortedAction As CybeVia.KPListDefault
    Friend WithEvents txtShortedMC As CybeVia.KPListBox
    Friend WithEvents txtShortedSeries As CybeVia.KPListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents KpGroup4 As CybeVia.KPGroup
    Friend WithEvents txtReWorkAction As CybeVia.KPListDefault
    Friend WithEvents txtReWorkMC As CybeVia.KPListBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAcceptMaterialAction As CybeVia.KPListDefault
    Friend WithEvents txtAcceptedMC As CybeVia.KPListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEnableShotageRemark As CybeVia.KPTextBox
    Friend WithEvents txtReWorkSeries As CybeVia.KPListBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtAcceptedSeries As CybeVia.KPListBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
