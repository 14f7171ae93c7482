<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSerialManual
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
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblSalePrice1 = New System.Windows.Forms.Label()
        Me.lblMRP = New System.Windows.Forms.Label()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblOpnStk = New System.Windows.Forms.Label()
        Me.txtItmSalePrice1 = New CybeVia.KPTextBox()
        Me.txtMrp = New CybeVia.KPTextBox()
        Me.txtItmSub = New CybeVia.KPTextBox()
        Me.txtItmAlt = New CybeVia.KPTextBox()
        Me.txtNoSerNumber = New CybeVia.KPTextBox()
        Me.txtStaringNumber = New CybeVia.KPTextBox()
        Me.txtItmSalePrice2 = New CybeVia.KPTextBox()
        Me.lblSalePrice2 = New System.Windows.Forms.Label()
        Me.txtItmSalePrice3 = New CybeVia.KPTextBox()
        Me.lblSalePrice3 = New System.Windows.Forms.Label()
        Me.ListSupplier = New CybeVia.KPListBox()
        Me.lblSupp = New System.Windows.Forms.Label()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 378)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(342, 21)
        Me.PictureBottom.TabIndex = 15412
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(342, 21)
        Me.lblp.TabIndex = 15411
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(342, 399)
        Me.PictureBox1.TabIndex = 15410
        Me.PictureBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(310, 18)
        Me.lblTitle.TabIndex = 15414
        Me.lblTitle.Text = "Manual Item Serial No Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(321, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15413
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(5, 378)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(336, 19)
        Me.lblBottom.TabIndex = 15415
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSalePrice1
        '
        Me.lblSalePrice1.AutoSize = True
        Me.lblSalePrice1.Enabled = False
        Me.lblSalePrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice1.Location = New System.Drawing.Point(5, 210)
        Me.lblSalePrice1.Name = "lblSalePrice1"
        Me.lblSalePrice1.Size = New System.Drawing.Size(112, 16)
        Me.lblSalePrice1.TabIndex = 15455
        Me.lblSalePrice1.Text = "Item Sales Price1"
        '
        'lblMRP
        '
        Me.lblMRP.AutoSize = True
        Me.lblMRP.Enabled = False
        Me.lblMRP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRP.Location = New System.Drawing.Point(5, 182)
        Me.lblMRP.Name = "lblMRP"
        Me.lblMRP.Size = New System.Drawing.Size(66, 16)
        Me.lblMRP.TabIndex = 15453
        Me.lblMRP.Text = "Item MRP"
        '
        'lblSubQty
        '
        Me.lblSubQty.AutoSize = True
        Me.lblSubQty.Enabled = False
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(5, 159)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(60, 16)
        Me.lblSubQty.TabIndex = 15451
        Me.lblSubQty.Text = "Item Sub"
        '
        'lblAltQty
        '
        Me.lblAltQty.AutoSize = True
        Me.lblAltQty.Enabled = False
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(5, 133)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(54, 16)
        Me.lblAltQty.TabIndex = 15449
        Me.lblAltQty.Text = "Item Alt."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(5, 108)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(141, 16)
        Me.Label12.TabIndex = 15447
        Me.Label12.Text = "No. Of Serial Numbers"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(151, 16)
        Me.Label11.TabIndex = 15445
        Me.Label11.Text = "Starting Manual Number"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(127, 349)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(4, 26)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(332, 22)
        Me.lblItem.TabIndex = 15458
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(4, 51)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(332, 25)
        Me.lblOpnStk.TabIndex = 15459
        Me.lblOpnStk.Text = "Amount : 20,200.30"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtItmSalePrice1
        '
        Me.txtItmSalePrice1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmSalePrice1.Location = New System.Drawing.Point(160, 207)
        Me.txtItmSalePrice1.Name = "txtItmSalePrice1"
        Me.txtItmSalePrice1.Size = New System.Drawing.Size(89, 22)
        Me.txtItmSalePrice1.TabIndex = 5
        Me.txtItmSalePrice1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmSalePrice1.TextControl = "0.00"
        Me.txtItmSalePrice1.TextDecimalLen = 2
        Me.txtItmSalePrice1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmSalePrice1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmSalePrice1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmSalePrice1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmSalePrice1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtItmSalePrice1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmSalePrice1.TextMaxLength = 0
        Me.txtItmSalePrice1.TextPasswordChar = Nothing
        Me.txtItmSalePrice1.Visible = False
        '
        'txtMrp
        '
        Me.txtMrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMrp.Location = New System.Drawing.Point(160, 182)
        Me.txtMrp.Name = "txtMrp"
        Me.txtMrp.Size = New System.Drawing.Size(89, 22)
        Me.txtMrp.TabIndex = 4
        Me.txtMrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMrp.TextControl = "0.00"
        Me.txtMrp.TextDecimalLen = 2
        Me.txtMrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMrp.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMrp.TextMaxLength = 0
        Me.txtMrp.TextPasswordChar = Nothing
        Me.txtMrp.Visible = False
        '
        'txtItmSub
        '
        Me.txtItmSub.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmSub.Location = New System.Drawing.Point(160, 156)
        Me.txtItmSub.Name = "txtItmSub"
        Me.txtItmSub.Size = New System.Drawing.Size(89, 22)
        Me.txtItmSub.TabIndex = 3
        Me.txtItmSub.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmSub.TextControl = "0.00"
        Me.txtItmSub.TextDecimalLen = 2
        Me.txtItmSub.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmSub.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmSub.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmSub.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmSub.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtItmSub.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmSub.TextMaxLength = 0
        Me.txtItmSub.TextPasswordChar = Nothing
        Me.txtItmSub.Visible = False
        '
        'txtItmAlt
        '
        Me.txtItmAlt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmAlt.Location = New System.Drawing.Point(160, 130)
        Me.txtItmAlt.Name = "txtItmAlt"
        Me.txtItmAlt.Size = New System.Drawing.Size(89, 22)
        Me.txtItmAlt.TabIndex = 2
        Me.txtItmAlt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmAlt.TextControl = "0.00"
        Me.txtItmAlt.TextDecimalLen = 2
        Me.txtItmAlt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmAlt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmAlt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmAlt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmAlt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtItmAlt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmAlt.TextMaxLength = 0
        Me.txtItmAlt.TextPasswordChar = Nothing
        Me.txtItmAlt.Visible = False
        '
        'txtNoSerNumber
        '
        Me.txtNoSerNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoSerNumber.Location = New System.Drawing.Point(160, 105)
        Me.txtNoSerNumber.Name = "txtNoSerNumber"
        Me.txtNoSerNumber.Size = New System.Drawing.Size(89, 22)
        Me.txtNoSerNumber.TabIndex = 1
        Me.txtNoSerNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoSerNumber.TextControl = ""
        Me.txtNoSerNumber.TextDecimalLen = 2
        Me.txtNoSerNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoSerNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoSerNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoSerNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoSerNumber.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNoSerNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoSerNumber.TextMaxLength = 0
        Me.txtNoSerNumber.TextPasswordChar = Nothing
        '
        'txtStaringNumber
        '
        Me.txtStaringNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStaringNumber.Location = New System.Drawing.Point(160, 79)
        Me.txtStaringNumber.Name = "txtStaringNumber"
        Me.txtStaringNumber.Size = New System.Drawing.Size(162, 22)
        Me.txtStaringNumber.TabIndex = 0
        Me.txtStaringNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStaringNumber.TextControl = ""
        Me.txtStaringNumber.TextDecimalLen = 2
        Me.txtStaringNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStaringNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStaringNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStaringNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStaringNumber.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtStaringNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStaringNumber.TextMaxLength = 40
        Me.txtStaringNumber.TextPasswordChar = Nothing
        '
        'txtItmSalePrice2
        '
        Me.txtItmSalePrice2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmSalePrice2.Location = New System.Drawing.Point(160, 232)
        Me.txtItmSalePrice2.Name = "txtItmSalePrice2"
        Me.txtItmSalePrice2.Size = New System.Drawing.Size(89, 22)
        Me.txtItmSalePrice2.TabIndex = 6
        Me.txtItmSalePrice2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmSalePrice2.TextControl = "0.00"
        Me.txtItmSalePrice2.TextDecimalLen = 2
        Me.txtItmSalePrice2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmSalePrice2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmSalePrice2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmSalePrice2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmSalePrice2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtItmSalePrice2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmSalePrice2.TextMaxLength = 0
        Me.txtItmSalePrice2.TextPasswordChar = Nothing
        Me.txtItmSalePrice2.Visible = False
        '
        'lblSalePrice2
        '
        Me.lblSalePrice2.AutoSize = True
        Me.lblSalePrice2.Enabled = False
        Me.lblSalePrice2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice2.Location = New System.Drawing.Point(5, 235)
        Me.lblSalePrice2.Name = "lblSalePrice2"
        Me.lblSalePrice2.Size = New System.Drawing.Size(112, 16)
        Me.lblSalePrice2.TabIndex = 15461
        Me.lblSalePrice2.Text = "Item Sales Price2"
        '
        'txtItmSalePrice3
        '
        Me.txtItmSalePrice3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmSalePrice3.Location = New System.Drawing.Point(160, 258)
        Me.txtItmSalePrice3.Name = "txtItmSalePrice3"
        Me.txtItmSalePrice3.Size = New System.Drawing.Size(89, 22)
        Me.txtItmSalePrice3.TabIndex = 7
        Me.txtItmSalePrice3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmSalePrice3.TextControl = "0.00"
        Me.txtItmSalePrice3.TextDecimalLen = 2
        Me.txtItmSalePrice3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmSalePrice3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmSalePrice3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmSalePrice3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmSalePrice3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtItmSalePrice3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmSalePrice3.TextMaxLength = 0
        Me.txtItmSalePrice3.TextPasswordChar = Nothing
        Me.txtItmSalePrice3.Visible = False
        '
        'lblSalePrice3
        '
        Me.lblSalePrice3.AutoSize = True
        Me.lblSalePrice3.Enabled = False
        Me.lblSalePrice3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice3.Location = New System.Drawing.Point(5, 261)
        Me.lblSalePrice3.Name = "lblSalePrice3"
        Me.lblSalePrice3.Size = New System.Drawing.Size(112, 16)
        Me.lblSalePrice3.TabIndex = 15463
        Me.lblSalePrice3.Text = "Item Sales Price3"
        '
        'ListSupplier
        '
        Me.ListSupplier.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListSupplier.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.ListSupplier.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListSupplier.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListSupplier.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListSupplier.Location = New System.Drawing.Point(159, 285)
        Me.ListSupplier.Name = "ListSupplier"
        Me.ListSupplier.Size = New System.Drawing.Size(170, 23)
        Me.ListSupplier.TabIndex = 8
        Me.ListSupplier.TextControl = ""
        Me.ListSupplier.TextListHeight = 114
        Me.ListSupplier.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListSupplier.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListSupplier.Visible = False
        '
        'lblSupp
        '
        Me.lblSupp.AutoSize = True
        Me.lblSupp.Enabled = False
        Me.lblSupp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupp.Location = New System.Drawing.Point(4, 285)
        Me.lblSupp.Name = "lblSupp"
        Me.lblSupp.Size = New System.Drawing.Size(98, 16)
        Me.lblSupp.TabIndex = 15466
        Me.lblSupp.Text = "Supplier Name"
        '
        'frmConfigSerialManual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(342, 399)
        Me.Controls.Add(Me.lblSupp)
        Me.Controls.Add(Me.ListSupplier)
        Me.Controls.Add(Me.txtItmSalePrice3)
        Me.Controls.Add(Me.lblSalePrice3)
        Me.Controls.Add(Me.txtItmSalePrice2)
        Me.Controls.Add(Me.lblSalePrice2)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtItmSalePrice1)
        Me.Controls.Add(Me.lblSalePrice1)
        Me.Controls.Add(Me.txtMrp)
        Me.Controls.Add(Me.lblMRP)
        Me.Controls.Add(Me.txtItmSub)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.txtItmAlt)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.txtNoSerNumber)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtStaringNumber)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigSerialManual"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigSerialManual"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents txtItmSalePrice1 As CybeVia.KPTextBox
    Friend WithEvents lblSalePrice1 As System.Windows.Forms.Label
    Friend WithEvents txtMrp As CybeVia.KPTextBox
    Friend WithEvents lblMRP As System.Windows.Forms.Label
    Friend WithEvents txtItmSub As CybeVia.KPTextBox
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents txtItmAlt As CybeVia.KPTextBox
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents txtNoSerNumber As CybeVia.KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtStaringNumber As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents txtItmSalePrice2 As CybeVia.KPTextBox
    Friend WithEvents lblSalePrice2 As System.Windows.Forms.Label
    Friend WithEvents txtItmSalePrice3 As CybeVia.KPTextBox
    Friend WithEvents lblSalePrice3 As System.Windows.Forms.Label
    Friend WithEvents ListSupplier As CybeVia.KPListBox
    Friend WithEvents lblSupp As System.Windows.Forms.Label
End Class
