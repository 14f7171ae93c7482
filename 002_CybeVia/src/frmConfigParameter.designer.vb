<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigParameter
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdUniqueBarcode = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmdParaConfig = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtLotNoConfig = New KPListDefault()
        Me.txtImagePath = New KPTextBox()
        Me.TxtParamterConfig = New KPListDefault()
        Me.txtParamNegWarnig = New KPListDefault()
        Me.txtNarrationName = New KPTextBox()
        Me.txtTrackingNo = New KPTextBox()
        Me.txtDisableDropDownList = New KPTextBox()
        Me.KpTextBox1 = New KPTextBox()
        Me.txtEnableLotNumber = New KPTextBox()
        Me.txtUBCPuchOrderEntry = New KPTextBox()
        Me.txtPromptSalePrice = New KPTextBox()
        Me.txtSP3Name = New KPTextBox()
        Me.txtSP2Name = New KPTextBox()
        Me.txtSP1Name = New KPTextBox()
        Me.txtEnableMCWiseCriticalLevel = New KPTextBox()
        Me.txtCriticalLevel = New KPTextBox()
        Me.txtIncomingDate = New KPTextBox()
        Me.txtDatewise = New KPTextBox()
        Me.txtSupplier = New KPTextBox()
        Me.txtEnforceQty = New KPTextBox()
        Me.txtBarcode = New KPTextBox()
        Me.txtMarkup = New KPTextBox()
        Me.txtRowWisePrice = New KPTextBox()
        Me.txtParaDiscount = New KPTextBox()
        Me.txtNarration = New KPTextBox()
        Me.txtPriceFld = New KPTextBox()
        Me.txtMaintSalePrice = New KPTextBox()
        Me.txtMaintMRP = New KPTextBox()
        Me.txtNoOfParameter = New KPTextBox()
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
        Me.PictureBox1.Size = New System.Drawing.Size(1350, 452)
        Me.PictureBox1.TabIndex = 15384
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1329, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15388
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1343, 18)
        Me.lblTitle.TabIndex = 15390
        Me.lblTitle.Text = "Parameter Wise Detail Options"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(1, 1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(1381, 20)
        Me.lblp.TabIndex = 15389
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 665)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(764, 19)
        Me.lblBottom.TabIndex = 15393
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 431)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(1350, 21)
        Me.PictureBottom.TabIndex = 15392
        Me.PictureBottom.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(645, 402)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 45
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(195, 16)
        Me.Label2.TabIndex = 15395
        Me.Label2.Text = "Number of Parameter Required"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(344, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 15396
        Me.Label3.Text = "(Max. 5)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 206)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 16)
        Me.Label13.TabIndex = 15398
        Me.Label13.Text = "Maintain MRP"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(531, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 15403
        Me.Label1.Text = "(Max. 3)"
        Me.Label1.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(345, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(149, 16)
        Me.Label5.TabIndex = 15402
        Me.Label5.Text = "No. of Price Fields Req."
        Me.Label5.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(130, 16)
        Me.Label12.TabIndex = 15401
        Me.Label12.Text = "Maintain Sales Price"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 284)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(116, 16)
        Me.Label6.TabIndex = 15405
        Me.Label6.Text = "Maintain Narration"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 231)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(179, 16)
        Me.Label7.TabIndex = 15407
        Me.Label7.Text = "Maintain Parameter Discount"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(300, 16)
        Me.Label8.TabIndex = 15409
        Me.Label8.Text = "Maintain Parameter Row Wise Price And Amount "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 258)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(172, 16)
        Me.Label9.TabIndex = 15411
        Me.Label9.Text = "Maintain Parameter Markup"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(404, 27)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 15412
        Me.Button1.Text = "Configure"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(608, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(302, 16)
        Me.Label10.TabIndex = 15414
        Me.Label10.Text = "Maintain Batch / Unique BarCode Numbers (UBC)"
        '
        'cmdUniqueBarcode
        '
        Me.cmdUniqueBarcode.Location = New System.Drawing.Point(1023, 52)
        Me.cmdUniqueBarcode.Name = "cmdUniqueBarcode"
        Me.cmdUniqueBarcode.Size = New System.Drawing.Size(93, 23)
        Me.cmdUniqueBarcode.TabIndex = 15415
        Me.cmdUniqueBarcode.Text = "Configure"
        Me.cmdUniqueBarcode.UseVisualStyleBackColor = True
        Me.cmdUniqueBarcode.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 310)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(191, 16)
        Me.Label11.TabIndex = 15417
        Me.Label11.Text = "Enforce Full Quantity Allocation"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 335)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(258, 16)
        Me.Label14.TabIndex = 15419
        Me.Label14.Text = "Maintain Supplier Details With Parameters"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(607, 107)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(252, 16)
        Me.Label16.TabIndex = 15421
        Me.Label16.Text = "Enable Date Wise Pricing for Parameters"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(607, 132)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(265, 16)
        Me.Label15.TabIndex = 15423
        Me.Label15.Text = "Maintain Date Of Incoming With Parameters"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(608, 284)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(236, 16)
        Me.Label17.TabIndex = 15425
        Me.Label17.Text = "Configure the Parameter Entry Window"
        '
        'cmdParaConfig
        '
        Me.cmdParaConfig.Location = New System.Drawing.Point(1205, 285)
        Me.cmdParaConfig.Name = "cmdParaConfig"
        Me.cmdParaConfig.Size = New System.Drawing.Size(70, 23)
        Me.cmdParaConfig.TabIndex = 37
        Me.cmdParaConfig.Text = "Configure"
        Me.cmdParaConfig.UseVisualStyleBackColor = True
        Me.cmdParaConfig.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(607, 158)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(230, 16)
        Me.Label18.TabIndex = 15428
        Me.Label18.Text = "Enable Parameter Wise Critical Level"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(607, 231)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(131, 16)
        Me.Label19.TabIndex = 15430
        Me.Label19.Text = "Enable LOT Number"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Enabled = False
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(607, 182)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(251, 16)
        Me.Label20.TabIndex = 15432
        Me.Label20.Text = "Maintain Godown/MC wise Critical Levels"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(15, 158)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(120, 16)
        Me.Label31.TabIndex = 15450
        Me.Label31.Text = "Sale Price 3 Name"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(15, 132)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(120, 16)
        Me.Label30.TabIndex = 15449
        Me.Label30.Text = "Sale Price 2 Name"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Enabled = False
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(15, 107)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(120, 16)
        Me.Label29.TabIndex = 15448
        Me.Label29.Text = "Sale Price 1 Name"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(15, 182)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(236, 16)
        Me.Label21.TabIndex = 15452
        Me.Label21.Text = "Prompt to Select Price List in Vouchers"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(608, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(305, 16)
        Me.Label22.TabIndex = 15454
        Me.Label22.Text = "Pick Tracking ID as UBC During Incoming Material"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1245, 257)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 15455
        Me.Button2.Text = "Path"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(607, 258)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(194, 16)
        Me.Label23.TabIndex = 15457
        Me.Label23.Text = "Enable Lot Number wise Image"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(607, 206)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(385, 16)
        Me.Label24.TabIndex = 15459
        Me.Label24.Text = "Disable Drop Down List of Parameter Stock During Outward Vch"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(608, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(128, 16)
        Me.Label25.TabIndex = 15461
        Me.Label25.Text = "Enable Tracking No"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(3, 433)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(1367, 19)
        Me.Label26.TabIndex = 15462
        Me.Label26.Text = "Esc==> Quit     F2==> Save"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(608, 310)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(219, 16)
        Me.Label27.TabIndex = 15464
        Me.Label27.Text = "Parameter Negative Stock Warning"
        '
        'txtLotNoConfig
        '
        Me.txtLotNoConfig.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLotNoConfig.ListLoadType = ListLoadType.AccCategory
        Me.txtLotNoConfig.Location = New System.Drawing.Point(1017, 228)
        Me.txtLotNoConfig.Name = "txtLotNoConfig"
        Me.txtLotNoConfig.Size = New System.Drawing.Size(219, 24)
        Me.txtLotNoConfig.TabIndex = 32
        Me.txtLotNoConfig.TextControl = ""
        Me.txtLotNoConfig.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtLotNoConfig.TextListHeight = 114
        '
        'txtImagePath
        '
        Me.txtImagePath.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtImagePath.Location = New System.Drawing.Point(1017, 254)
        Me.txtImagePath.Margin = New System.Windows.Forms.Padding(4)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.Size = New System.Drawing.Size(219, 22)
        Me.txtImagePath.TabIndex = 34
        Me.txtImagePath.TextAlign = TextAlign.TextAlignLeft
        Me.txtImagePath.TextControl = ""
        Me.txtImagePath.TextDecimalLen = 2
        Me.txtImagePath.TextFromGrid = TextFromGrid.NormalText
        Me.txtImagePath.TextListLocked = TextListLocked.LockFalse
        Me.txtImagePath.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtImagePath.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImagePath.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtImagePath.TextLoadType = TextLoadType.ProperCase
        Me.txtImagePath.TextLocked = TextLocked.LockFalse
        Me.txtImagePath.TextMaxLength = 0
        Me.txtImagePath.TextPasswordChar = Nothing
        Me.txtImagePath.Visible = False
        '
        'TxtParamterConfig
        '
        Me.TxtParamterConfig.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtParamterConfig.ListLoadType = ListLoadType.AccCategory
        Me.TxtParamterConfig.Location = New System.Drawing.Point(993, 281)
        Me.TxtParamterConfig.Name = "TxtParamterConfig"
        Me.TxtParamterConfig.Size = New System.Drawing.Size(209, 24)
        Me.TxtParamterConfig.TabIndex = 36
        Me.TxtParamterConfig.TextControl = ""
        Me.TxtParamterConfig.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.TxtParamterConfig.TextListHeight = 114
        '
        'txtParamNegWarnig
        '
        Me.txtParamNegWarnig.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParamNegWarnig.ListLoadType = ListLoadType.AccCategory
        Me.txtParamNegWarnig.Location = New System.Drawing.Point(993, 307)
        Me.txtParamNegWarnig.Name = "txtParamNegWarnig"
        Me.txtParamNegWarnig.Size = New System.Drawing.Size(209, 24)
        Me.txtParamNegWarnig.TabIndex = 38
        Me.txtParamNegWarnig.TextControl = ""
        Me.txtParamNegWarnig.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtParamNegWarnig.TextListHeight = 114
        '
        'txtNarrationName
        '
        Me.txtNarrationName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNarrationName.Location = New System.Drawing.Point(344, 283)
        Me.txtNarrationName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarrationName.Name = "txtNarrationName"
        Me.txtNarrationName.Size = New System.Drawing.Size(228, 22)
        Me.txtNarrationName.TabIndex = 12
        Me.txtNarrationName.TextAlign = TextAlign.TextAlignLeft
        Me.txtNarrationName.TextControl = "Narration"
        Me.txtNarrationName.TextDecimalLen = 2
        Me.txtNarrationName.TextFromGrid = TextFromGrid.NormalText
        Me.txtNarrationName.TextListLocked = TextListLocked.LockFalse
        Me.txtNarrationName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNarrationName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrationName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNarrationName.TextLoadType = TextLoadType.ProperCase
        Me.txtNarrationName.TextLocked = TextLocked.LockFalse
        Me.txtNarrationName.TextMaxLength = 20
        Me.txtNarrationName.TextPasswordChar = Nothing
        Me.txtNarrationName.Visible = False
        '
        'txtTrackingNo
        '
        Me.txtTrackingNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTrackingNo.Location = New System.Drawing.Point(993, 27)
        Me.txtTrackingNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtTrackingNo.Name = "txtTrackingNo"
        Me.txtTrackingNo.Size = New System.Drawing.Size(22, 22)
        Me.txtTrackingNo.TabIndex = 23
        Me.txtTrackingNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtTrackingNo.TextControl = "N"
        Me.txtTrackingNo.TextDecimalLen = 2
        Me.txtTrackingNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtTrackingNo.TextListLocked = TextListLocked.LockFalse
        Me.txtTrackingNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTrackingNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTrackingNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTrackingNo.TextLoadType = TextLoadType.YesNo
        Me.txtTrackingNo.TextLocked = TextLocked.LockFalse
        Me.txtTrackingNo.TextMaxLength = 0
        Me.txtTrackingNo.TextPasswordChar = Nothing
        '
        'txtDisableDropDownList
        '
        Me.txtDisableDropDownList.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDisableDropDownList.Location = New System.Drawing.Point(993, 203)
        Me.txtDisableDropDownList.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDisableDropDownList.Name = "txtDisableDropDownList"
        Me.txtDisableDropDownList.Size = New System.Drawing.Size(22, 22)
        Me.txtDisableDropDownList.TabIndex = 30
        Me.txtDisableDropDownList.TextAlign = TextAlign.TextAlignLeft
        Me.txtDisableDropDownList.TextControl = "N"
        Me.txtDisableDropDownList.TextDecimalLen = 2
        Me.txtDisableDropDownList.TextFromGrid = TextFromGrid.NormalText
        Me.txtDisableDropDownList.TextListLocked = TextListLocked.LockFalse
        Me.txtDisableDropDownList.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDisableDropDownList.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDisableDropDownList.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDisableDropDownList.TextLoadType = TextLoadType.YesNo
        Me.txtDisableDropDownList.TextLocked = TextLocked.LockFalse
        Me.txtDisableDropDownList.TextMaxLength = 0
        Me.txtDisableDropDownList.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(993, 254)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(22, 22)
        Me.KpTextBox1.TabIndex = 33
        Me.KpTextBox1.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextFromGrid = TextFromGrid.NormalText
        Me.KpTextBox1.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'txtEnableLotNumber
        '
        Me.txtEnableLotNumber.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableLotNumber.Location = New System.Drawing.Point(993, 228)
        Me.txtEnableLotNumber.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnableLotNumber.Name = "txtEnableLotNumber"
        Me.txtEnableLotNumber.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableLotNumber.TabIndex = 31
        Me.txtEnableLotNumber.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableLotNumber.TextControl = "N"
        Me.txtEnableLotNumber.TextDecimalLen = 2
        Me.txtEnableLotNumber.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableLotNumber.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableLotNumber.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableLotNumber.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableLotNumber.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableLotNumber.TextLoadType = TextLoadType.YesNo
        Me.txtEnableLotNumber.TextLocked = TextLocked.LockFalse
        Me.txtEnableLotNumber.TextMaxLength = 0
        Me.txtEnableLotNumber.TextPasswordChar = Nothing
        '
        'txtUBCPuchOrderEntry
        '
        Me.txtUBCPuchOrderEntry.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtUBCPuchOrderEntry.Location = New System.Drawing.Point(993, 77)
        Me.txtUBCPuchOrderEntry.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUBCPuchOrderEntry.Name = "txtUBCPuchOrderEntry"
        Me.txtUBCPuchOrderEntry.Size = New System.Drawing.Size(22, 22)
        Me.txtUBCPuchOrderEntry.TabIndex = 25
        Me.txtUBCPuchOrderEntry.TextAlign = TextAlign.TextAlignLeft
        Me.txtUBCPuchOrderEntry.TextControl = "N"
        Me.txtUBCPuchOrderEntry.TextDecimalLen = 2
        Me.txtUBCPuchOrderEntry.TextFromGrid = TextFromGrid.NormalText
        Me.txtUBCPuchOrderEntry.TextListLocked = TextListLocked.LockFalse
        Me.txtUBCPuchOrderEntry.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtUBCPuchOrderEntry.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUBCPuchOrderEntry.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtUBCPuchOrderEntry.TextLoadType = TextLoadType.YesNo
        Me.txtUBCPuchOrderEntry.TextLocked = TextLocked.LockFalse
        Me.txtUBCPuchOrderEntry.TextMaxLength = 0
        Me.txtUBCPuchOrderEntry.TextPasswordChar = Nothing
        '
        'txtPromptSalePrice
        '
        Me.txtPromptSalePrice.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPromptSalePrice.Location = New System.Drawing.Point(314, 179)
        Me.txtPromptSalePrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPromptSalePrice.Name = "txtPromptSalePrice"
        Me.txtPromptSalePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtPromptSalePrice.TabIndex = 7
        Me.txtPromptSalePrice.TextAlign = TextAlign.TextAlignLeft
        Me.txtPromptSalePrice.TextControl = "N"
        Me.txtPromptSalePrice.TextDecimalLen = 2
        Me.txtPromptSalePrice.TextFromGrid = TextFromGrid.NormalText
        Me.txtPromptSalePrice.TextListLocked = TextListLocked.LockFalse
        Me.txtPromptSalePrice.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPromptSalePrice.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromptSalePrice.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPromptSalePrice.TextLoadType = TextLoadType.YesNo
        Me.txtPromptSalePrice.TextLocked = TextLocked.LockFalse
        Me.txtPromptSalePrice.TextMaxLength = 0
        Me.txtPromptSalePrice.TextPasswordChar = Nothing
        '
        'txtSP3Name
        '
        Me.txtSP3Name.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSP3Name.Location = New System.Drawing.Point(314, 155)
        Me.txtSP3Name.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSP3Name.Name = "txtSP3Name"
        Me.txtSP3Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP3Name.TabIndex = 6
        Me.txtSP3Name.TextAlign = TextAlign.TextAlignLeft
        Me.txtSP3Name.TextControl = "Sale Price 3"
        Me.txtSP3Name.TextDecimalLen = 2
        Me.txtSP3Name.TextFromGrid = TextFromGrid.NormalText
        Me.txtSP3Name.TextListLocked = TextListLocked.LockFalse
        Me.txtSP3Name.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSP3Name.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP3Name.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSP3Name.TextLoadType = TextLoadType.ProperCase
        Me.txtSP3Name.TextLocked = TextLocked.LockFalse
        Me.txtSP3Name.TextMaxLength = 20
        Me.txtSP3Name.TextPasswordChar = Nothing
        Me.txtSP3Name.Visible = False
        '
        'txtSP2Name
        '
        Me.txtSP2Name.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSP2Name.Location = New System.Drawing.Point(314, 129)
        Me.txtSP2Name.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSP2Name.Name = "txtSP2Name"
        Me.txtSP2Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP2Name.TabIndex = 5
        Me.txtSP2Name.TextAlign = TextAlign.TextAlignLeft
        Me.txtSP2Name.TextControl = "Sale Price 2"
        Me.txtSP2Name.TextDecimalLen = 2
        Me.txtSP2Name.TextFromGrid = TextFromGrid.NormalText
        Me.txtSP2Name.TextListLocked = TextListLocked.LockFalse
        Me.txtSP2Name.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSP2Name.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP2Name.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSP2Name.TextLoadType = TextLoadType.ProperCase
        Me.txtSP2Name.TextLocked = TextLocked.LockFalse
        Me.txtSP2Name.TextMaxLength = 20
        Me.txtSP2Name.TextPasswordChar = Nothing
        Me.txtSP2Name.Visible = False
        '
        'txtSP1Name
        '
        Me.txtSP1Name.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSP1Name.Location = New System.Drawing.Point(314, 104)
        Me.txtSP1Name.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSP1Name.Name = "txtSP1Name"
        Me.txtSP1Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP1Name.TabIndex = 4
        Me.txtSP1Name.TextAlign = TextAlign.TextAlignLeft
        Me.txtSP1Name.TextControl = "Sale Price 1"
        Me.txtSP1Name.TextDecimalLen = 2
        Me.txtSP1Name.TextFromGrid = TextFromGrid.NormalText
        Me.txtSP1Name.TextListLocked = TextListLocked.LockFalse
        Me.txtSP1Name.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSP1Name.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP1Name.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSP1Name.TextLoadType = TextLoadType.ProperCase
        Me.txtSP1Name.TextLocked = TextLocked.LockFalse
        Me.txtSP1Name.TextMaxLength = 20
        Me.txtSP1Name.TextPasswordChar = Nothing
        Me.txtSP1Name.Visible = False
        '
        'txtEnableMCWiseCriticalLevel
        '
        Me.txtEnableMCWiseCriticalLevel.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableMCWiseCriticalLevel.Location = New System.Drawing.Point(993, 179)
        Me.txtEnableMCWiseCriticalLevel.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnableMCWiseCriticalLevel.Name = "txtEnableMCWiseCriticalLevel"
        Me.txtEnableMCWiseCriticalLevel.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMCWiseCriticalLevel.TabIndex = 29
        Me.txtEnableMCWiseCriticalLevel.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableMCWiseCriticalLevel.TextControl = "N"
        Me.txtEnableMCWiseCriticalLevel.TextDecimalLen = 2
        Me.txtEnableMCWiseCriticalLevel.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableMCWiseCriticalLevel.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableMCWiseCriticalLevel.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableMCWiseCriticalLevel.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMCWiseCriticalLevel.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableMCWiseCriticalLevel.TextLoadType = TextLoadType.YesNo
        Me.txtEnableMCWiseCriticalLevel.TextLocked = TextLocked.LockFalse
        Me.txtEnableMCWiseCriticalLevel.TextMaxLength = 0
        Me.txtEnableMCWiseCriticalLevel.TextPasswordChar = Nothing
        Me.txtEnableMCWiseCriticalLevel.Visible = False
        '
        'txtCriticalLevel
        '
        Me.txtCriticalLevel.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCriticalLevel.Location = New System.Drawing.Point(993, 155)
        Me.txtCriticalLevel.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCriticalLevel.Name = "txtCriticalLevel"
        Me.txtCriticalLevel.Size = New System.Drawing.Size(22, 22)
        Me.txtCriticalLevel.TabIndex = 28
        Me.txtCriticalLevel.TextAlign = TextAlign.TextAlignLeft
        Me.txtCriticalLevel.TextControl = "N"
        Me.txtCriticalLevel.TextDecimalLen = 2
        Me.txtCriticalLevel.TextFromGrid = TextFromGrid.NormalText
        Me.txtCriticalLevel.TextListLocked = TextListLocked.LockFalse
        Me.txtCriticalLevel.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCriticalLevel.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCriticalLevel.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCriticalLevel.TextLoadType = TextLoadType.YesNo
        Me.txtCriticalLevel.TextLocked = TextLocked.LockFalse
        Me.txtCriticalLevel.TextMaxLength = 0
        Me.txtCriticalLevel.TextPasswordChar = Nothing
        '
        'txtIncomingDate
        '
        Me.txtIncomingDate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtIncomingDate.Location = New System.Drawing.Point(993, 129)
        Me.txtIncomingDate.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtIncomingDate.Name = "txtIncomingDate"
        Me.txtIncomingDate.Size = New System.Drawing.Size(22, 22)
        Me.txtIncomingDate.TabIndex = 27
        Me.txtIncomingDate.TextAlign = TextAlign.TextAlignLeft
        Me.txtIncomingDate.TextControl = "N"
        Me.txtIncomingDate.TextDecimalLen = 2
        Me.txtIncomingDate.TextFromGrid = TextFromGrid.NormalText
        Me.txtIncomingDate.TextListLocked = TextListLocked.LockFalse
        Me.txtIncomingDate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtIncomingDate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIncomingDate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtIncomingDate.TextLoadType = TextLoadType.YesNo
        Me.txtIncomingDate.TextLocked = TextLocked.LockFalse
        Me.txtIncomingDate.TextMaxLength = 0
        Me.txtIncomingDate.TextPasswordChar = Nothing
        '
        'txtDatewise
        '
        Me.txtDatewise.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDatewise.Location = New System.Drawing.Point(993, 104)
        Me.txtDatewise.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDatewise.Name = "txtDatewise"
        Me.txtDatewise.Size = New System.Drawing.Size(22, 22)
        Me.txtDatewise.TabIndex = 26
        Me.txtDatewise.TextAlign = TextAlign.TextAlignLeft
        Me.txtDatewise.TextControl = "N"
        Me.txtDatewise.TextDecimalLen = 2
        Me.txtDatewise.TextFromGrid = TextFromGrid.NormalText
        Me.txtDatewise.TextListLocked = TextListLocked.LockFalse
        Me.txtDatewise.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDatewise.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDatewise.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDatewise.TextLoadType = TextLoadType.YesNo
        Me.txtDatewise.TextLocked = TextLocked.LockFalse
        Me.txtDatewise.TextMaxLength = 0
        Me.txtDatewise.TextPasswordChar = Nothing
        '
        'txtSupplier
        '
        Me.txtSupplier.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSupplier.Location = New System.Drawing.Point(314, 332)
        Me.txtSupplier.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Size = New System.Drawing.Size(22, 22)
        Me.txtSupplier.TabIndex = 14
        Me.txtSupplier.TextAlign = TextAlign.TextAlignLeft
        Me.txtSupplier.TextControl = "N"
        Me.txtSupplier.TextDecimalLen = 2
        Me.txtSupplier.TextFromGrid = TextFromGrid.NormalText
        Me.txtSupplier.TextListLocked = TextListLocked.LockFalse
        Me.txtSupplier.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSupplier.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSupplier.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSupplier.TextLoadType = TextLoadType.YesNo
        Me.txtSupplier.TextLocked = TextLocked.LockFalse
        Me.txtSupplier.TextMaxLength = 0
        Me.txtSupplier.TextPasswordChar = Nothing
        '
        'txtEnforceQty
        '
        Me.txtEnforceQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnforceQty.Location = New System.Drawing.Point(314, 307)
        Me.txtEnforceQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnforceQty.Name = "txtEnforceQty"
        Me.txtEnforceQty.Size = New System.Drawing.Size(22, 22)
        Me.txtEnforceQty.TabIndex = 13
        Me.txtEnforceQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnforceQty.TextControl = "N"
        Me.txtEnforceQty.TextDecimalLen = 2
        Me.txtEnforceQty.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnforceQty.TextListLocked = TextListLocked.LockFalse
        Me.txtEnforceQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnforceQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnforceQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnforceQty.TextLoadType = TextLoadType.YesNo
        Me.txtEnforceQty.TextLocked = TextLocked.LockFalse
        Me.txtEnforceQty.TextMaxLength = 0
        Me.txtEnforceQty.TextPasswordChar = Nothing
        '
        'txtBarcode
        '
        Me.txtBarcode.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtBarcode.Location = New System.Drawing.Point(993, 52)
        Me.txtBarcode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(22, 22)
        Me.txtBarcode.TabIndex = 24
        Me.txtBarcode.TextAlign = TextAlign.TextAlignLeft
        Me.txtBarcode.TextControl = "N"
        Me.txtBarcode.TextDecimalLen = 2
        Me.txtBarcode.TextFromGrid = TextFromGrid.NormalText
        Me.txtBarcode.TextListLocked = TextListLocked.LockFalse
        Me.txtBarcode.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtBarcode.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBarcode.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtBarcode.TextLoadType = TextLoadType.YesNo
        Me.txtBarcode.TextLocked = TextLocked.LockFalse
        Me.txtBarcode.TextMaxLength = 0
        Me.txtBarcode.TextPasswordChar = Nothing
        '
        'txtMarkup
        '
        Me.txtMarkup.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMarkup.Location = New System.Drawing.Point(314, 254)
        Me.txtMarkup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMarkup.Name = "txtMarkup"
        Me.txtMarkup.Size = New System.Drawing.Size(22, 22)
        Me.txtMarkup.TabIndex = 10
        Me.txtMarkup.TextAlign = TextAlign.TextAlignLeft
        Me.txtMarkup.TextControl = "N"
        Me.txtMarkup.TextDecimalLen = 2
        Me.txtMarkup.TextFromGrid = TextFromGrid.NormalText
        Me.txtMarkup.TextListLocked = TextListLocked.LockFalse
        Me.txtMarkup.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMarkup.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMarkup.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMarkup.TextLoadType = TextLoadType.YesNo
        Me.txtMarkup.TextLocked = TextLocked.LockFalse
        Me.txtMarkup.TextMaxLength = 0
        Me.txtMarkup.TextPasswordChar = Nothing
        '
        'txtRowWisePrice
        '
        Me.txtRowWisePrice.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtRowWisePrice.Location = New System.Drawing.Point(314, 52)
        Me.txtRowWisePrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRowWisePrice.Name = "txtRowWisePrice"
        Me.txtRowWisePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtRowWisePrice.TabIndex = 1
        Me.txtRowWisePrice.TextAlign = TextAlign.TextAlignLeft
        Me.txtRowWisePrice.TextControl = "N"
        Me.txtRowWisePrice.TextDecimalLen = 2
        Me.txtRowWisePrice.TextFromGrid = TextFromGrid.NormalText
        Me.txtRowWisePrice.TextListLocked = TextListLocked.LockFalse
        Me.txtRowWisePrice.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtRowWisePrice.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRowWisePrice.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtRowWisePrice.TextLoadType = TextLoadType.YesNo
        Me.txtRowWisePrice.TextLocked = TextLocked.LockFalse
        Me.txtRowWisePrice.TextMaxLength = 0
        Me.txtRowWisePrice.TextPasswordChar = Nothing
        '
        'txtParaDiscount
        '
        Me.txtParaDiscount.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtParaDiscount.Location = New System.Drawing.Point(314, 228)
        Me.txtParaDiscount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParaDiscount.Name = "txtParaDiscount"
        Me.txtParaDiscount.Size = New System.Drawing.Size(22, 22)
        Me.txtParaDiscount.TabIndex = 9
        Me.txtParaDiscount.TextAlign = TextAlign.TextAlignLeft
        Me.txtParaDiscount.TextControl = "N"
        Me.txtParaDiscount.TextDecimalLen = 2
        Me.txtParaDiscount.TextFromGrid = TextFromGrid.NormalText
        Me.txtParaDiscount.TextListLocked = TextListLocked.LockFalse
        Me.txtParaDiscount.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtParaDiscount.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParaDiscount.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtParaDiscount.TextLoadType = TextLoadType.YesNo
        Me.txtParaDiscount.TextLocked = TextLocked.LockFalse
        Me.txtParaDiscount.TextMaxLength = 0
        Me.txtParaDiscount.TextPasswordChar = Nothing
        '
        'txtNarration
        '
        Me.txtNarration.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNarration.Location = New System.Drawing.Point(314, 281)
        Me.txtNarration.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(22, 22)
        Me.txtNarration.TabIndex = 11
        Me.txtNarration.TextAlign = TextAlign.TextAlignLeft
        Me.txtNarration.TextControl = "N"
        Me.txtNarration.TextDecimalLen = 2
        Me.txtNarration.TextFromGrid = TextFromGrid.NormalText
        Me.txtNarration.TextListLocked = TextListLocked.LockFalse
        Me.txtNarration.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNarration.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNarration.TextLoadType = TextLoadType.YesNo
        Me.txtNarration.TextLocked = TextLocked.LockFalse
        Me.txtNarration.TextMaxLength = 0
        Me.txtNarration.TextPasswordChar = Nothing
        '
        'txtPriceFld
        '
        Me.txtPriceFld.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPriceFld.Location = New System.Drawing.Point(504, 77)
        Me.txtPriceFld.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPriceFld.Name = "txtPriceFld"
        Me.txtPriceFld.Size = New System.Drawing.Size(22, 22)
        Me.txtPriceFld.TabIndex = 3
        Me.txtPriceFld.TextAlign = TextAlign.TextAlignLeft
        Me.txtPriceFld.TextControl = "1"
        Me.txtPriceFld.TextDecimalLen = 2
        Me.txtPriceFld.TextFromGrid = TextFromGrid.NormalText
        Me.txtPriceFld.TextListLocked = TextListLocked.LockFalse
        Me.txtPriceFld.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPriceFld.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPriceFld.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPriceFld.TextLoadType = TextLoadType.NumbericOnly
        Me.txtPriceFld.TextLocked = TextLocked.LockFalse
        Me.txtPriceFld.TextMaxLength = 1
        Me.txtPriceFld.TextPasswordChar = Nothing
        Me.txtPriceFld.Visible = False
        '
        'txtMaintSalePrice
        '
        Me.txtMaintSalePrice.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMaintSalePrice.Location = New System.Drawing.Point(314, 77)
        Me.txtMaintSalePrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaintSalePrice.Name = "txtMaintSalePrice"
        Me.txtMaintSalePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintSalePrice.TabIndex = 2
        Me.txtMaintSalePrice.TextAlign = TextAlign.TextAlignLeft
        Me.txtMaintSalePrice.TextControl = "N"
        Me.txtMaintSalePrice.TextDecimalLen = 2
        Me.txtMaintSalePrice.TextFromGrid = TextFromGrid.NormalText
        Me.txtMaintSalePrice.TextListLocked = TextListLocked.LockFalse
        Me.txtMaintSalePrice.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMaintSalePrice.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintSalePrice.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMaintSalePrice.TextLoadType = TextLoadType.YesNo
        Me.txtMaintSalePrice.TextLocked = TextLocked.LockFalse
        Me.txtMaintSalePrice.TextMaxLength = 0
        Me.txtMaintSalePrice.TextPasswordChar = Nothing
        '
        'txtMaintMRP
        '
        Me.txtMaintMRP.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMaintMRP.Location = New System.Drawing.Point(314, 203)
        Me.txtMaintMRP.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaintMRP.Name = "txtMaintMRP"
        Me.txtMaintMRP.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintMRP.TabIndex = 8
        Me.txtMaintMRP.TextAlign = TextAlign.TextAlignLeft
        Me.txtMaintMRP.TextControl = "N"
        Me.txtMaintMRP.TextDecimalLen = 2
        Me.txtMaintMRP.TextFromGrid = TextFromGrid.NormalText
        Me.txtMaintMRP.TextListLocked = TextListLocked.LockFalse
        Me.txtMaintMRP.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMaintMRP.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintMRP.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMaintMRP.TextLoadType = TextLoadType.YesNo
        Me.txtMaintMRP.TextLocked = TextLocked.LockFalse
        Me.txtMaintMRP.TextMaxLength = 0
        Me.txtMaintMRP.TextPasswordChar = Nothing
        '
        'txtNoOfParameter
        '
        Me.txtNoOfParameter.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNoOfParameter.Location = New System.Drawing.Point(314, 27)
        Me.txtNoOfParameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNoOfParameter.Name = "txtNoOfParameter"
        Me.txtNoOfParameter.Size = New System.Drawing.Size(22, 22)
        Me.txtNoOfParameter.TabIndex = 0
        Me.txtNoOfParameter.TextAlign = TextAlign.TextAlignLeft
        Me.txtNoOfParameter.TextControl = "1"
        Me.txtNoOfParameter.TextDecimalLen = 2
        Me.txtNoOfParameter.TextFromGrid = TextFromGrid.NormalText
        Me.txtNoOfParameter.TextListLocked = TextListLocked.LockFalse
        Me.txtNoOfParameter.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNoOfParameter.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoOfParameter.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNoOfParameter.TextLoadType = TextLoadType.NumbericOnly
        Me.txtNoOfParameter.TextLocked = TextLocked.LockFalse
        Me.txtNoOfParameter.TextMaxLength = 0
        Me.txtNoOfParameter.TextPasswordChar = Nothing
        '
        'frmConfigParameter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 452)
        Me.Controls.Add(Me.txtLotNoConfig)
        Me.Controls.Add(Me.txtImagePath)
        Me.Controls.Add(Me.TxtParamterConfig)
        Me.Controls.Add(Me.txtParamNegWarnig)
        Me.Controls.Add(Me.txtNarrationName)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.txtTrackingNo)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtDisableDropDownList)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.txtEnableLotNumber)
        Me.Controls.Add(Me.txtUBCPuchOrderEntry)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtPromptSalePrice)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtSP3Name)
        Me.Controls.Add(Me.txtSP2Name)
        Me.Controls.Add(Me.txtSP1Name)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.txtEnableMCWiseCriticalLevel)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtCriticalLevel)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cmdParaConfig)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtIncomingDate)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtDatewise)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtSupplier)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtEnforceQty)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmdUniqueBarcode)
        Me.Controls.Add(Me.txtBarcode)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtMarkup)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtRowWisePrice)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtParaDiscount)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPriceFld)
        Me.Controls.Add(Me.txtMaintSalePrice)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtMaintMRP)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNoOfParameter)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigParameter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigParameter"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNoOfParameter As KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMaintMRP As KPTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPriceFld As KPTextBox
    Friend WithEvents txtMaintSalePrice As KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNarration As KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtParaDiscount As KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRowWisePrice As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMarkup As KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtBarcode As KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdUniqueBarcode As System.Windows.Forms.Button
    Friend WithEvents txtEnforceQty As KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSupplier As KPTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDatewise As KPTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtIncomingDate As KPTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdParaConfig As System.Windows.Forms.Button
    Friend WithEvents txtCriticalLevel As KPTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtEnableLotNumber As KPTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtEnableMCWiseCriticalLevel As KPTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtSP3Name As KPTextBox
    Friend WithEvents txtSP2Name As KPTextBox
    Friend WithEvents txtSP1Name As KPTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtPromptSalePrice As KPTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtUBCPuchOrderEntry As KPTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TxtParamterConfig As KPListDefault
    Friend WithEvents txtImagePath As KPTextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtDisableDropDownList As KPTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtTrackingNo As KPTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtParamNegWarnig As KPListDefault
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtNarrationName As KPTextBox
    Friend WithEvents txtLotNoConfig As KPListDefault
End Class
