<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigItemSerialNo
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
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblAltSubQty = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdSalesMan = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.txtImagePath = New CybeVia.KPTextBox
        Me.txtSerialNoConfig = New CybeVia.KPTextBox
        Me.txtOutwardDateSorting = New CybeVia.KPTextBox
        Me.txtMaintainImage = New CybeVia.KPTextBox
        Me.txtOutwardDates = New CybeVia.KPTextBox
        Me.KpTextBox1 = New CybeVia.KPTextBox
        Me.txtPriceFld = New CybeVia.KPTextBox
        Me.txtNameSupplier = New CybeVia.KPTextBox
        Me.txtDateSrNoReceive = New CybeVia.KPTextBox
        Me.txtAutoGenerate = New CybeVia.KPTextBox
        Me.txtDescription = New CybeVia.KPTextBox
        Me.txtAltSubQty = New CybeVia.KPTextBox
        Me.txtPurchRowCursorSett = New CybeVia.KPListDefault
        Me.txtSaleRowCursorSett = New CybeVia.KPListDefault
        Me.txtCarryFY = New CybeVia.KPTextBox
        Me.txtEnforceFullQty = New CybeVia.KPTextBox
        Me.txtPickSrNoMC = New CybeVia.KPTextBox
        Me.txtMrp = New CybeVia.KPTextBox
        Me.txtSalePrice = New CybeVia.KPTextBox
        Me.txtInstallation = New CybeVia.KPTextBox
        Me.txtSrNoWarranty = New CybeVia.KPTextBox
        Me.txtSP3Name = New CybeVia.KPTextBox
        Me.txtSP2Name = New CybeVia.KPTextBox
        Me.txtSP1Name = New CybeVia.KPTextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtPromptSalePrice = New CybeVia.KPTextBox
        Me.Label21 = New System.Windows.Forms.Label
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 356)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(297, 16)
        Me.Label11.TabIndex = 15321
        Me.Label11.Text = "Carry Negative Serial Number's to Next Fin. Year"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 331)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(321, 16)
        Me.Label10.TabIndex = 15320
        Me.Label10.Text = "In Sales Vch After Serial No. Cursor Should Focus On"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 306)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(343, 16)
        Me.Label9.TabIndex = 15319
        Me.Label9.Text = "In Purchase Vch After Serial No. Cursor Should Focus On"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 281)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(265, 16)
        Me.Label8.TabIndex = 15318
        Me.Label8.Text = "Enforce Full Qty Allocation in Serial Number"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 256)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(329, 16)
        Me.Label7.TabIndex = 15317
        Me.Label7.Text = "Allow to Change Automatic Generated Serial Numbers"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(209, 16)
        Me.Label6.TabIndex = 15316
        Me.Label6.Text = "Maintain MRP With Serial Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(248, 16)
        Me.Label5.TabIndex = 15315
        Me.Label5.Text = "Maintain Sales Price With Serial Number"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 406)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(198, 16)
        Me.Label4.TabIndex = 15314
        Me.Label4.Text = "Maintain Installation Details also"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(275, 16)
        Me.Label2.TabIndex = 15313
        Me.Label2.Text = "Maintain Item Serial Number Description also"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 381)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(261, 16)
        Me.Label1.TabIndex = 15312
        Me.Label1.Text = "Maintain Item Serial Number Warranty also"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(345, 613)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 25
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(50, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(658, 18)
        Me.lblTitle.TabIndex = 15310
        Me.lblTitle.Text = "Item Serial Number Detail Options"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(767, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15309
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(1, 1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(788, 21)
        Me.lblp.TabIndex = 15308
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(17, 638)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(761, 19)
        Me.lblBottom.TabIndex = 15384
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 637)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(790, 21)
        Me.PictureBottom.TabIndex = 15383
        Me.PictureBottom.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(790, 658)
        Me.PictureBox1.TabIndex = 15382
        Me.PictureBox1.TabStop = False
        '
        'lblAltSubQty
        '
        Me.lblAltSubQty.AutoSize = True
        Me.lblAltSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltSubQty.Location = New System.Drawing.Point(5, 181)
        Me.lblAltSubQty.Name = "lblAltSubQty"
        Me.lblAltSubQty.Size = New System.Drawing.Size(315, 16)
        Me.lblAltSubQty.TabIndex = 15386
        Me.lblAltSubQty.Text = "Maintain Alt. and Sub Quantities With  Serial Number"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(5, 231)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(335, 16)
        Me.Label12.TabIndex = 15388
        Me.Label12.Text = "Auto Generated Countinuied Serial Number for All Items"
        '
        'cmdSalesMan
        '
        Me.cmdSalesMan.Location = New System.Drawing.Point(380, 203)
        Me.cmdSalesMan.Name = "cmdSalesMan"
        Me.cmdSalesMan.Size = New System.Drawing.Size(93, 23)
        Me.cmdSalesMan.TabIndex = 15389
        Me.cmdSalesMan.Text = "Configure"
        Me.cmdSalesMan.UseVisualStyleBackColor = True
        Me.cmdSalesMan.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(380, 228)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 15390
        Me.Button1.Text = "Configure"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 432)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(217, 16)
        Me.Label13.TabIndex = 15392
        Me.Label13.Text = "Maintain Date of Serial No Receive"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(5, 458)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(165, 16)
        Me.Label14.TabIndex = 15394
        Me.Label14.Text = "Maintain Name of Supplier"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(595, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 15406
        Me.Label3.Text = "(Max. 3)"
        Me.Label3.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(409, 30)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(149, 16)
        Me.Label15.TabIndex = 15405
        Me.Label15.Text = "No. of Price Fields Req."
        Me.Label15.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(5, 484)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(268, 16)
        Me.Label16.TabIndex = 15408
        Me.Label16.Text = "Enable Date Wise Pricing for Serial Number"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 510)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(311, 16)
        Me.Label17.TabIndex = 15410
        Me.Label17.Text = "In Outward Vch Show Serial No Upto voucher dates"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(5, 556)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(195, 16)
        Me.Label18.TabIndex = 15411
        Me.Label18.Text = "Maintain Serial No. Wise Image"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(4, 535)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(324, 16)
        Me.Label19.TabIndex = 15413
        Me.Label19.Text = "Serial No. Sorting on FIFO Basis in Outward Vouchers"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(381, 583)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 15432
        Me.Button2.Text = "Configure"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(4, 583)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(229, 16)
        Me.Label25.TabIndex = 15431
        Me.Label25.Text = "Configure the Serial No Entry Window"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(724, 555)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(53, 23)
        Me.Button3.TabIndex = 1000
        Me.Button3.Text = "Path"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'txtImagePath
        '
        Me.txtImagePath.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtImagePath.Location = New System.Drawing.Point(381, 556)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.Size = New System.Drawing.Size(337, 22)
        Me.txtImagePath.TabIndex = 23
        Me.txtImagePath.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtImagePath.TextControl = ""
        Me.txtImagePath.TextDecimalLen = 2
        Me.txtImagePath.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImagePath.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImagePath.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImagePath.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtImagePath.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImagePath.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImagePath.TextMaxLength = 0
        Me.txtImagePath.TextPasswordChar = Nothing
        Me.txtImagePath.Visible = False
        '
        'txtSerialNoConfig
        '
        Me.txtSerialNoConfig.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSerialNoConfig.Location = New System.Drawing.Point(350, 583)
        Me.txtSerialNoConfig.Name = "txtSerialNoConfig"
        Me.txtSerialNoConfig.Size = New System.Drawing.Size(22, 22)
        Me.txtSerialNoConfig.TabIndex = 24
        Me.txtSerialNoConfig.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSerialNoConfig.TextControl = "N"
        Me.txtSerialNoConfig.TextDecimalLen = 2
        Me.txtSerialNoConfig.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSerialNoConfig.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSerialNoConfig.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSerialNoConfig.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSerialNoConfig.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSerialNoConfig.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSerialNoConfig.TextMaxLength = 0
        Me.txtSerialNoConfig.TextPasswordChar = Nothing
        '
        'txtOutwardDateSorting
        '
        Me.txtOutwardDateSorting.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOutwardDateSorting.Location = New System.Drawing.Point(350, 532)
        Me.txtOutwardDateSorting.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtOutwardDateSorting.Name = "txtOutwardDateSorting"
        Me.txtOutwardDateSorting.Size = New System.Drawing.Size(22, 22)
        Me.txtOutwardDateSorting.TabIndex = 21
        Me.txtOutwardDateSorting.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOutwardDateSorting.TextControl = "N"
        Me.txtOutwardDateSorting.TextDecimalLen = 2
        Me.txtOutwardDateSorting.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOutwardDateSorting.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOutwardDateSorting.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOutwardDateSorting.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOutwardDateSorting.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOutwardDateSorting.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOutwardDateSorting.TextMaxLength = 0
        Me.txtOutwardDateSorting.TextPasswordChar = Nothing
        '
        'txtMaintainImage
        '
        Me.txtMaintainImage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintainImage.Location = New System.Drawing.Point(350, 556)
        Me.txtMaintainImage.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtMaintainImage.Name = "txtMaintainImage"
        Me.txtMaintainImage.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintainImage.TabIndex = 22
        Me.txtMaintainImage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintainImage.TextControl = "N"
        Me.txtMaintainImage.TextDecimalLen = 2
        Me.txtMaintainImage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainImage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintainImage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainImage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintainImage.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainImage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainImage.TextMaxLength = 0
        Me.txtMaintainImage.TextPasswordChar = Nothing
        '
        'txtOutwardDates
        '
        Me.txtOutwardDates.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOutwardDates.Location = New System.Drawing.Point(351, 507)
        Me.txtOutwardDates.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtOutwardDates.Name = "txtOutwardDates"
        Me.txtOutwardDates.Size = New System.Drawing.Size(22, 22)
        Me.txtOutwardDates.TabIndex = 20
        Me.txtOutwardDates.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOutwardDates.TextControl = "N"
        Me.txtOutwardDates.TextDecimalLen = 2
        Me.txtOutwardDates.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOutwardDates.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOutwardDates.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOutwardDates.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOutwardDates.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOutwardDates.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOutwardDates.TextMaxLength = 0
        Me.txtOutwardDates.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(351, 481)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(22, 22)
        Me.KpTextBox1.TabIndex = 19
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'txtPriceFld
        '
        Me.txtPriceFld.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPriceFld.Location = New System.Drawing.Point(568, 27)
        Me.txtPriceFld.Name = "txtPriceFld"
        Me.txtPriceFld.Size = New System.Drawing.Size(22, 22)
        Me.txtPriceFld.TabIndex = 1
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
        'txtNameSupplier
        '
        Me.txtNameSupplier.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNameSupplier.Location = New System.Drawing.Point(351, 455)
        Me.txtNameSupplier.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNameSupplier.Name = "txtNameSupplier"
        Me.txtNameSupplier.Size = New System.Drawing.Size(22, 22)
        Me.txtNameSupplier.TabIndex = 18
        Me.txtNameSupplier.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNameSupplier.TextControl = "N"
        Me.txtNameSupplier.TextDecimalLen = 2
        Me.txtNameSupplier.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNameSupplier.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNameSupplier.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNameSupplier.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNameSupplier.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNameSupplier.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNameSupplier.TextMaxLength = 0
        Me.txtNameSupplier.TextPasswordChar = Nothing
        '
        'txtDateSrNoReceive
        '
        Me.txtDateSrNoReceive.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDateSrNoReceive.Location = New System.Drawing.Point(351, 429)
        Me.txtDateSrNoReceive.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDateSrNoReceive.Name = "txtDateSrNoReceive"
        Me.txtDateSrNoReceive.Size = New System.Drawing.Size(22, 22)
        Me.txtDateSrNoReceive.TabIndex = 17
        Me.txtDateSrNoReceive.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDateSrNoReceive.TextControl = "N"
        Me.txtDateSrNoReceive.TextDecimalLen = 2
        Me.txtDateSrNoReceive.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDateSrNoReceive.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDateSrNoReceive.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDateSrNoReceive.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDateSrNoReceive.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDateSrNoReceive.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDateSrNoReceive.TextMaxLength = 0
        Me.txtDateSrNoReceive.TextPasswordChar = Nothing
        '
        'txtAutoGenerate
        '
        Me.txtAutoGenerate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoGenerate.Location = New System.Drawing.Point(350, 228)
        Me.txtAutoGenerate.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtAutoGenerate.Name = "txtAutoGenerate"
        Me.txtAutoGenerate.Size = New System.Drawing.Size(22, 22)
        Me.txtAutoGenerate.TabIndex = 9
        Me.txtAutoGenerate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoGenerate.TextControl = "N"
        Me.txtAutoGenerate.TextDecimalLen = 2
        Me.txtAutoGenerate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoGenerate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoGenerate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoGenerate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoGenerate.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoGenerate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoGenerate.TextMaxLength = 0
        Me.txtAutoGenerate.TextPasswordChar = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(350, 203)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(22, 22)
        Me.txtDescription.TabIndex = 8
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = "N"
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 0
        Me.txtDescription.TextPasswordChar = Nothing
        '
        'txtAltSubQty
        '
        Me.txtAltSubQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltSubQty.Location = New System.Drawing.Point(350, 178)
        Me.txtAltSubQty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtAltSubQty.Name = "txtAltSubQty"
        Me.txtAltSubQty.Size = New System.Drawing.Size(22, 22)
        Me.txtAltSubQty.TabIndex = 7
        Me.txtAltSubQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltSubQty.TextControl = "N"
        Me.txtAltSubQty.TextDecimalLen = 2
        Me.txtAltSubQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltSubQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltSubQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltSubQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltSubQty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAltSubQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltSubQty.TextMaxLength = 0
        Me.txtAltSubQty.TextPasswordChar = Nothing
        '
        'txtPurchRowCursorSett
        '
        Me.txtPurchRowCursorSett.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurchRowCursorSett.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPurchRowCursorSett.Location = New System.Drawing.Point(351, 303)
        Me.txtPurchRowCursorSett.Name = "txtPurchRowCursorSett"
        Me.txtPurchRowCursorSett.Size = New System.Drawing.Size(139, 22)
        Me.txtPurchRowCursorSett.TabIndex = 12
        Me.txtPurchRowCursorSett.TextControl = ""
        Me.txtPurchRowCursorSett.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPurchRowCursorSett.TextListHeight = 114
        '
        'txtSaleRowCursorSett
        '
        Me.txtSaleRowCursorSett.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleRowCursorSett.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSaleRowCursorSett.Location = New System.Drawing.Point(351, 328)
        Me.txtSaleRowCursorSett.Name = "txtSaleRowCursorSett"
        Me.txtSaleRowCursorSett.Size = New System.Drawing.Size(139, 22)
        Me.txtSaleRowCursorSett.TabIndex = 13
        Me.txtSaleRowCursorSett.TextControl = ""
        Me.txtSaleRowCursorSett.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleRowCursorSett.TextListHeight = 114
        '
        'txtCarryFY
        '
        Me.txtCarryFY.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCarryFY.Location = New System.Drawing.Point(351, 353)
        Me.txtCarryFY.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCarryFY.Name = "txtCarryFY"
        Me.txtCarryFY.Size = New System.Drawing.Size(22, 22)
        Me.txtCarryFY.TabIndex = 14
        Me.txtCarryFY.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCarryFY.TextControl = "N"
        Me.txtCarryFY.TextDecimalLen = 2
        Me.txtCarryFY.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCarryFY.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCarryFY.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCarryFY.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCarryFY.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCarryFY.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCarryFY.TextMaxLength = 0
        Me.txtCarryFY.TextPasswordChar = Nothing
        '
        'txtEnforceFullQty
        '
        Me.txtEnforceFullQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnforceFullQty.Location = New System.Drawing.Point(350, 278)
        Me.txtEnforceFullQty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnforceFullQty.Name = "txtEnforceFullQty"
        Me.txtEnforceFullQty.Size = New System.Drawing.Size(22, 22)
        Me.txtEnforceFullQty.TabIndex = 11
        Me.txtEnforceFullQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnforceFullQty.TextControl = "N"
        Me.txtEnforceFullQty.TextDecimalLen = 2
        Me.txtEnforceFullQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnforceFullQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnforceFullQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnforceFullQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnforceFullQty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnforceFullQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnforceFullQty.TextMaxLength = 0
        Me.txtEnforceFullQty.TextPasswordChar = Nothing
        '
        'txtPickSrNoMC
        '
        Me.txtPickSrNoMC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPickSrNoMC.Location = New System.Drawing.Point(350, 253)
        Me.txtPickSrNoMC.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtPickSrNoMC.Name = "txtPickSrNoMC"
        Me.txtPickSrNoMC.Size = New System.Drawing.Size(22, 22)
        Me.txtPickSrNoMC.TabIndex = 10
        Me.txtPickSrNoMC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPickSrNoMC.TextControl = "N"
        Me.txtPickSrNoMC.TextDecimalLen = 2
        Me.txtPickSrNoMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPickSrNoMC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPickSrNoMC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickSrNoMC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPickSrNoMC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPickSrNoMC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPickSrNoMC.TextMaxLength = 0
        Me.txtPickSrNoMC.TextPasswordChar = Nothing
        '
        'txtMrp
        '
        Me.txtMrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMrp.Location = New System.Drawing.Point(350, 153)
        Me.txtMrp.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtMrp.Name = "txtMrp"
        Me.txtMrp.Size = New System.Drawing.Size(22, 22)
        Me.txtMrp.TabIndex = 6
        Me.txtMrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMrp.TextControl = "N"
        Me.txtMrp.TextDecimalLen = 2
        Me.txtMrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMrp.TextMaxLength = 0
        Me.txtMrp.TextPasswordChar = Nothing
        '
        'txtSalePrice
        '
        Me.txtSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice.Location = New System.Drawing.Point(350, 27)
        Me.txtSalePrice.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtSalePrice.TabIndex = 0
        Me.txtSalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSalePrice.TextControl = "N"
        Me.txtSalePrice.TextDecimalLen = 2
        Me.txtSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalePrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalePrice.TextMaxLength = 0
        Me.txtSalePrice.TextPasswordChar = Nothing
        '
        'txtInstallation
        '
        Me.txtInstallation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInstallation.Location = New System.Drawing.Point(351, 403)
        Me.txtInstallation.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtInstallation.Name = "txtInstallation"
        Me.txtInstallation.Size = New System.Drawing.Size(22, 22)
        Me.txtInstallation.TabIndex = 16
        Me.txtInstallation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInstallation.TextControl = "N"
        Me.txtInstallation.TextDecimalLen = 2
        Me.txtInstallation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInstallation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInstallation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInstallation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInstallation.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInstallation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInstallation.TextMaxLength = 0
        Me.txtInstallation.TextPasswordChar = Nothing
        '
        'txtSrNoWarranty
        '
        Me.txtSrNoWarranty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSrNoWarranty.Location = New System.Drawing.Point(351, 378)
        Me.txtSrNoWarranty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSrNoWarranty.Name = "txtSrNoWarranty"
        Me.txtSrNoWarranty.Size = New System.Drawing.Size(22, 22)
        Me.txtSrNoWarranty.TabIndex = 15
        Me.txtSrNoWarranty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSrNoWarranty.TextControl = "N"
        Me.txtSrNoWarranty.TextDecimalLen = 2
        Me.txtSrNoWarranty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSrNoWarranty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSrNoWarranty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSrNoWarranty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSrNoWarranty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSrNoWarranty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSrNoWarranty.TextMaxLength = 0
        Me.txtSrNoWarranty.TextPasswordChar = Nothing
        '
        'txtSP3Name
        '
        Me.txtSP3Name.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP3Name.Location = New System.Drawing.Point(350, 103)
        Me.txtSP3Name.Name = "txtSP3Name"
        Me.txtSP3Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP3Name.TabIndex = 4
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
        Me.txtSP2Name.Location = New System.Drawing.Point(350, 77)
        Me.txtSP2Name.Name = "txtSP2Name"
        Me.txtSP2Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP2Name.TabIndex = 3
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
        Me.txtSP1Name.Location = New System.Drawing.Point(350, 52)
        Me.txtSP1Name.Name = "txtSP1Name"
        Me.txtSP1Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP1Name.TabIndex = 2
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
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(5, 106)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(120, 16)
        Me.Label31.TabIndex = 15444
        Me.Label31.Text = "Sale Price 3 Name"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(5, 80)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(120, 16)
        Me.Label30.TabIndex = 15443
        Me.Label30.Text = "Sale Price 2 Name"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Enabled = False
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(5, 55)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(120, 16)
        Me.Label29.TabIndex = 15442
        Me.Label29.Text = "Sale Price 1 Name"
        '
        'txtPromptSalePrice
        '
        Me.txtPromptSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromptSalePrice.Location = New System.Drawing.Point(350, 127)
        Me.txtPromptSalePrice.Name = "txtPromptSalePrice"
        Me.txtPromptSalePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtPromptSalePrice.TabIndex = 5
        Me.txtPromptSalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromptSalePrice.TextControl = "N"
        Me.txtPromptSalePrice.TextDecimalLen = 2
        Me.txtPromptSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromptSalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromptSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromptSalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromptSalePrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromptSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromptSalePrice.TextMaxLength = 0
        Me.txtPromptSalePrice.TextPasswordChar = Nothing
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 130)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(236, 16)
        Me.Label21.TabIndex = 15454
        Me.Label21.Text = "Prompt to Select Price List in Vouchers"
        '
        'frmConfigItemSerialNo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 658)
        Me.Controls.Add(Me.txtPromptSalePrice)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtSP3Name)
        Me.Controls.Add(Me.txtSP2Name)
        Me.Controls.Add(Me.txtSP1Name)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.txtImagePath)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.txtSerialNoConfig)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtOutwardDateSorting)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtMaintainImage)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtOutwardDates)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtPriceFld)
        Me.Controls.Add(Me.txtNameSupplier)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtDateSrNoReceive)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSalesMan)
        Me.Controls.Add(Me.txtAutoGenerate)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtAltSubQty)
        Me.Controls.Add(Me.lblAltSubQty)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.txtPurchRowCursorSett)
        Me.Controls.Add(Me.txtSaleRowCursorSett)
        Me.Controls.Add(Me.txtCarryFY)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtEnforceFullQty)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPickSrNoMC)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtMrp)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSalePrice)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtInstallation)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSrNoWarranty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigItemSerialNo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigItemSerialNo"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtPurchRowCursorSett As KPListDefault
    Friend WithEvents txtSaleRowCursorSett As KPListDefault
    Friend WithEvents txtCarryFY As KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEnforceFullQty As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPickSrNoMC As KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMrp As KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSalePrice As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtInstallation As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSrNoWarranty As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtAltSubQty As KPTextBox
    Friend WithEvents lblAltSubQty As System.Windows.Forms.Label
    Friend WithEvents txtDescription As KPTextBox
    Friend WithEvents txtAutoGenerate As KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdSalesMan As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtDateSrNoReceive As KPTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNameSupplier As KPTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPriceFld As KPTextBox
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtOutwardDates As KPTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtMaintainImage As KPTextBox
    Friend WithEvents txtOutwardDateSorting As KPTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtSerialNoConfig As KPTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtImagePath As KPTextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtSP3Name As KPTextBox
    Friend WithEvents txtSP2Name As KPTextBox
    Friend WithEvents txtSP1Name As KPTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtPromptSalePrice As KPTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
