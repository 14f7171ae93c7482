<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOpnJobCardOpenRefParm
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
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblPar5App5 = New System.Windows.Forms.Label
        Me.lblPar5App4 = New System.Windows.Forms.Label
        Me.lblPar5App3 = New System.Windows.Forms.Label
        Me.lblPar5App2 = New System.Windows.Forms.Label
        Me.lblPar5App1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtTrackId = New CybeVia.KPTextBox
        Me.txtLotNo = New CybeVia.KPTextBox
        Me.txtBCN = New CybeVia.KPTextBox
        Me.txtPara5Predine1 = New CybeVia.KPListBox
        Me.txtPara5Predine2 = New CybeVia.KPListBox
        Me.txtPara5Predine3 = New CybeVia.KPListBox
        Me.txtPara5Predine4 = New CybeVia.KPListBox
        Me.txtPara5Predine5 = New CybeVia.KPListBox
        Me.txtPara5Open1 = New CybeVia.KPTextBox
        Me.txtPara5Open2 = New CybeVia.KPTextBox
        Me.txtPara5Open3 = New CybeVia.KPTextBox
        Me.txtPara5Open4 = New CybeVia.KPTextBox
        Me.txtPara5Open5 = New CybeVia.KPTextBox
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
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(416, 352)
        Me.PictureBox1.TabIndex = 15391
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(416, 21)
        Me.lblp.TabIndex = 15403
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 331)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(416, 21)
        Me.PictureBottom.TabIndex = 15404
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(4, 332)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(405, 19)
        Me.lblBottom.TabIndex = 15442
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(375, 17)
        Me.lblTitle.TabIndex = 15443
        Me.lblTitle.Text = "Parameter Detail"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(385, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15444
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(159, 302)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblPar5App5
        '
        Me.lblPar5App5.AutoSize = True
        Me.lblPar5App5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App5.Location = New System.Drawing.Point(13, 247)
        Me.lblPar5App5.Name = "lblPar5App5"
        Me.lblPar5App5.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App5.TabIndex = 15465
        Me.lblPar5App5.Text = "Param5"
        Me.lblPar5App5.Visible = False
        '
        'lblPar5App4
        '
        Me.lblPar5App4.AutoSize = True
        Me.lblPar5App4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App4.Location = New System.Drawing.Point(13, 221)
        Me.lblPar5App4.Name = "lblPar5App4"
        Me.lblPar5App4.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App4.TabIndex = 15464
        Me.lblPar5App4.Text = "Param4"
        Me.lblPar5App4.Visible = False
        '
        'lblPar5App3
        '
        Me.lblPar5App3.AutoSize = True
        Me.lblPar5App3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App3.Location = New System.Drawing.Point(13, 195)
        Me.lblPar5App3.Name = "lblPar5App3"
        Me.lblPar5App3.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App3.TabIndex = 15463
        Me.lblPar5App3.Text = "Param3"
        Me.lblPar5App3.Visible = False
        '
        'lblPar5App2
        '
        Me.lblPar5App2.AutoSize = True
        Me.lblPar5App2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App2.Location = New System.Drawing.Point(13, 169)
        Me.lblPar5App2.Name = "lblPar5App2"
        Me.lblPar5App2.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App2.TabIndex = 15462
        Me.lblPar5App2.Text = "Param2"
        Me.lblPar5App2.Visible = False
        '
        'lblPar5App1
        '
        Me.lblPar5App1.AutoSize = True
        Me.lblPar5App1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App1.Location = New System.Drawing.Point(13, 143)
        Me.lblPar5App1.Name = "lblPar5App1"
        Me.lblPar5App1.Size = New System.Drawing.Size(55, 16)
        Me.lblPar5App1.TabIndex = 15461
        Me.lblPar5App1.Text = "Param1"
        Me.lblPar5App1.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DeepPink
        Me.Label1.Location = New System.Drawing.Point(5, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(407, 19)
        Me.Label1.TabIndex = 15460
        Me.Label1.Text = "Item Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 16)
        Me.Label2.TabIndex = 15467
        Me.Label2.Text = "UBC No"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 16)
        Me.Label3.TabIndex = 15469
        Me.Label3.Text = "Lot No"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 16)
        Me.Label5.TabIndex = 15471
        Me.Label5.Text = "Tracking ID"
        '
        'txtTrackId
        '
        Me.txtTrackId.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTrackId.Location = New System.Drawing.Point(120, 109)
        Me.txtTrackId.Name = "txtTrackId"
        Me.txtTrackId.Size = New System.Drawing.Size(203, 22)
        Me.txtTrackId.TabIndex = 2
        Me.txtTrackId.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTrackId.TextControl = ""
        Me.txtTrackId.TextDecimalLen = CType(2, Short)
        Me.txtTrackId.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTrackId.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTrackId.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTrackId.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTrackId.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTrackId.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTrackId.TextMaxLength = 0
        Me.txtTrackId.TextPasswordChar = Nothing
        Me.txtTrackId.Visible = False
        '
        'txtLotNo
        '
        Me.txtLotNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLotNo.Location = New System.Drawing.Point(119, 81)
        Me.txtLotNo.Name = "txtLotNo"
        Me.txtLotNo.Size = New System.Drawing.Size(203, 22)
        Me.txtLotNo.TabIndex = 1
        Me.txtLotNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLotNo.TextControl = ""
        Me.txtLotNo.TextDecimalLen = CType(2, Short)
        Me.txtLotNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLotNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLotNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLotNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLotNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtLotNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLotNo.TextMaxLength = 0
        Me.txtLotNo.TextPasswordChar = Nothing
        Me.txtLotNo.Visible = False
        '
        'txtBCN
        '
        Me.txtBCN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBCN.Location = New System.Drawing.Point(118, 55)
        Me.txtBCN.Name = "txtBCN"
        Me.txtBCN.Size = New System.Drawing.Size(203, 22)
        Me.txtBCN.TabIndex = 0
        Me.txtBCN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBCN.TextControl = ""
        Me.txtBCN.TextDecimalLen = CType(2, Short)
        Me.txtBCN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBCN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBCN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBCN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBCN.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBCN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBCN.TextMaxLength = 0
        Me.txtBCN.TextPasswordChar = Nothing
        Me.txtBCN.Visible = False
        '
        'txtPara5Predine1
        '
        Me.txtPara5Predine1.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine1.ListLoadType = CybeVia.ListLoadType.Parameter1
        Me.txtPara5Predine1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine1.Location = New System.Drawing.Point(119, 137)
        Me.txtPara5Predine1.Name = "txtPara5Predine1"
        Me.txtPara5Predine1.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Predine1.TabIndex = 3
        Me.txtPara5Predine1.TextControl = ""
        Me.txtPara5Predine1.TextGridListName = ""
        Me.txtPara5Predine1.TextListBefore = ""
        Me.txtPara5Predine1.TextListHeight = 114
        Me.txtPara5Predine1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine1.Visible = False
        '
        'txtPara5Predine2
        '
        Me.txtPara5Predine2.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine2.ListLoadType = CybeVia.ListLoadType.Parameter2
        Me.txtPara5Predine2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine2.Location = New System.Drawing.Point(119, 163)
        Me.txtPara5Predine2.Name = "txtPara5Predine2"
        Me.txtPara5Predine2.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Predine2.TabIndex = 4
        Me.txtPara5Predine2.TextControl = ""
        Me.txtPara5Predine2.TextGridListName = ""
        Me.txtPara5Predine2.TextListBefore = ""
        Me.txtPara5Predine2.TextListHeight = 114
        Me.txtPara5Predine2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine2.Visible = False
        '
        'txtPara5Predine3
        '
        Me.txtPara5Predine3.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine3.ListLoadType = CybeVia.ListLoadType.Parameter3
        Me.txtPara5Predine3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine3.Location = New System.Drawing.Point(119, 189)
        Me.txtPara5Predine3.Name = "txtPara5Predine3"
        Me.txtPara5Predine3.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Predine3.TabIndex = 5
        Me.txtPara5Predine3.TextControl = ""
        Me.txtPara5Predine3.TextGridListName = ""
        Me.txtPara5Predine3.TextListBefore = ""
        Me.txtPara5Predine3.TextListHeight = 114
        Me.txtPara5Predine3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine3.Visible = False
        '
        'txtPara5Predine4
        '
        Me.txtPara5Predine4.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine4.ListLoadType = CybeVia.ListLoadType.Parameter4
        Me.txtPara5Predine4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine4.Location = New System.Drawing.Point(119, 215)
        Me.txtPara5Predine4.Name = "txtPara5Predine4"
        Me.txtPara5Predine4.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Predine4.TabIndex = 6
        Me.txtPara5Predine4.TextControl = ""
        Me.txtPara5Predine4.TextGridListName = ""
        Me.txtPara5Predine4.TextListBefore = ""
        Me.txtPara5Predine4.TextListHeight = 114
        Me.txtPara5Predine4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine4.Visible = False
        '
        'txtPara5Predine5
        '
        Me.txtPara5Predine5.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine5.ListLoadType = CybeVia.ListLoadType.Parameter5
        Me.txtPara5Predine5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine5.Location = New System.Drawing.Point(119, 241)
        Me.txtPara5Predine5.Name = "txtPara5Predine5"
        Me.txtPara5Predine5.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Predine5.TabIndex = 7
        Me.txtPara5Predine5.TextControl = ""
        Me.txtPara5Predine5.TextGridListName = ""
        Me.txtPara5Predine5.TextListBefore = ""
        Me.txtPara5Predine5.TextListHeight = 114
        Me.txtPara5Predine5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine5.Visible = False
        '
        'txtPara5Open1
        '
        Me.txtPara5Open1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open1.Location = New System.Drawing.Point(119, 137)
        Me.txtPara5Open1.Name = "txtPara5Open1"
        Me.txtPara5Open1.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Open1.TabIndex = 3
        Me.txtPara5Open1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open1.TextControl = ""
        Me.txtPara5Open1.TextDecimalLen = CType(2, Short)
        Me.txtPara5Open1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open1.TextMaxLength = 0
        Me.txtPara5Open1.TextPasswordChar = Nothing
        Me.txtPara5Open1.Visible = False
        '
        'txtPara5Open2
        '
        Me.txtPara5Open2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open2.Location = New System.Drawing.Point(119, 163)
        Me.txtPara5Open2.Name = "txtPara5Open2"
        Me.txtPara5Open2.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Open2.TabIndex = 4
        Me.txtPara5Open2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open2.TextControl = ""
        Me.txtPara5Open2.TextDecimalLen = CType(2, Short)
        Me.txtPara5Open2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open2.TextMaxLength = 0
        Me.txtPara5Open2.TextPasswordChar = Nothing
        Me.txtPara5Open2.Visible = False
        '
        'txtPara5Open3
        '
        Me.txtPara5Open3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open3.Location = New System.Drawing.Point(119, 189)
        Me.txtPara5Open3.Name = "txtPara5Open3"
        Me.txtPara5Open3.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Open3.TabIndex = 5
        Me.txtPara5Open3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open3.TextControl = ""
        Me.txtPara5Open3.TextDecimalLen = CType(2, Short)
        Me.txtPara5Open3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open3.TextMaxLength = 0
        Me.txtPara5Open3.TextPasswordChar = Nothing
        Me.txtPara5Open3.Visible = False
        '
        'txtPara5Open4
        '
        Me.txtPara5Open4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open4.Location = New System.Drawing.Point(119, 215)
        Me.txtPara5Open4.Name = "txtPara5Open4"
        Me.txtPara5Open4.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Open4.TabIndex = 6
        Me.txtPara5Open4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open4.TextControl = ""
        Me.txtPara5Open4.TextDecimalLen = CType(2, Short)
        Me.txtPara5Open4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open4.TextMaxLength = 0
        Me.txtPara5Open4.TextPasswordChar = Nothing
        Me.txtPara5Open4.Visible = False
        '
        'txtPara5Open5
        '
        Me.txtPara5Open5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open5.Location = New System.Drawing.Point(119, 241)
        Me.txtPara5Open5.Name = "txtPara5Open5"
        Me.txtPara5Open5.Size = New System.Drawing.Size(203, 22)
        Me.txtPara5Open5.TabIndex = 7
        Me.txtPara5Open5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open5.TextControl = ""
        Me.txtPara5Open5.TextDecimalLen = CType(2, Short)
        Me.txtPara5Open5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open5.TextMaxLength = 0
        Me.txtPara5Open5.TextPasswordChar = Nothing
        Me.txtPara5Open5.Visible = False
        '
        'FrmOpnJobCardOpenRefParm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(416, 352)
        Me.Controls.Add(Me.txtTrackId)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLotNo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtBCN)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPara5Predine1)
        Me.Controls.Add(Me.txtPara5Predine2)
        Me.Controls.Add(Me.txtPara5Predine3)
        Me.Controls.Add(Me.txtPara5Predine4)
        Me.Controls.Add(Me.txtPara5Predine5)
        Me.Controls.Add(Me.txtPara5Open1)
        Me.Controls.Add(Me.txtPara5Open2)
        Me.Controls.Add(Me.txtPara5Open3)
        Me.Controls.Add(Me.txtPara5Open4)
        Me.Controls.Add(Me.txtPara5Open5)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblPar5App5)
        Me.Controls.Add(Me.lblPar5App4)
        Me.Controls.Add(Me.lblPar5App3)
        Me.Controls.Add(Me.lblPar5App2)
        Me.Controls.Add(Me.lblPar5App1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmOpnJobCardOpenRefParm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmOpnJobCardOpenRefParm"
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
    Friend WithEvents txtPara5Predine1 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine2 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine3 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine4 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine5 As CybeVia.KPListBox
    Friend WithEvents txtPara5Open1 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open2 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open3 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open4 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open5 As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblPar5App5 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App4 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App3 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App2 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBCN As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLotNo As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTrackId As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
