<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSerialNo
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblPurWarranty = New System.Windows.Forms.Label()
        Me.lblSaleWarranty = New System.Windows.Forms.Label()
        Me.lblInstallation = New System.Windows.Forms.Label()
        Me.lblPurMonth = New System.Windows.Forms.Label()
        Me.lblSaleMonth = New System.Windows.Forms.Label()
        Me.lblIntallMonth = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtStructureName = New CybeVia.KPListBox()
        Me.txtSerialNumberType = New CybeVia.KPListDefault()
        Me.txtStartingAutoNumber = New CybeVia.KPTextBox()
        Me.txtFrequency = New CybeVia.KPListDefault()
        Me.txtPurWarranty = New CybeVia.KPTextBox()
        Me.txtSaleWarranty = New CybeVia.KPTextBox()
        Me.txtTrackInstallation = New CybeVia.KPTextBox()
        Me.txtPurMonth = New CybeVia.KPTextBox()
        Me.txtSaleMonth = New CybeVia.KPTextBox()
        Me.txtInstallMonth = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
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
        Me.PictureBox1.Size = New System.Drawing.Size(497, 352)
        Me.PictureBox1.TabIndex = 15405
        Me.PictureBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(469, 18)
        Me.lblTitle.TabIndex = 15408
        Me.lblTitle.Text = "Item Serial Number"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(475, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15407
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(497, 21)
        Me.lblp.TabIndex = 15406
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(2, 332)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(493, 19)
        Me.lblBottom.TabIndex = 15410
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save  F3==> Structure Name "
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 331)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(497, 21)
        Me.PictureBottom.TabIndex = 15409
        Me.PictureBottom.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(129, 16)
        Me.Label17.TabIndex = 15411
        Me.Label17.Text = "Serial Number Type"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 16)
        Me.Label1.TabIndex = 15413
        Me.Label1.Text = "Starting Auto Number"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(156, 16)
        Me.Label2.TabIndex = 15414
        Me.Label2.Text = "Renumbering Frequency"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 15415
        Me.Label3.Text = "Structure Name"
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(2, 26)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(492, 22)
        Me.lblItem.TabIndex = 15419
        Me.lblItem.Text = "Item : Abc"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPurWarranty
        '
        Me.lblPurWarranty.AutoSize = True
        Me.lblPurWarranty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurWarranty.Location = New System.Drawing.Point(20, 215)
        Me.lblPurWarranty.Name = "lblPurWarranty"
        Me.lblPurWarranty.Size = New System.Drawing.Size(160, 16)
        Me.lblPurWarranty.TabIndex = 15421
        Me.lblPurWarranty.Text = "Track Purchase Warranty"
        '
        'lblSaleWarranty
        '
        Me.lblSaleWarranty.AutoSize = True
        Me.lblSaleWarranty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleWarranty.Location = New System.Drawing.Point(20, 241)
        Me.lblSaleWarranty.Name = "lblSaleWarranty"
        Me.lblSaleWarranty.Size = New System.Drawing.Size(131, 16)
        Me.lblSaleWarranty.TabIndex = 15422
        Me.lblSaleWarranty.Text = "Track Sale Warranty"
        '
        'lblInstallation
        '
        Me.lblInstallation.AutoSize = True
        Me.lblInstallation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstallation.Location = New System.Drawing.Point(20, 267)
        Me.lblInstallation.Name = "lblInstallation"
        Me.lblInstallation.Size = New System.Drawing.Size(166, 16)
        Me.lblInstallation.TabIndex = 15423
        Me.lblInstallation.Text = "Track Installation Warranty"
        '
        'lblPurMonth
        '
        Me.lblPurMonth.AutoSize = True
        Me.lblPurMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurMonth.Location = New System.Drawing.Point(237, 215)
        Me.lblPurMonth.Name = "lblPurMonth"
        Me.lblPurMonth.Size = New System.Drawing.Size(168, 16)
        Me.lblPurMonth.TabIndex = 15424
        Me.lblPurMonth.Text = "Purchase Warranty Months"
        '
        'lblSaleMonth
        '
        Me.lblSaleMonth.AutoSize = True
        Me.lblSaleMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleMonth.Location = New System.Drawing.Point(237, 241)
        Me.lblSaleMonth.Name = "lblSaleMonth"
        Me.lblSaleMonth.Size = New System.Drawing.Size(139, 16)
        Me.lblSaleMonth.TabIndex = 15425
        Me.lblSaleMonth.Text = "Sale Warranty Months"
        '
        'lblIntallMonth
        '
        Me.lblIntallMonth.AutoSize = True
        Me.lblIntallMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntallMonth.Location = New System.Drawing.Point(237, 267)
        Me.lblIntallMonth.Name = "lblIntallMonth"
        Me.lblIntallMonth.Size = New System.Drawing.Size(174, 16)
        Me.lblIntallMonth.TabIndex = 15426
        Me.lblIntallMonth.Text = "Installation Warranty Months"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(206, 303)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtStructureName
        '
        Me.txtStructureName.ListBinMC_CodeAllocate = 201
        Me.txtStructureName.ListLoadType = CybeVia.ListLoadType.SerialStructureName
        Me.txtStructureName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtStructureName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtStructureName.ListTextSeriesType = CybeVia.TextSeriesType.QCMaterialOutSeries
        Me.txtStructureName.Location = New System.Drawing.Point(180, 163)
        Me.txtStructureName.Name = "txtStructureName"
        Me.txtStructureName.Size = New System.Drawing.Size(209, 24)
        Me.txtStructureName.TabIndex = 3
        Me.txtStructureName.TextControl = ""
        Me.txtStructureName.TextListHeight = 114
        Me.txtStructureName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStructureName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSerialNumberType
        '
        Me.txtSerialNumberType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialNumberType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSerialNumberType.Location = New System.Drawing.Point(180, 56)
        Me.txtSerialNumberType.Name = "txtSerialNumberType"
        Me.txtSerialNumberType.Size = New System.Drawing.Size(163, 24)
        Me.txtSerialNumberType.TabIndex = 0
        Me.txtSerialNumberType.TextControl = ""
        Me.txtSerialNumberType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSerialNumberType.TextListHeight = 114
        '
        'txtStartingAutoNumber
        '
        Me.txtStartingAutoNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStartingAutoNumber.Location = New System.Drawing.Point(180, 105)
        Me.txtStartingAutoNumber.Name = "txtStartingAutoNumber"
        Me.txtStartingAutoNumber.Size = New System.Drawing.Size(162, 22)
        Me.txtStartingAutoNumber.TabIndex = 1
        Me.txtStartingAutoNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStartingAutoNumber.TextControl = "1"
        Me.txtStartingAutoNumber.TextDecimalLen = 2
        Me.txtStartingAutoNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStartingAutoNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStartingAutoNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStartingAutoNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStartingAutoNumber.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtStartingAutoNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStartingAutoNumber.TextMaxLength = 0
        Me.txtStartingAutoNumber.TextPasswordChar = Nothing
        Me.txtStartingAutoNumber.Visible = False
        '
        'txtFrequency
        '
        Me.txtFrequency.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrequency.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFrequency.Location = New System.Drawing.Point(180, 133)
        Me.txtFrequency.Name = "txtFrequency"
        Me.txtFrequency.Size = New System.Drawing.Size(111, 24)
        Me.txtFrequency.TabIndex = 2
        Me.txtFrequency.TextControl = ""
        Me.txtFrequency.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFrequency.TextListHeight = 114
        Me.txtFrequency.Visible = False
        '
        'txtPurWarranty
        '
        Me.txtPurWarranty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurWarranty.Location = New System.Drawing.Point(205, 212)
        Me.txtPurWarranty.Name = "txtPurWarranty"
        Me.txtPurWarranty.Size = New System.Drawing.Size(23, 22)
        Me.txtPurWarranty.TabIndex = 4
        Me.txtPurWarranty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurWarranty.TextControl = "N"
        Me.txtPurWarranty.TextDecimalLen = 2
        Me.txtPurWarranty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurWarranty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurWarranty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurWarranty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurWarranty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPurWarranty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurWarranty.TextMaxLength = 0
        Me.txtPurWarranty.TextPasswordChar = Nothing
        '
        'txtSaleWarranty
        '
        Me.txtSaleWarranty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleWarranty.Location = New System.Drawing.Point(205, 238)
        Me.txtSaleWarranty.Name = "txtSaleWarranty"
        Me.txtSaleWarranty.Size = New System.Drawing.Size(23, 22)
        Me.txtSaleWarranty.TabIndex = 6
        Me.txtSaleWarranty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleWarranty.TextControl = "N"
        Me.txtSaleWarranty.TextDecimalLen = 2
        Me.txtSaleWarranty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleWarranty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleWarranty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleWarranty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleWarranty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSaleWarranty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleWarranty.TextMaxLength = 0
        Me.txtSaleWarranty.TextPasswordChar = Nothing
        '
        'txtTrackInstallation
        '
        Me.txtTrackInstallation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTrackInstallation.Location = New System.Drawing.Point(205, 264)
        Me.txtTrackInstallation.Name = "txtTrackInstallation"
        Me.txtTrackInstallation.Size = New System.Drawing.Size(23, 22)
        Me.txtTrackInstallation.TabIndex = 8
        Me.txtTrackInstallation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTrackInstallation.TextControl = "N"
        Me.txtTrackInstallation.TextDecimalLen = 2
        Me.txtTrackInstallation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTrackInstallation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTrackInstallation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTrackInstallation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTrackInstallation.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTrackInstallation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTrackInstallation.TextMaxLength = 0
        Me.txtTrackInstallation.TextPasswordChar = Nothing
        '
        'txtPurMonth
        '
        Me.txtPurMonth.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurMonth.Location = New System.Drawing.Point(415, 212)
        Me.txtPurMonth.Name = "txtPurMonth"
        Me.txtPurMonth.Size = New System.Drawing.Size(51, 22)
        Me.txtPurMonth.TabIndex = 5
        Me.txtPurMonth.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurMonth.TextControl = "0"
        Me.txtPurMonth.TextDecimalLen = 2
        Me.txtPurMonth.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurMonth.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurMonth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurMonth.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurMonth.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtPurMonth.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurMonth.TextMaxLength = 0
        Me.txtPurMonth.TextPasswordChar = Nothing
        Me.txtPurMonth.Visible = False
        '
        'txtSaleMonth
        '
        Me.txtSaleMonth.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleMonth.Location = New System.Drawing.Point(415, 238)
        Me.txtSaleMonth.Name = "txtSaleMonth"
        Me.txtSaleMonth.Size = New System.Drawing.Size(51, 22)
        Me.txtSaleMonth.TabIndex = 7
        Me.txtSaleMonth.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleMonth.TextControl = "0"
        Me.txtSaleMonth.TextDecimalLen = 2
        Me.txtSaleMonth.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleMonth.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleMonth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleMonth.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleMonth.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtSaleMonth.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleMonth.TextMaxLength = 0
        Me.txtSaleMonth.TextPasswordChar = Nothing
        Me.txtSaleMonth.Visible = False
        '
        'txtInstallMonth
        '
        Me.txtInstallMonth.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInstallMonth.Location = New System.Drawing.Point(415, 264)
        Me.txtInstallMonth.Name = "txtInstallMonth"
        Me.txtInstallMonth.Size = New System.Drawing.Size(51, 22)
        Me.txtInstallMonth.TabIndex = 9
        Me.txtInstallMonth.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInstallMonth.TextControl = "0"
        Me.txtInstallMonth.TextDecimalLen = 2
        Me.txtInstallMonth.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInstallMonth.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInstallMonth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInstallMonth.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInstallMonth.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtInstallMonth.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInstallMonth.TextMaxLength = 0
        Me.txtInstallMonth.TextPasswordChar = Nothing
        Me.txtInstallMonth.Visible = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(6, 86)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(471, 106)
        Me.KpGroup1.TabIndex = 15448
        Me.KpGroup1.TextControl = "Automatic Numbering Configuration"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(6, 193)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(471, 103)
        Me.KpGroup2.TabIndex = 15449
        Me.KpGroup2.TextControl = "Item Serial No. Warranty Tracking"
        '
        'frmConfigSerialNo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(497, 352)
        Me.Controls.Add(Me.txtSerialNumberType)
        Me.Controls.Add(Me.txtStartingAutoNumber)
        Me.Controls.Add(Me.txtFrequency)
        Me.Controls.Add(Me.txtStructureName)
        Me.Controls.Add(Me.txtPurWarranty)
        Me.Controls.Add(Me.txtSaleWarranty)
        Me.Controls.Add(Me.txtTrackInstallation)
        Me.Controls.Add(Me.txtPurMonth)
        Me.Controls.Add(Me.txtSaleMonth)
        Me.Controls.Add(Me.txtInstallMonth)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblIntallMonth)
        Me.Controls.Add(Me.lblSaleMonth)
        Me.Controls.Add(Me.lblPurMonth)
        Me.Controls.Add(Me.lblInstallation)
        Me.Controls.Add(Me.lblSaleWarranty)
        Me.Controls.Add(Me.lblPurWarranty)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigSerialNo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigSerialNo"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSerialNumberType As CybeVia.KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFrequency As CybeVia.KPListDefault
    Friend WithEvents txtStartingAutoNumber As CybeVia.KPTextBox
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblPurWarranty As System.Windows.Forms.Label
    Friend WithEvents lblSaleWarranty As System.Windows.Forms.Label
    Friend WithEvents lblInstallation As System.Windows.Forms.Label
    Friend WithEvents lblPurMonth As System.Windows.Forms.Label
    Friend WithEvents lblSaleMonth As System.Windows.Forms.Label
    Friend WithEvents lblIntallMonth As System.Windows.Forms.Label
    Friend WithEvents txtPurWarranty As CybeVia.KPTextBox
    Friend WithEvents txtSaleWarranty As CybeVia.KPTextBox
    Friend WithEvents txtTrackInstallation As CybeVia.KPTextBox
    Friend WithEvents txtPurMonth As CybeVia.KPTextBox
    Friend WithEvents txtSaleMonth As CybeVia.KPTextBox
    Friend WithEvents txtInstallMonth As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents txtStructureName As CybeVia.KPListBox
End Class
