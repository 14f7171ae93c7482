<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigBundleID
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
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmdBrowseItm = New System.Windows.Forms.Button()
        Me.lblitmFolder = New System.Windows.Forms.Label()
        Me.txtItmImgFloder = New CybeVia.KPTextBox()
        Me.txtBundleImage = New CybeVia.KPTextBox()
        Me.txtSP3Name = New CybeVia.KPTextBox()
        Me.txtSP2Name = New CybeVia.KPTextBox()
        Me.txtSP1Name = New CybeVia.KPTextBox()
        Me.txtBundleMarkup = New CybeVia.KPTextBox()
        Me.txtBundleDiscount = New CybeVia.KPTextBox()
        Me.txtPriceFld = New CybeVia.KPTextBox()
        Me.txtMaintSalePrice = New CybeVia.KPTextBox()
        Me.txtMaintMRP = New CybeVia.KPTextBox()
        Me.txtMaintainID = New CybeVia.KPTextBox()
        Me.txtModeBundle = New CybeVia.KPListDefault()
        Me.txtPrefix = New CybeVia.KPTextBox()
        Me.txtSuffix = New CybeVia.KPTextBox()
        Me.txtStartingNumber = New CybeVia.KPTextBox()
        Me.txtFixLength = New CybeVia.KPTextBox()
        Me.txtTotalLength = New CybeVia.KPTextBox()
        Me.txtPadChr = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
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
        Me.PictureBox1.Size = New System.Drawing.Size(499, 468)
        Me.PictureBox1.TabIndex = 15386
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(499, 21)
        Me.lblp.TabIndex = 15393
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 447)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(499, 21)
        Me.PictureBottom.TabIndex = 15395
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(2, 448)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(494, 19)
        Me.lblBottom.TabIndex = 15396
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
        Me.lblTitle.Size = New System.Drawing.Size(495, 17)
        Me.lblTitle.TabIndex = 15397
        Me.lblTitle.Text = "Bundle ID Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(476, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15398
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(299, 162)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 16)
        Me.Label6.TabIndex = 15435
        Me.Label6.Text = "Padding Char"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 16)
        Me.Label7.TabIndex = 15434
        Me.Label7.Text = "Total Length"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 15433
        Me.Label3.Text = "Fix Length"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 15432
        Me.Label2.Text = "Starting Number"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(299, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 16)
        Me.Label1.TabIndex = 15431
        Me.Label1.Text = "Suffix"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 16)
        Me.Label5.TabIndex = 15430
        Me.Label5.Text = "Prefix"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(204, 421)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 20
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(171, 16)
        Me.Label8.TabIndex = 15437
        Me.Label8.Text = "Mode of Bundle Numbering"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(188, 16)
        Me.Label9.TabIndex = 15439
        Me.Label9.Text = "Maintain Unique Id for Bundles"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(7, 263)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(120, 16)
        Me.Label31.TabIndex = 15467
        Me.Label31.Text = "Sale Price 3 Name"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(7, 237)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(120, 16)
        Me.Label30.TabIndex = 15466
        Me.Label30.Text = "Sale Price 2 Name"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Enabled = False
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(7, 212)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(120, 16)
        Me.Label29.TabIndex = 15465
        Me.Label29.Text = "Sale Price 1 Name"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 340)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(151, 16)
        Me.Label10.TabIndex = 15464
        Me.Label10.Text = "Maintain Bundle Markup"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(7, 313)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(158, 16)
        Me.Label11.TabIndex = 15463
        Me.Label11.Text = "Maintain Bundle Discount"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(422, 187)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 16)
        Me.Label12.TabIndex = 15462
        Me.Label12.Text = "(Max. 3)"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(236, 187)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(149, 16)
        Me.Label13.TabIndex = 15461
        Me.Label13.Text = "No. of Price Fields Req."
        Me.Label13.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 185)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 16)
        Me.Label14.TabIndex = 15460
        Me.Label14.Text = "Maintain Sales Price"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 288)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 16)
        Me.Label15.TabIndex = 15459
        Me.Label15.Text = "Maintain MRP"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 367)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(178, 16)
        Me.Label16.TabIndex = 15469
        Me.Label16.Text = "Maintain Bundle Wise Image"
        '
        'cmdBrowseItm
        '
        Me.cmdBrowseItm.Location = New System.Drawing.Point(402, 388)
        Me.cmdBrowseItm.Name = "cmdBrowseItm"
        Me.cmdBrowseItm.Size = New System.Drawing.Size(93, 23)
        Me.cmdBrowseItm.TabIndex = 18
        Me.cmdBrowseItm.Text = "Browse"
        Me.cmdBrowseItm.UseVisualStyleBackColor = True
        Me.cmdBrowseItm.Visible = False
        '
        'lblitmFolder
        '
        Me.lblitmFolder.AutoSize = True
        Me.lblitmFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblitmFolder.Location = New System.Drawing.Point(7, 388)
        Me.lblitmFolder.Name = "lblitmFolder"
        Me.lblitmFolder.Size = New System.Drawing.Size(88, 16)
        Me.lblitmFolder.TabIndex = 15472
        Me.lblitmFolder.Text = "Image Folder"
        Me.lblitmFolder.Visible = False
        '
        'txtItmImgFloder
        '
        Me.txtItmImgFloder.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmImgFloder.Location = New System.Drawing.Point(101, 388)
        Me.txtItmImgFloder.Name = "txtItmImgFloder"
        Me.txtItmImgFloder.Size = New System.Drawing.Size(299, 22)
        Me.txtItmImgFloder.TabIndex = 18
        Me.txtItmImgFloder.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmImgFloder.TextControl = ""
        Me.txtItmImgFloder.TextDecimalLen = 2
        Me.txtItmImgFloder.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmImgFloder.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmImgFloder.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmImgFloder.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmImgFloder.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItmImgFloder.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmImgFloder.TextMaxLength = 0
        Me.txtItmImgFloder.TextPasswordChar = Nothing
        Me.txtItmImgFloder.Visible = False
        '
        'txtBundleImage
        '
        Me.txtBundleImage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBundleImage.Location = New System.Drawing.Point(204, 363)
        Me.txtBundleImage.Name = "txtBundleImage"
        Me.txtBundleImage.Size = New System.Drawing.Size(22, 22)
        Me.txtBundleImage.TabIndex = 17
        Me.txtBundleImage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBundleImage.TextControl = "N"
        Me.txtBundleImage.TextDecimalLen = 2
        Me.txtBundleImage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBundleImage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBundleImage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBundleImage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBundleImage.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBundleImage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBundleImage.TextMaxLength = 0
        Me.txtBundleImage.TextPasswordChar = Nothing
        '
        'txtSP3Name
        '
        Me.txtSP3Name.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP3Name.Location = New System.Drawing.Point(204, 260)
        Me.txtSP3Name.Name = "txtSP3Name"
        Me.txtSP3Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP3Name.TabIndex = 13
        Me.txtSP3Name.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSP3Name.TextControl = "Sale Price 3"
        Me.txtSP3Name.TextDecimalLen = 2
        Me.txtSP3Name.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSP3Name.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSP3Name.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP3Name.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSP3Name.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSP3Name.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSP3Name.TextMaxLength = 20
        Me.txtSP3Name.TextPasswordChar = Nothing
        Me.txtSP3Name.Visible = False
        '
        'txtSP2Name
        '
        Me.txtSP2Name.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP2Name.Location = New System.Drawing.Point(204, 234)
        Me.txtSP2Name.Name = "txtSP2Name"
        Me.txtSP2Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP2Name.TabIndex = 12
        Me.txtSP2Name.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSP2Name.TextControl = "Sale Price 2"
        Me.txtSP2Name.TextDecimalLen = 2
        Me.txtSP2Name.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSP2Name.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSP2Name.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP2Name.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSP2Name.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSP2Name.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSP2Name.TextMaxLength = 20
        Me.txtSP2Name.TextPasswordChar = Nothing
        Me.txtSP2Name.Visible = False
        '
        'txtSP1Name
        '
        Me.txtSP1Name.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP1Name.Location = New System.Drawing.Point(204, 209)
        Me.txtSP1Name.Name = "txtSP1Name"
        Me.txtSP1Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP1Name.TabIndex = 11
        Me.txtSP1Name.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSP1Name.TextControl = "Sale Price 1"
        Me.txtSP1Name.TextDecimalLen = 2
        Me.txtSP1Name.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSP1Name.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSP1Name.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP1Name.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSP1Name.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSP1Name.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSP1Name.TextMaxLength = 20
        Me.txtSP1Name.TextPasswordChar = Nothing
        Me.txtSP1Name.Visible = False
        '
        'txtBundleMarkup
        '
        Me.txtBundleMarkup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBundleMarkup.Location = New System.Drawing.Point(204, 336)
        Me.txtBundleMarkup.Name = "txtBundleMarkup"
        Me.txtBundleMarkup.Size = New System.Drawing.Size(22, 22)
        Me.txtBundleMarkup.TabIndex = 16
        Me.txtBundleMarkup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBundleMarkup.TextControl = "N"
        Me.txtBundleMarkup.TextDecimalLen = 2
        Me.txtBundleMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBundleMarkup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBundleMarkup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBundleMarkup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBundleMarkup.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBundleMarkup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBundleMarkup.TextMaxLength = 0
        Me.txtBundleMarkup.TextPasswordChar = Nothing
        '
        'txtBundleDiscount
        '
        Me.txtBundleDiscount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBundleDiscount.Location = New System.Drawing.Point(204, 310)
        Me.txtBundleDiscount.Name = "txtBundleDiscount"
        Me.txtBundleDiscount.Size = New System.Drawing.Size(22, 22)
        Me.txtBundleDiscount.TabIndex = 15
        Me.txtBundleDiscount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBundleDiscount.TextControl = "N"
        Me.txtBundleDiscount.TextDecimalLen = 2
        Me.txtBundleDiscount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBundleDiscount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBundleDiscount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBundleDiscount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBundleDiscount.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBundleDiscount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBundleDiscount.TextMaxLength = 0
        Me.txtBundleDiscount.TextPasswordChar = Nothing
        '
        'txtPriceFld
        '
        Me.txtPriceFld.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPriceFld.Location = New System.Drawing.Point(395, 184)
        Me.txtPriceFld.Name = "txtPriceFld"
        Me.txtPriceFld.Size = New System.Drawing.Size(22, 22)
        Me.txtPriceFld.TabIndex = 10
        Me.txtPriceFld.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPriceFld.TextControl = "1"
        Me.txtPriceFld.TextDecimalLen = 2
        Me.txtPriceFld.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPriceFld.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPriceFld.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPriceFld.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPriceFld.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtPriceFld.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPriceFld.TextMaxLength = 1
        Me.txtPriceFld.TextPasswordChar = Nothing
        Me.txtPriceFld.Visible = False
        '
        'txtMaintSalePrice
        '
        Me.txtMaintSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintSalePrice.Location = New System.Drawing.Point(204, 182)
        Me.txtMaintSalePrice.Name = "txtMaintSalePrice"
        Me.txtMaintSalePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintSalePrice.TabIndex = 9
        Me.txtMaintSalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintSalePrice.TextControl = "N"
        Me.txtMaintSalePrice.TextDecimalLen = 2
        Me.txtMaintSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintSalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintSalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintSalePrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintSalePrice.TextMaxLength = 0
        Me.txtMaintSalePrice.TextPasswordChar = Nothing
        '
        'txtMaintMRP
        '
        Me.txtMaintMRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintMRP.Location = New System.Drawing.Point(204, 285)
        Me.txtMaintMRP.Name = "txtMaintMRP"
        Me.txtMaintMRP.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintMRP.TabIndex = 14
        Me.txtMaintMRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintMRP.TextControl = "N"
        Me.txtMaintMRP.TextDecimalLen = 2
        Me.txtMaintMRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintMRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintMRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintMRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintMRP.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintMRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintMRP.TextMaxLength = 0
        Me.txtMaintMRP.TextPasswordChar = Nothing
        '
        'txtMaintainID
        '
        Me.txtMaintainID.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintainID.Location = New System.Drawing.Point(205, 26)
        Me.txtMaintainID.Name = "txtMaintainID"
        Me.txtMaintainID.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintainID.TabIndex = 0
        Me.txtMaintainID.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintainID.TextControl = "N"
        Me.txtMaintainID.TextDecimalLen = 2
        Me.txtMaintainID.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainID.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintainID.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainID.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintainID.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainID.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainID.TextMaxLength = 0
        Me.txtMaintainID.TextPasswordChar = Nothing
        '
        'txtModeBundle
        '
        Me.txtModeBundle.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModeBundle.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtModeBundle.Location = New System.Drawing.Point(204, 51)
        Me.txtModeBundle.Name = "txtModeBundle"
        Me.txtModeBundle.Size = New System.Drawing.Size(209, 22)
        Me.txtModeBundle.TabIndex = 2
        Me.txtModeBundle.TextControl = ""
        Me.txtModeBundle.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtModeBundle.TextListHeight = 114
        '
        'txtPrefix
        '
        Me.txtPrefix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrefix.Location = New System.Drawing.Point(204, 81)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(88, 22)
        Me.txtPrefix.TabIndex = 3
        Me.txtPrefix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrefix.TextControl = ""
        Me.txtPrefix.TextDecimalLen = 2
        Me.txtPrefix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrefix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrefix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrefix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrefix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrefix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrefix.TextMaxLength = 0
        Me.txtPrefix.TextPasswordChar = Nothing
        '
        'txtSuffix
        '
        Me.txtSuffix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSuffix.Location = New System.Drawing.Point(394, 81)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(88, 22)
        Me.txtSuffix.TabIndex = 4
        Me.txtSuffix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSuffix.TextControl = ""
        Me.txtSuffix.TextDecimalLen = 2
        Me.txtSuffix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSuffix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSuffix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSuffix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSuffix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSuffix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSuffix.TextMaxLength = 0
        Me.txtSuffix.TextPasswordChar = Nothing
        '
        'txtStartingNumber
        '
        Me.txtStartingNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStartingNumber.Location = New System.Drawing.Point(204, 106)
        Me.txtStartingNumber.Name = "txtStartingNumber"
        Me.txtStartingNumber.Size = New System.Drawing.Size(88, 22)
        Me.txtStartingNumber.TabIndex = 5
        Me.txtStartingNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStartingNumber.TextControl = "1"
        Me.txtStartingNumber.TextDecimalLen = 2
        Me.txtStartingNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStartingNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStartingNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStartingNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStartingNumber.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtStartingNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStartingNumber.TextMaxLength = 0
        Me.txtStartingNumber.TextPasswordChar = Nothing
        '
        'txtFixLength
        '
        Me.txtFixLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFixLength.Location = New System.Drawing.Point(204, 131)
        Me.txtFixLength.Name = "txtFixLength"
        Me.txtFixLength.Size = New System.Drawing.Size(22, 22)
        Me.txtFixLength.TabIndex = 6
        Me.txtFixLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFixLength.TextControl = "N"
        Me.txtFixLength.TextDecimalLen = 2
        Me.txtFixLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFixLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFixLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFixLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFixLength.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFixLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFixLength.TextMaxLength = 0
        Me.txtFixLength.TextPasswordChar = Nothing
        '
        'txtTotalLength
        '
        Me.txtTotalLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTotalLength.Location = New System.Drawing.Point(204, 157)
        Me.txtTotalLength.Name = "txtTotalLength"
        Me.txtTotalLength.Size = New System.Drawing.Size(88, 22)
        Me.txtTotalLength.TabIndex = 7
        Me.txtTotalLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTotalLength.TextControl = "4"
        Me.txtTotalLength.TextDecimalLen = 2
        Me.txtTotalLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTotalLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTotalLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTotalLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTotalLength.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtTotalLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTotalLength.TextMaxLength = 0
        Me.txtTotalLength.TextPasswordChar = Nothing
        Me.txtTotalLength.Visible = False
        '
        'txtPadChr
        '
        Me.txtPadChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPadChr.Location = New System.Drawing.Point(394, 159)
        Me.txtPadChr.Name = "txtPadChr"
        Me.txtPadChr.Size = New System.Drawing.Size(88, 22)
        Me.txtPadChr.TabIndex = 8
        Me.txtPadChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPadChr.TextControl = "0"
        Me.txtPadChr.TextDecimalLen = 2
        Me.txtPadChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPadChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPadChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPadChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPadChr.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtPadChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPadChr.TextMaxLength = 1
        Me.txtPadChr.TextPasswordChar = Nothing
        Me.txtPadChr.Visible = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(339, 26)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(143, 22)
        Me.KpTextBox1.TabIndex = 1
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "Bundle"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        Me.KpTextBox1.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Enabled = False
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(242, 29)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 16)
        Me.Label17.TabIndex = 15474
        Me.Label17.Text = "Display Name"
        '
        'frmConfigBundleID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 468)
        Me.Controls.Add(Me.txtMaintainID)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.txtModeBundle)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.txtSuffix)
        Me.Controls.Add(Me.txtStartingNumber)
        Me.Controls.Add(Me.txtFixLength)
        Me.Controls.Add(Me.txtTotalLength)
        Me.Controls.Add(Me.txtPadChr)
        Me.Controls.Add(Me.txtMaintSalePrice)
        Me.Controls.Add(Me.txtPriceFld)
        Me.Controls.Add(Me.txtSP1Name)
        Me.Controls.Add(Me.txtSP2Name)
        Me.Controls.Add(Me.txtSP3Name)
        Me.Controls.Add(Me.txtMaintMRP)
        Me.Controls.Add(Me.txtBundleDiscount)
        Me.Controls.Add(Me.txtBundleMarkup)
        Me.Controls.Add(Me.txtBundleImage)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtItmImgFloder)
        Me.Controls.Add(Me.cmdBrowseItm)
        Me.Controls.Add(Me.lblitmFolder)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigBundleID"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigBundleID"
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
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPadChr As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTotalLength As CybeVia.KPTextBox
    Friend WithEvents txtFixLength As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartingNumber As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPrefix As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtModeBundle As CybeVia.KPListDefault
    Friend WithEvents txtMaintainID As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSP3Name As CybeVia.KPTextBox
    Friend WithEvents txtSP2Name As CybeVia.KPTextBox
    Friend WithEvents txtSP1Name As CybeVia.KPTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtBundleMarkup As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBundleDiscount As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPriceFld As CybeVia.KPTextBox
    Friend WithEvents txtMaintSalePrice As CybeVia.KPTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMaintMRP As CybeVia.KPTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtBundleImage As CybeVia.KPTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowseItm As System.Windows.Forms.Button
    Friend WithEvents lblitmFolder As System.Windows.Forms.Label
    Friend WithEvents txtItmImgFloder As CybeVia.KPTextBox
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
End Class
