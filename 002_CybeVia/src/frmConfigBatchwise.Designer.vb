<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigBatchwise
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
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmdBatchConfig = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtSP3Name = New CybeVia.KPTextBox()
        Me.txtSP2Name = New CybeVia.KPTextBox()
        Me.txtSP1Name = New CybeVia.KPTextBox()
        Me.txtMaintainDrug = New CybeVia.KPTextBox()
        Me.txtDrug1 = New CybeVia.KPTextBox()
        Me.txtDrug2 = New CybeVia.KPTextBox()
        Me.txtManuFactureDate = New CybeVia.KPTextBox()
        Me.txtBatchManuDate = New CybeVia.KPListDefault()
        Me.txtExpiryDate = New CybeVia.KPTextBox()
        Me.txtBatchExpiry = New CybeVia.KPListDefault()
        Me.txtRowWisePrice = New CybeVia.KPTextBox()
        Me.txtMaintSalePrice = New CybeVia.KPTextBox()
        Me.txtPriceFld = New CybeVia.KPTextBox()
        Me.txtMaintMRP = New CybeVia.KPTextBox()
        Me.txtBatchDiscount = New CybeVia.KPTextBox()
        Me.txtBatchMarkup = New CybeVia.KPTextBox()
        Me.txtNarration = New CybeVia.KPTextBox()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.txtAllowIssueExpire = New CybeVia.KPListDefault()
        Me.txtWarningShown = New CybeVia.KPTextBox()
        Me.txtAllowNegStk = New CybeVia.KPListDefault()
        Me.txtDisallowNegNextFY = New CybeVia.KPTextBox()
        Me.txtDisallowExpNextFY = New CybeVia.KPTextBox()
        Me.txtShowZeroStk = New CybeVia.KPTextBox()
        Me.txtShowPending = New CybeVia.KPTextBox()
        Me.txtEnforceFullQty = New CybeVia.KPTextBox()
        Me.txtManufactureName = New CybeVia.KPTextBox()
        Me.txtSupplierName = New CybeVia.KPTextBox()
        Me.txtDateWise = New CybeVia.KPTextBox()
        Me.txtPickVchNoIn = New CybeVia.KPTextBox()
        Me.txtBatchConfig = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtPromptSalePrice = New CybeVia.KPTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtAutoGenerate = New CybeVia.KPTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(330, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 16)
        Me.Label19.TabIndex = 15242
        Me.Label19.Text = "Drug Licence 2"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(5, 31)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(140, 16)
        Me.Label18.TabIndex = 15241
        Me.Label18.Text = "Maintain Drug Licence"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(330, 31)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(97, 16)
        Me.Label16.TabIndex = 15239
        Me.Label16.Text = "Drug Licence 1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(700, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(337, 16)
        Me.Label15.TabIndex = 15238
        Me.Label15.Text = "Disallow carrying Expired Batches to next financial year."
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(700, 106)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(252, 16)
        Me.Label14.TabIndex = 15237
        Me.Label14.Text = "Show Pending Batches Till Voucher Date"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 290)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 16)
        Me.Label13.TabIndex = 15236
        Me.Label13.Text = "Maintain MRP"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(5, 156)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(130, 16)
        Me.Label12.TabIndex = 15235
        Me.Label12.Text = "Maintain Sales Price"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(700, 131)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(229, 16)
        Me.Label11.TabIndex = 15234
        Me.Label11.Text = "Enforce Full Qty Allocation to Batches"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(700, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(248, 16)
        Me.Label10.TabIndex = 15233
        Me.Label10.Text = "Show Zero Stock Batches in Append List"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(700, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(328, 16)
        Me.Label9.TabIndex = 15232
        Me.Label9.Text = "Disallow carrying Negative Stock Batches to next year"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 465)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(138, 16)
        Me.Label8.TabIndex = 15231
        Me.Label8.Text = "Allow Negative Stock "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 440)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(231, 16)
        Me.Label7.TabIndex = 15230
        Me.Label7.Text = "Set Warning Days Before Expiry Date"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 415)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(190, 16)
        Me.Label6.TabIndex = 15229
        Me.Label6.Text = "Allow Issue of Expired Batches"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(247, 16)
        Me.Label5.TabIndex = 15228
        Me.Label5.Text = "Maintain Expiry Date With Batch Number"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1142, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15225
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(533, 508)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 60
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(293, 16)
        Me.Label1.TabIndex = 15221
        Me.Label1.Text = "Maintain Manufacturing Date With Batch Number"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1172, 558)
        Me.PictureBox1.TabIndex = 15383
        Me.PictureBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(5, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1160, 17)
        Me.lblTitle.TabIndex = 15387
        Me.lblTitle.Text = "Batch Wise Detail Options"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(1172, 21)
        Me.lblp.TabIndex = 15386
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(7, 538)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(1155, 19)
        Me.lblBottom.TabIndex = 15389
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 537)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(1172, 21)
        Me.PictureBottom.TabIndex = 15388
        Me.PictureBottom.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(330, 156)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 16)
        Me.Label2.TabIndex = 15393
        Me.Label2.Text = "No. of Price Fields Req."
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(515, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 15394
        Me.Label3.Text = "(Max. 3)"
        Me.Label3.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(5, 364)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(116, 16)
        Me.Label20.TabIndex = 15396
        Me.Label20.Text = "Maintain Narration"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(5, 389)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(166, 16)
        Me.Label21.TabIndex = 15398
        Me.Label21.Text = "Maintain Batch Description"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(330, 386)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 15399
        Me.Button1.Text = "Configure"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(700, 156)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(291, 16)
        Me.Label17.TabIndex = 15401
        Me.Label17.Text = "Maintain Manufacture Name With Batch Number"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(700, 183)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(268, 16)
        Me.Label22.TabIndex = 15403
        Me.Label22.Text = "Maintain Supplier Name With Batch Number"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(700, 234)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(313, 16)
        Me.Label24.TabIndex = 15412
        Me.Label24.Text = "Pick Vch Number as Batch Number in Incoming Vch"
        '
        'cmdBatchConfig
        '
        Me.cmdBatchConfig.Location = New System.Drawing.Point(1068, 289)
        Me.cmdBatchConfig.Name = "cmdBatchConfig"
        Me.cmdBatchConfig.Size = New System.Drawing.Size(93, 23)
        Me.cmdBatchConfig.TabIndex = 15429
        Me.cmdBatchConfig.Text = "Configure"
        Me.cmdBatchConfig.UseVisualStyleBackColor = True
        Me.cmdBatchConfig.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(700, 292)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(207, 16)
        Me.Label25.TabIndex = 15428
        Me.Label25.Text = "Configure the Batch Entry Window"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(5, 131)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(271, 16)
        Me.Label26.TabIndex = 15431
        Me.Label26.Text = "Maintain Batch Row Wise Price And Amount "
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(5, 340)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(143, 16)
        Me.Label27.TabIndex = 15435
        Me.Label27.Text = "Maintain Batch Markup"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(5, 315)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(150, 16)
        Me.Label28.TabIndex = 15434
        Me.Label28.Text = "Maintain Batch Discount"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Enabled = False
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(5, 183)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(120, 16)
        Me.Label29.TabIndex = 15436
        Me.Label29.Text = "Sale Price 1 Name"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(5, 208)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(120, 16)
        Me.Label30.TabIndex = 15437
        Me.Label30.Text = "Sale Price 2 Name"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(5, 234)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(120, 16)
        Me.Label31.TabIndex = 15438
        Me.Label31.Text = "Sale Price 3 Name"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(700, 208)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(267, 16)
        Me.Label23.TabIndex = 15410
        Me.Label23.Text = "Enable Date Wise Pricing for Batch Number"
        '
        'txtSP3Name
        '
        Me.txtSP3Name.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP3Name.Location = New System.Drawing.Point(300, 231)
        Me.txtSP3Name.Name = "txtSP3Name"
        Me.txtSP3Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP3Name.TabIndex = 12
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
        Me.txtSP2Name.Location = New System.Drawing.Point(300, 205)
        Me.txtSP2Name.Name = "txtSP2Name"
        Me.txtSP2Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP2Name.TabIndex = 11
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
        Me.txtSP1Name.Location = New System.Drawing.Point(300, 180)
        Me.txtSP1Name.Name = "txtSP1Name"
        Me.txtSP1Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP1Name.TabIndex = 10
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
        'txtMaintainDrug
        '
        Me.txtMaintainDrug.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintainDrug.Location = New System.Drawing.Point(300, 28)
        Me.txtMaintainDrug.Name = "txtMaintainDrug"
        Me.txtMaintainDrug.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintainDrug.TabIndex = 0
        Me.txtMaintainDrug.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintainDrug.TextControl = "N"
        Me.txtMaintainDrug.TextDecimalLen = 2
        Me.txtMaintainDrug.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainDrug.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintainDrug.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainDrug.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintainDrug.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainDrug.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainDrug.TextMaxLength = 0
        Me.txtMaintainDrug.TextPasswordChar = Nothing
        '
        'txtDrug1
        '
        Me.txtDrug1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDrug1.Location = New System.Drawing.Point(429, 28)
        Me.txtDrug1.Name = "txtDrug1"
        Me.txtDrug1.Size = New System.Drawing.Size(223, 22)
        Me.txtDrug1.TabIndex = 1
        Me.txtDrug1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDrug1.TextControl = ""
        Me.txtDrug1.TextDecimalLen = 2
        Me.txtDrug1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDrug1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDrug1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDrug1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDrug1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDrug1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDrug1.TextMaxLength = 40
        Me.txtDrug1.TextPasswordChar = Nothing
        '
        'txtDrug2
        '
        Me.txtDrug2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDrug2.Location = New System.Drawing.Point(429, 53)
        Me.txtDrug2.Name = "txtDrug2"
        Me.txtDrug2.Size = New System.Drawing.Size(223, 22)
        Me.txtDrug2.TabIndex = 2
        Me.txtDrug2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDrug2.TextControl = ""
        Me.txtDrug2.TextDecimalLen = 2
        Me.txtDrug2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDrug2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDrug2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDrug2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDrug2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDrug2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDrug2.TextMaxLength = 40
        Me.txtDrug2.TextPasswordChar = Nothing
        '
        'txtManuFactureDate
        '
        Me.txtManuFactureDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtManuFactureDate.Location = New System.Drawing.Point(300, 79)
        Me.txtManuFactureDate.Name = "txtManuFactureDate"
        Me.txtManuFactureDate.Size = New System.Drawing.Size(22, 22)
        Me.txtManuFactureDate.TabIndex = 3
        Me.txtManuFactureDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtManuFactureDate.TextControl = "N"
        Me.txtManuFactureDate.TextDecimalLen = 2
        Me.txtManuFactureDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtManuFactureDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtManuFactureDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtManuFactureDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtManuFactureDate.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtManuFactureDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtManuFactureDate.TextMaxLength = 0
        Me.txtManuFactureDate.TextPasswordChar = Nothing
        '
        'txtBatchManuDate
        '
        Me.txtBatchManuDate.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatchManuDate.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBatchManuDate.Location = New System.Drawing.Point(330, 79)
        Me.txtBatchManuDate.Name = "txtBatchManuDate"
        Me.txtBatchManuDate.Size = New System.Drawing.Size(216, 22)
        Me.txtBatchManuDate.TabIndex = 4
        Me.txtBatchManuDate.TextControl = ""
        Me.txtBatchManuDate.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBatchManuDate.TextListHeight = 114
        Me.txtBatchManuDate.Visible = False
        '
        'txtExpiryDate
        '
        Me.txtExpiryDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtExpiryDate.Location = New System.Drawing.Point(300, 103)
        Me.txtExpiryDate.Name = "txtExpiryDate"
        Me.txtExpiryDate.Size = New System.Drawing.Size(22, 22)
        Me.txtExpiryDate.TabIndex = 5
        Me.txtExpiryDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtExpiryDate.TextControl = "N"
        Me.txtExpiryDate.TextDecimalLen = 2
        Me.txtExpiryDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtExpiryDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtExpiryDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtExpiryDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtExpiryDate.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtExpiryDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtExpiryDate.TextMaxLength = 0
        Me.txtExpiryDate.TextPasswordChar = Nothing
        '
        'txtBatchExpiry
        '
        Me.txtBatchExpiry.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatchExpiry.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBatchExpiry.Location = New System.Drawing.Point(330, 104)
        Me.txtBatchExpiry.Name = "txtBatchExpiry"
        Me.txtBatchExpiry.Size = New System.Drawing.Size(216, 22)
        Me.txtBatchExpiry.TabIndex = 6
        Me.txtBatchExpiry.TextControl = ""
        Me.txtBatchExpiry.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBatchExpiry.TextListHeight = 114
        Me.txtBatchExpiry.Visible = False
        '
        'txtRowWisePrice
        '
        Me.txtRowWisePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRowWisePrice.Location = New System.Drawing.Point(300, 128)
        Me.txtRowWisePrice.Name = "txtRowWisePrice"
        Me.txtRowWisePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtRowWisePrice.TabIndex = 7
        Me.txtRowWisePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRowWisePrice.TextControl = "N"
        Me.txtRowWisePrice.TextDecimalLen = 2
        Me.txtRowWisePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRowWisePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRowWisePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRowWisePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRowWisePrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRowWisePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRowWisePrice.TextMaxLength = 0
        Me.txtRowWisePrice.TextPasswordChar = Nothing
        '
        'txtMaintSalePrice
        '
        Me.txtMaintSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintSalePrice.Location = New System.Drawing.Point(300, 153)
        Me.txtMaintSalePrice.Name = "txtMaintSalePrice"
        Me.txtMaintSalePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintSalePrice.TabIndex = 8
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
        'txtPriceFld
        '
        Me.txtPriceFld.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPriceFld.Location = New System.Drawing.Point(488, 153)
        Me.txtPriceFld.Name = "txtPriceFld"
        Me.txtPriceFld.Size = New System.Drawing.Size(22, 22)
        Me.txtPriceFld.TabIndex = 9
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
        'txtMaintMRP
        '
        Me.txtMaintMRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintMRP.Location = New System.Drawing.Point(300, 287)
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
        'txtBatchDiscount
        '
        Me.txtBatchDiscount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBatchDiscount.Location = New System.Drawing.Point(300, 312)
        Me.txtBatchDiscount.Name = "txtBatchDiscount"
        Me.txtBatchDiscount.Size = New System.Drawing.Size(22, 22)
        Me.txtBatchDiscount.TabIndex = 15
        Me.txtBatchDiscount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBatchDiscount.TextControl = "N"
        Me.txtBatchDiscount.TextDecimalLen = 2
        Me.txtBatchDiscount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBatchDiscount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBatchDiscount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBatchDiscount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBatchDiscount.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBatchDiscount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBatchDiscount.TextMaxLength = 0
        Me.txtBatchDiscount.TextPasswordChar = Nothing
        '
        'txtBatchMarkup
        '
        Me.txtBatchMarkup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBatchMarkup.Location = New System.Drawing.Point(300, 336)
        Me.txtBatchMarkup.Name = "txtBatchMarkup"
        Me.txtBatchMarkup.Size = New System.Drawing.Size(22, 22)
        Me.txtBatchMarkup.TabIndex = 16
        Me.txtBatchMarkup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBatchMarkup.TextControl = "N"
        Me.txtBatchMarkup.TextDecimalLen = 2
        Me.txtBatchMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBatchMarkup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBatchMarkup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBatchMarkup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBatchMarkup.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBatchMarkup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBatchMarkup.TextMaxLength = 0
        Me.txtBatchMarkup.TextPasswordChar = Nothing
        '
        'txtNarration
        '
        Me.txtNarration.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration.Location = New System.Drawing.Point(300, 361)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(22, 22)
        Me.txtNarration.TabIndex = 17
        Me.txtNarration.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration.TextControl = "N"
        Me.txtNarration.TextDecimalLen = 2
        Me.txtNarration.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNarration.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration.TextMaxLength = 0
        Me.txtNarration.TextPasswordChar = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(300, 386)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(22, 22)
        Me.txtDescription.TabIndex = 18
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
        'txtAllowIssueExpire
        '
        Me.txtAllowIssueExpire.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowIssueExpire.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtAllowIssueExpire.Location = New System.Drawing.Point(300, 412)
        Me.txtAllowIssueExpire.Name = "txtAllowIssueExpire"
        Me.txtAllowIssueExpire.Size = New System.Drawing.Size(344, 22)
        Me.txtAllowIssueExpire.TabIndex = 19
        Me.txtAllowIssueExpire.TextControl = ""
        Me.txtAllowIssueExpire.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtAllowIssueExpire.TextListHeight = 114
        '
        'txtWarningShown
        '
        Me.txtWarningShown.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWarningShown.Location = New System.Drawing.Point(300, 437)
        Me.txtWarningShown.Name = "txtWarningShown"
        Me.txtWarningShown.Size = New System.Drawing.Size(343, 22)
        Me.txtWarningShown.TabIndex = 20
        Me.txtWarningShown.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWarningShown.TextControl = ""
        Me.txtWarningShown.TextDecimalLen = 2
        Me.txtWarningShown.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWarningShown.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWarningShown.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWarningShown.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWarningShown.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtWarningShown.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWarningShown.TextMaxLength = 0
        Me.txtWarningShown.TextPasswordChar = Nothing
        '
        'txtAllowNegStk
        '
        Me.txtAllowNegStk.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowNegStk.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtAllowNegStk.Location = New System.Drawing.Point(300, 462)
        Me.txtAllowNegStk.Name = "txtAllowNegStk"
        Me.txtAllowNegStk.Size = New System.Drawing.Size(344, 22)
        Me.txtAllowNegStk.TabIndex = 21
        Me.txtAllowNegStk.TextControl = ""
        Me.txtAllowNegStk.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtAllowNegStk.TextListHeight = 114
        '
        'txtDisallowNegNextFY
        '
        Me.txtDisallowNegNextFY.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDisallowNegNextFY.Location = New System.Drawing.Point(1040, 28)
        Me.txtDisallowNegNextFY.Name = "txtDisallowNegNextFY"
        Me.txtDisallowNegNextFY.Size = New System.Drawing.Size(22, 22)
        Me.txtDisallowNegNextFY.TabIndex = 30
        Me.txtDisallowNegNextFY.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDisallowNegNextFY.TextControl = "N"
        Me.txtDisallowNegNextFY.TextDecimalLen = 2
        Me.txtDisallowNegNextFY.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDisallowNegNextFY.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDisallowNegNextFY.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDisallowNegNextFY.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDisallowNegNextFY.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDisallowNegNextFY.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDisallowNegNextFY.TextMaxLength = 0
        Me.txtDisallowNegNextFY.TextPasswordChar = Nothing
        '
        'txtDisallowExpNextFY
        '
        Me.txtDisallowExpNextFY.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDisallowExpNextFY.Location = New System.Drawing.Point(1040, 53)
        Me.txtDisallowExpNextFY.Name = "txtDisallowExpNextFY"
        Me.txtDisallowExpNextFY.Size = New System.Drawing.Size(22, 22)
        Me.txtDisallowExpNextFY.TabIndex = 31
        Me.txtDisallowExpNextFY.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDisallowExpNextFY.TextControl = "N"
        Me.txtDisallowExpNextFY.TextDecimalLen = 2
        Me.txtDisallowExpNextFY.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDisallowExpNextFY.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDisallowExpNextFY.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDisallowExpNextFY.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDisallowExpNextFY.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDisallowExpNextFY.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDisallowExpNextFY.TextMaxLength = 0
        Me.txtDisallowExpNextFY.TextPasswordChar = Nothing
        '
        'txtShowZeroStk
        '
        Me.txtShowZeroStk.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowZeroStk.Location = New System.Drawing.Point(1040, 79)
        Me.txtShowZeroStk.Name = "txtShowZeroStk"
        Me.txtShowZeroStk.Size = New System.Drawing.Size(22, 22)
        Me.txtShowZeroStk.TabIndex = 32
        Me.txtShowZeroStk.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowZeroStk.TextControl = "N"
        Me.txtShowZeroStk.TextDecimalLen = 2
        Me.txtShowZeroStk.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowZeroStk.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowZeroStk.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowZeroStk.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowZeroStk.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowZeroStk.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowZeroStk.TextMaxLength = 0
        Me.txtShowZeroStk.TextPasswordChar = Nothing
        '
        'txtShowPending
        '
        Me.txtShowPending.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowPending.Location = New System.Drawing.Point(1040, 103)
        Me.txtShowPending.Name = "txtShowPending"
        Me.txtShowPending.Size = New System.Drawing.Size(22, 22)
        Me.txtShowPending.TabIndex = 33
        Me.txtShowPending.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowPending.TextControl = "N"
        Me.txtShowPending.TextDecimalLen = 2
        Me.txtShowPending.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowPending.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowPending.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPending.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowPending.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPending.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPending.TextMaxLength = 0
        Me.txtShowPending.TextPasswordChar = Nothing
        '
        'txtEnforceFullQty
        '
        Me.txtEnforceFullQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnforceFullQty.Location = New System.Drawing.Point(1040, 128)
        Me.txtEnforceFullQty.Name = "txtEnforceFullQty"
        Me.txtEnforceFullQty.Size = New System.Drawing.Size(22, 22)
        Me.txtEnforceFullQty.TabIndex = 34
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
        'txtManufactureName
        '
        Me.txtManufactureName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtManufactureName.Location = New System.Drawing.Point(1040, 153)
        Me.txtManufactureName.Name = "txtManufactureName"
        Me.txtManufactureName.Size = New System.Drawing.Size(22, 22)
        Me.txtManufactureName.TabIndex = 35
        Me.txtManufactureName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtManufactureName.TextControl = "N"
        Me.txtManufactureName.TextDecimalLen = 2
        Me.txtManufactureName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtManufactureName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtManufactureName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtManufactureName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtManufactureName.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtManufactureName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtManufactureName.TextMaxLength = 0
        Me.txtManufactureName.TextPasswordChar = Nothing
        '
        'txtSupplierName
        '
        Me.txtSupplierName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSupplierName.Location = New System.Drawing.Point(1040, 180)
        Me.txtSupplierName.Name = "txtSupplierName"
        Me.txtSupplierName.Size = New System.Drawing.Size(22, 22)
        Me.txtSupplierName.TabIndex = 36
        Me.txtSupplierName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSupplierName.TextControl = "N"
        Me.txtSupplierName.TextDecimalLen = 2
        Me.txtSupplierName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSupplierName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSupplierName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSupplierName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSupplierName.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSupplierName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSupplierName.TextMaxLength = 0
        Me.txtSupplierName.TextPasswordChar = Nothing
        '
        'txtDateWise
        '
        Me.txtDateWise.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDateWise.Location = New System.Drawing.Point(1040, 205)
        Me.txtDateWise.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDateWise.Name = "txtDateWise"
        Me.txtDateWise.Size = New System.Drawing.Size(22, 22)
        Me.txtDateWise.TabIndex = 37
        Me.txtDateWise.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDateWise.TextControl = "N"
        Me.txtDateWise.TextDecimalLen = 2
        Me.txtDateWise.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDateWise.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDateWise.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDateWise.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDateWise.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDateWise.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDateWise.TextMaxLength = 0
        Me.txtDateWise.TextPasswordChar = Nothing
        '
        'txtPickVchNoIn
        '
        Me.txtPickVchNoIn.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPickVchNoIn.Location = New System.Drawing.Point(1040, 231)
        Me.txtPickVchNoIn.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtPickVchNoIn.Name = "txtPickVchNoIn"
        Me.txtPickVchNoIn.Size = New System.Drawing.Size(22, 22)
        Me.txtPickVchNoIn.TabIndex = 38
        Me.txtPickVchNoIn.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPickVchNoIn.TextControl = "N"
        Me.txtPickVchNoIn.TextDecimalLen = 2
        Me.txtPickVchNoIn.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPickVchNoIn.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPickVchNoIn.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickVchNoIn.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPickVchNoIn.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPickVchNoIn.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPickVchNoIn.TextMaxLength = 0
        Me.txtPickVchNoIn.TextPasswordChar = Nothing
        '
        'txtBatchConfig
        '
        Me.txtBatchConfig.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBatchConfig.Location = New System.Drawing.Point(1040, 289)
        Me.txtBatchConfig.Name = "txtBatchConfig"
        Me.txtBatchConfig.Size = New System.Drawing.Size(22, 22)
        Me.txtBatchConfig.TabIndex = 40
        Me.txtBatchConfig.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBatchConfig.TextControl = "N"
        Me.txtBatchConfig.TextDecimalLen = 2
        Me.txtBatchConfig.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBatchConfig.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBatchConfig.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBatchConfig.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBatchConfig.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBatchConfig.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBatchConfig.TextMaxLength = 0
        Me.txtBatchConfig.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(1, -2)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(709, 653)
        Me.KpGroup1.TabIndex = 15222
        Me.KpGroup1.TextControl = ""
        '
        'txtPromptSalePrice
        '
        Me.txtPromptSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromptSalePrice.Location = New System.Drawing.Point(300, 258)
        Me.txtPromptSalePrice.Name = "txtPromptSalePrice"
        Me.txtPromptSalePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtPromptSalePrice.TabIndex = 13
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
        Me.txtPromptSalePrice.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Enabled = False
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 261)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(236, 16)
        Me.Label32.TabIndex = 15454
        Me.Label32.Text = "Prompt to Select Price List in Vouchers"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1068, 261)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 15457
        Me.Button2.Text = "Configure"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'txtAutoGenerate
        '
        Me.txtAutoGenerate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoGenerate.Location = New System.Drawing.Point(1040, 261)
        Me.txtAutoGenerate.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtAutoGenerate.Name = "txtAutoGenerate"
        Me.txtAutoGenerate.Size = New System.Drawing.Size(22, 22)
        Me.txtAutoGenerate.TabIndex = 39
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
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(700, 264)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(283, 16)
        Me.Label33.TabIndex = 15456
        Me.Label33.Text = "Auto Generated Countinuied Batch for All Items"
        '
        'frmConfigBatchwise
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1172, 558)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.txtAutoGenerate)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.txtPromptSalePrice)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.txtSP3Name)
        Me.Controls.Add(Me.txtSP2Name)
        Me.Controls.Add(Me.txtSP1Name)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.txtMaintainDrug)
        Me.Controls.Add(Me.txtDrug1)
        Me.Controls.Add(Me.txtDrug2)
        Me.Controls.Add(Me.txtManuFactureDate)
        Me.Controls.Add(Me.txtBatchManuDate)
        Me.Controls.Add(Me.txtExpiryDate)
        Me.Controls.Add(Me.txtBatchExpiry)
        Me.Controls.Add(Me.txtRowWisePrice)
        Me.Controls.Add(Me.txtMaintSalePrice)
        Me.Controls.Add(Me.txtPriceFld)
        Me.Controls.Add(Me.txtMaintMRP)
        Me.Controls.Add(Me.txtBatchDiscount)
        Me.Controls.Add(Me.txtBatchMarkup)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtAllowIssueExpire)
        Me.Controls.Add(Me.txtWarningShown)
        Me.Controls.Add(Me.txtAllowNegStk)
        Me.Controls.Add(Me.txtDisallowNegNextFY)
        Me.Controls.Add(Me.txtDisallowExpNextFY)
        Me.Controls.Add(Me.txtShowZeroStk)
        Me.Controls.Add(Me.txtShowPending)
        Me.Controls.Add(Me.txtEnforceFullQty)
        Me.Controls.Add(Me.txtManufactureName)
        Me.Controls.Add(Me.txtSupplierName)
        Me.Controls.Add(Me.txtDateWise)
        Me.Controls.Add(Me.txtPickVchNoIn)
        Me.Controls.Add(Me.txtBatchConfig)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.cmdBatchConfig)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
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
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigBatchwise"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigBatchwise"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtBatchManuDate As KPListDefault
    Friend WithEvents txtBatchExpiry As KPListDefault
    Friend WithEvents txtAllowIssueExpire As KPListDefault
    Friend WithEvents txtAllowNegStk As KPListDefault
    Friend WithEvents txtDrug2 As KPTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtMaintainDrug As KPTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDrug1 As KPTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDisallowExpNextFY As KPTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtShowPending As KPTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMaintMRP As KPTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtMaintSalePrice As KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEnforceFullQty As KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtShowZeroStk As KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDisallowNegNextFY As KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents txtManuFactureDate As KPTextBox
    Friend WithEvents txtExpiryDate As KPTextBox
    Friend WithEvents txtPriceFld As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNarration As KPTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As KPTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtManufactureName As KPTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSupplierName As KPTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDateWise As KPTextBox
    Friend WithEvents txtWarningShown As KPTextBox
    Friend WithEvents txtPickVchNoIn As KPTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmdBatchConfig As System.Windows.Forms.Button
    Friend WithEvents txtBatchConfig As KPTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtRowWisePrice As KPTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtBatchMarkup As KPTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtBatchDiscount As KPTextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtSP1Name As KPTextBox
    Friend WithEvents txtSP2Name As KPTextBox
    Friend WithEvents txtSP3Name As KPTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtPromptSalePrice As KPTextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtAutoGenerate As KPTextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
End Class
