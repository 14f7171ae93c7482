Partial Class FrmItemPriceDiscount
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.TopGrpBox = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPricePer = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.disc1 = New System.Windows.Forms.Label
        Me.Disc3 = New System.Windows.Forms.Label
        Me.Disc2 = New System.Windows.Forms.Label
        Me.Disc4 = New System.Windows.Forms.Label
        Me.Disc5 = New System.Windows.Forms.Label
        Me.Disc1Basis = New System.Windows.Forms.Label
        Me.Disc1Amt = New System.Windows.Forms.Label
        Me.Disc4Amt = New System.Windows.Forms.Label
        Me.Disc4Basis = New System.Windows.Forms.Label
        Me.Disc3Price = New System.Windows.Forms.Label
        Me.Disc3Amt = New System.Windows.Forms.Label
        Me.Disc3Basis = New System.Windows.Forms.Label
        Me.Disc2Price = New System.Windows.Forms.Label
        Me.Disc2Amt = New System.Windows.Forms.Label
        Me.Disc2Basis = New System.Windows.Forms.Label
        Me.Disc1Price = New System.Windows.Forms.Label
        Me.Disc4Price = New System.Windows.Forms.Label
        Me.DiscTotalEffPrice = New System.Windows.Forms.Label
        Me.Disc5Amt = New System.Windows.Forms.Label
        Me.Disc5Basis = New System.Windows.Forms.Label
        Me.Disc5Price = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.CmdSave = New System.Windows.Forms.Button
        Me.DiscTotalAmt = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtStructureName = New KPListBox
        Me.Disc3Value = New KPTextBox
        Me.Disc4Value = New KPTextBox
        Me.Disc5Value = New KPTextBox
        Me.Disc2Value = New KPTextBox
        Me.Disc1Value = New KPTextBox
        Me.txtListPrice = New KPTextBox
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(266, 263)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(196, 19)
        Me.lblBottom.TabIndex = 15385
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 262)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(711, 21)
        Me.PictureBottom.TabIndex = 15384
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(256, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(216, 17)
        Me.lblTitle.TabIndex = 15383
        Me.lblTitle.Text = "Item Price And Discount"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(691, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15382
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TopGrpBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopGrpBox.Location = New System.Drawing.Point(0, 1)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(711, 21)
        Me.TopGrpBox.TabIndex = 15381
        Me.TopGrpBox.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(712, 286)
        Me.PictureBox1.TabIndex = 15380
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(42, 256)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 21)
        Me.Label1.TabIndex = 15396
        Me.Label1.Text = "(Structure Name : Compound Discount % of Price)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'lblPricePer
        '
        Me.lblPricePer.AutoSize = True
        Me.lblPricePer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPricePer.Location = New System.Drawing.Point(13, 31)
        Me.lblPricePer.Name = "lblPricePer"
        Me.lblPricePer.Size = New System.Drawing.Size(69, 16)
        Me.lblPricePer.TabIndex = 15395
        Me.lblPricePer.Text = "Price/Pcs."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(174, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 16)
        Me.Label2.TabIndex = 15397
        Me.Label2.Text = "Value"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(316, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 16)
        Me.Label3.TabIndex = 15398
        Me.Label3.Text = "Basis"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(448, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 16)
        Me.Label4.TabIndex = 15399
        Me.Label4.Text = "Discount Amt."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(598, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 16)
        Me.Label5.TabIndex = 15400
        Me.Label5.Text = "Effective Price"
        '
        'disc1
        '
        Me.disc1.AutoSize = True
        Me.disc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.disc1.Location = New System.Drawing.Point(12, 74)
        Me.disc1.Name = "disc1"
        Me.disc1.Size = New System.Drawing.Size(69, 16)
        Me.disc1.TabIndex = 15401
        Me.disc1.Text = "Price/Pcs."
        Me.disc1.Visible = False
        '
        'Disc3
        '
        Me.Disc3.AutoSize = True
        Me.Disc3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc3.Location = New System.Drawing.Point(12, 126)
        Me.Disc3.Name = "Disc3"
        Me.Disc3.Size = New System.Drawing.Size(69, 16)
        Me.Disc3.TabIndex = 15402
        Me.Disc3.Text = "Price/Pcs."
        Me.Disc3.Visible = False
        '
        'Disc2
        '
        Me.Disc2.AutoSize = True
        Me.Disc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc2.Location = New System.Drawing.Point(12, 102)
        Me.Disc2.Name = "Disc2"
        Me.Disc2.Size = New System.Drawing.Size(69, 16)
        Me.Disc2.TabIndex = 15403
        Me.Disc2.Text = "Price/Pcs."
        Me.Disc2.Visible = False
        '
        'Disc4
        '
        Me.Disc4.AutoSize = True
        Me.Disc4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc4.Location = New System.Drawing.Point(12, 150)
        Me.Disc4.Name = "Disc4"
        Me.Disc4.Size = New System.Drawing.Size(69, 16)
        Me.Disc4.TabIndex = 15404
        Me.Disc4.Text = "Price/Pcs."
        Me.Disc4.Visible = False
        '
        'Disc5
        '
        Me.Disc5.AutoSize = True
        Me.Disc5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc5.Location = New System.Drawing.Point(13, 174)
        Me.Disc5.Name = "Disc5"
        Me.Disc5.Size = New System.Drawing.Size(69, 16)
        Me.Disc5.TabIndex = 15405
        Me.Disc5.Text = "Price/Pcs."
        Me.Disc5.Visible = False
        '
        'Disc1Basis
        '
        Me.Disc1Basis.AutoSize = True
        Me.Disc1Basis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc1Basis.Location = New System.Drawing.Point(303, 77)
        Me.Disc1Basis.Name = "Disc1Basis"
        Me.Disc1Basis.Size = New System.Drawing.Size(69, 16)
        Me.Disc1Basis.TabIndex = 15407
        Me.Disc1Basis.Text = "Price/Pcs."
        Me.Disc1Basis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Disc1Basis.Visible = False
        '
        'Disc1Amt
        '
        Me.Disc1Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc1Amt.Location = New System.Drawing.Point(389, 77)
        Me.Disc1Amt.Name = "Disc1Amt"
        Me.Disc1Amt.Size = New System.Drawing.Size(145, 16)
        Me.Disc1Amt.TabIndex = 15408
        Me.Disc1Amt.Text = "0.00"
        Me.Disc1Amt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc1Amt.Visible = False
        '
        'Disc4Amt
        '
        Me.Disc4Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc4Amt.Location = New System.Drawing.Point(389, 150)
        Me.Disc4Amt.Name = "Disc4Amt"
        Me.Disc4Amt.Size = New System.Drawing.Size(145, 16)
        Me.Disc4Amt.TabIndex = 15409
        Me.Disc4Amt.Text = "0.00"
        Me.Disc4Amt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc4Amt.Visible = False
        '
        'Disc4Basis
        '
        Me.Disc4Basis.AutoSize = True
        Me.Disc4Basis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc4Basis.Location = New System.Drawing.Point(303, 150)
        Me.Disc4Basis.Name = "Disc4Basis"
        Me.Disc4Basis.Size = New System.Drawing.Size(69, 16)
        Me.Disc4Basis.TabIndex = 15410
        Me.Disc4Basis.Text = "Price/Pcs."
        Me.Disc4Basis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Disc4Basis.Visible = False
        '
        'Disc3Price
        '
        Me.Disc3Price.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc3Price.Location = New System.Drawing.Point(610, 126)
        Me.Disc3Price.Name = "Disc3Price"
        Me.Disc3Price.Size = New System.Drawing.Size(69, 16)
        Me.Disc3Price.TabIndex = 15411
        Me.Disc3Price.Text = "0.00"
        Me.Disc3Price.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc3Price.Visible = False
        '
        'Disc3Amt
        '
        Me.Disc3Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc3Amt.Location = New System.Drawing.Point(389, 126)
        Me.Disc3Amt.Name = "Disc3Amt"
        Me.Disc3Amt.Size = New System.Drawing.Size(145, 16)
        Me.Disc3Amt.TabIndex = 15412
        Me.Disc3Amt.Text = "0.00"
        Me.Disc3Amt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc3Amt.Visible = False
        '
        'Disc3Basis
        '
        Me.Disc3Basis.AutoSize = True
        Me.Disc3Basis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc3Basis.Location = New System.Drawing.Point(303, 126)
        Me.Disc3Basis.Name = "Disc3Basis"
        Me.Disc3Basis.Size = New System.Drawing.Size(69, 16)
        Me.Disc3Basis.TabIndex = 15413
        Me.Disc3Basis.Text = "Price/Pcs."
        Me.Disc3Basis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Disc3Basis.Visible = False
        '
        'Disc2Price
        '
        Me.Disc2Price.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc2Price.Location = New System.Drawing.Point(610, 102)
        Me.Disc2Price.Name = "Disc2Price"
        Me.Disc2Price.Size = New System.Drawing.Size(69, 16)
        Me.Disc2Price.TabIndex = 15414
        Me.Disc2Price.Text = "0.00"
        Me.Disc2Price.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc2Price.Visible = False
        '
        'Disc2Amt
        '
        Me.Disc2Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc2Amt.Location = New System.Drawing.Point(389, 102)
        Me.Disc2Amt.Name = "Disc2Amt"
        Me.Disc2Amt.Size = New System.Drawing.Size(145, 16)
        Me.Disc2Amt.TabIndex = 15415
        Me.Disc2Amt.Text = "0.00"
        Me.Disc2Amt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc2Amt.Visible = False
        '
        'Disc2Basis
        '
        Me.Disc2Basis.AutoSize = True
        Me.Disc2Basis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc2Basis.Location = New System.Drawing.Point(303, 102)
        Me.Disc2Basis.Name = "Disc2Basis"
        Me.Disc2Basis.Size = New System.Drawing.Size(69, 16)
        Me.Disc2Basis.TabIndex = 15416
        Me.Disc2Basis.Text = "Price/Pcs."
        Me.Disc2Basis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Disc2Basis.Visible = False
        '
        'Disc1Price
        '
        Me.Disc1Price.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc1Price.Location = New System.Drawing.Point(610, 77)
        Me.Disc1Price.Name = "Disc1Price"
        Me.Disc1Price.Size = New System.Drawing.Size(69, 16)
        Me.Disc1Price.TabIndex = 15417
        Me.Disc1Price.Text = "0.00"
        Me.Disc1Price.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc1Price.Visible = False
        '
        'Disc4Price
        '
        Me.Disc4Price.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc4Price.Location = New System.Drawing.Point(610, 150)
        Me.Disc4Price.Name = "Disc4Price"
        Me.Disc4Price.Size = New System.Drawing.Size(69, 16)
        Me.Disc4Price.TabIndex = 15419
        Me.Disc4Price.Text = "0.00"
        Me.Disc4Price.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc4Price.Visible = False
        '
        'DiscTotalEffPrice
        '
        Me.DiscTotalEffPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiscTotalEffPrice.Location = New System.Drawing.Point(611, 203)
        Me.DiscTotalEffPrice.Name = "DiscTotalEffPrice"
        Me.DiscTotalEffPrice.Size = New System.Drawing.Size(69, 16)
        Me.DiscTotalEffPrice.TabIndex = 15420
        Me.DiscTotalEffPrice.Text = "0.00"
        Me.DiscTotalEffPrice.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DiscTotalEffPrice.Visible = False
        '
        'Disc5Amt
        '
        Me.Disc5Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc5Amt.Location = New System.Drawing.Point(389, 174)
        Me.Disc5Amt.Name = "Disc5Amt"
        Me.Disc5Amt.Size = New System.Drawing.Size(145, 16)
        Me.Disc5Amt.TabIndex = 15421
        Me.Disc5Amt.Text = "0.00"
        Me.Disc5Amt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc5Amt.Visible = False
        '
        'Disc5Basis
        '
        Me.Disc5Basis.AutoSize = True
        Me.Disc5Basis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc5Basis.Location = New System.Drawing.Point(304, 174)
        Me.Disc5Basis.Name = "Disc5Basis"
        Me.Disc5Basis.Size = New System.Drawing.Size(69, 16)
        Me.Disc5Basis.TabIndex = 15422
        Me.Disc5Basis.Text = "Price/Pcs."
        Me.Disc5Basis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Disc5Basis.Visible = False
        '
        'Disc5Price
        '
        Me.Disc5Price.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Disc5Price.Location = New System.Drawing.Point(611, 174)
        Me.Disc5Price.Name = "Disc5Price"
        Me.Disc5Price.Size = New System.Drawing.Size(69, 16)
        Me.Disc5Price.TabIndex = 15423
        Me.Disc5Price.Text = "0.00"
        Me.Disc5Price.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Disc5Price.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(448, 187)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(108, 16)
        Me.Label27.TabIndex = 15424
        Me.Label27.Text = "-------------------------"
        Me.Label27.Visible = False
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(328, 233)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(75, 23)
        Me.CmdSave.TabIndex = 7
        Me.CmdSave.Text = "Ok"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'DiscTotalAmt
        '
        Me.DiscTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiscTotalAmt.Location = New System.Drawing.Point(389, 203)
        Me.DiscTotalAmt.Name = "DiscTotalAmt"
        Me.DiscTotalAmt.Size = New System.Drawing.Size(145, 16)
        Me.DiscTotalAmt.TabIndex = 15425
        Me.DiscTotalAmt.Text = "0.00"
        Me.DiscTotalAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(256, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 15)
        Me.Label6.TabIndex = 15427
        Me.Label6.Text = "Structure Name : "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStructureName
        '
        Me.txtStructureName.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtStructureName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtStructureName.ListLoadType = CybeVia.ListLoadType.ItemDiscount
        Me.txtStructureName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtStructureName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtStructureName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtStructureName.Location = New System.Drawing.Point(364, 28)
        Me.txtStructureName.Name = "txtStructureName"
        Me.txtStructureName.Size = New System.Drawing.Size(327, 22)
        Me.txtStructureName.TabIndex = 1
        Me.txtStructureName.TextControl = "Simple Discount, % of Price"
        Me.txtStructureName.TextGridListName = ""
        Me.txtStructureName.TextListBefore = ""
        Me.txtStructureName.TextListHeight = 114
        Me.txtStructureName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStructureName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Disc3Value
        '
        Me.Disc3Value.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.Disc3Value.Location = New System.Drawing.Point(150, 123)
        Me.Disc3Value.Name = "Disc3Value"
        Me.Disc3Value.Size = New System.Drawing.Size(102, 22)
        Me.Disc3Value.TabIndex = 4
        Me.Disc3Value.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.Disc3Value.TextControl = "0.0"
        Me.Disc3Value.TextDecimalLen = 2
        Me.Disc3Value.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.Disc3Value.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.Disc3Value.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.Disc3Value.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.Disc3Value.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.Disc3Value.TextLocked = CybeVia.TextLocked.LockFalse
        Me.Disc3Value.TextMaxLength = 0
        Me.Disc3Value.TextPasswordChar = Nothing
        Me.Disc3Value.Visible = False
        '
        'Disc4Value
        '
        Me.Disc4Value.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.Disc4Value.Location = New System.Drawing.Point(150, 147)
        Me.Disc4Value.Name = "Disc4Value"
        Me.Disc4Value.Size = New System.Drawing.Size(102, 22)
        Me.Disc4Value.TabIndex = 5
        Me.Disc4Value.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.Disc4Value.TextControl = "0.0"
        Me.Disc4Value.TextDecimalLen = 2
        Me.Disc4Value.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.Disc4Value.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.Disc4Value.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.Disc4Value.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.Disc4Value.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.Disc4Value.TextLocked = CybeVia.TextLocked.LockFalse
        Me.Disc4Value.TextMaxLength = 0
        Me.Disc4Value.TextPasswordChar = Nothing
        Me.Disc4Value.Visible = False
        '
        'Disc5Value
        '
        Me.Disc5Value.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.Disc5Value.Location = New System.Drawing.Point(151, 171)
        Me.Disc5Value.Name = "Disc5Value"
        Me.Disc5Value.Size = New System.Drawing.Size(102, 22)
        Me.Disc5Value.TabIndex = 6
        Me.Disc5Value.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.Disc5Value.TextControl = "0.0"
        Me.Disc5Value.TextDecimalLen = 2
        Me.Disc5Value.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.Disc5Value.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.Disc5Value.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.Disc5Value.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.Disc5Value.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.Disc5Value.TextLocked = CybeVia.TextLocked.LockFalse
        Me.Disc5Value.TextMaxLength = 0
        Me.Disc5Value.TextPasswordChar = Nothing
        Me.Disc5Value.Visible = False
        '
        'Disc2Value
        '
        Me.Disc2Value.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.Disc2Value.Location = New System.Drawing.Point(150, 99)
        Me.Disc2Value.Name = "Disc2Value"
        Me.Disc2Value.Size = New System.Drawing.Size(102, 22)
        Me.Disc2Value.TabIndex = 3
        Me.Disc2Value.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.Disc2Value.TextControl = "0.0"
        Me.Disc2Value.TextDecimalLen = 2
        Me.Disc2Value.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.Disc2Value.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.Disc2Value.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.Disc2Value.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.Disc2Value.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.Disc2Value.TextLocked = CybeVia.TextLocked.LockFalse
        Me.Disc2Value.TextMaxLength = 0
        Me.Disc2Value.TextPasswordChar = Nothing
        Me.Disc2Value.Visible = False
        '
        'Disc1Value
        '
        Me.Disc1Value.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.Disc1Value.Location = New System.Drawing.Point(150, 74)
        Me.Disc1Value.Name = "Disc1Value"
        Me.Disc1Value.Size = New System.Drawing.Size(102, 22)
        Me.Disc1Value.TabIndex = 2
        Me.Disc1Value.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.Disc1Value.TextControl = "0.0"
        Me.Disc1Value.TextDecimalLen = 2
        Me.Disc1Value.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.Disc1Value.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.Disc1Value.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.Disc1Value.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.Disc1Value.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.Disc1Value.TextLocked = CybeVia.TextLocked.LockFalse
        Me.Disc1Value.TextMaxLength = 0
        Me.Disc1Value.TextPasswordChar = Nothing
        Me.Disc1Value.Visible = False
        '
        'txtListPrice
        '
        Me.txtListPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtListPrice.Location = New System.Drawing.Point(148, 28)
        Me.txtListPrice.Name = "txtListPrice"
        Me.txtListPrice.Size = New System.Drawing.Size(102, 22)
        Me.txtListPrice.TabIndex = 0
        Me.txtListPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtListPrice.TextControl = "0.0"
        Me.txtListPrice.TextDecimalLen = 2
        Me.txtListPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtListPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtListPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtListPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtListPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtListPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtListPrice.TextMaxLength = 0
        Me.txtListPrice.TextPasswordChar = Nothing
        '
        'FrmItemPriceDiscount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 286)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtStructureName)
        Me.Controls.Add(Me.DiscTotalAmt)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.Disc3Value)
        Me.Controls.Add(Me.Disc4Value)
        Me.Controls.Add(Me.Disc5Value)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Disc5Price)
        Me.Controls.Add(Me.Disc5Basis)
        Me.Controls.Add(Me.Disc5Amt)
        Me.Controls.Add(Me.DiscTotalEffPrice)
        Me.Controls.Add(Me.Disc4Price)
        Me.Controls.Add(Me.Disc2Value)
        Me.Controls.Add(Me.Disc1Price)
        Me.Controls.Add(Me.Disc2Basis)
        Me.Controls.Add(Me.Disc2Amt)
        Me.Controls.Add(Me.Disc2Price)
        Me.Controls.Add(Me.Disc3Basis)
        Me.Controls.Add(Me.Disc3Amt)
        Me.Controls.Add(Me.Disc3Price)
        Me.Controls.Add(Me.Disc4Basis)
        Me.Controls.Add(Me.Disc4Amt)
        Me.Controls.Add(Me.Disc1Amt)
        Me.Controls.Add(Me.Disc1Basis)
        Me.Controls.Add(Me.Disc1Value)
        Me.Controls.Add(Me.Disc5)
        Me.Controls.Add(Me.Disc4)
        Me.Controls.Add(Me.Disc2)
        Me.Controls.Add(Me.Disc3)
        Me.Controls.Add(Me.disc1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtListPrice)
        Me.Controls.Add(Me.lblPricePer)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmItemPriceDiscount"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmItemPriceDiscount"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
