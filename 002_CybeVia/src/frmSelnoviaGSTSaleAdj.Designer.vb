<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelnoviaGSTSaleAdj
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAdvance = New System.Windows.Forms.Label()
        Me.lblRegion = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.TAmt8 = New System.Windows.Forms.Label()
        Me.lblTotalTaxSummary = New System.Windows.Forms.Label()
        Me.lblTotalsIGST = New System.Windows.Forms.Label()
        Me.lblTotalsSGST = New System.Windows.Forms.Label()
        Me.lblIGST = New System.Windows.Forms.Label()
        Me.lblTaxRate = New System.Windows.Forms.Label()
        Me.lblTotals = New System.Windows.Forms.Label()
        Me.lblTaxAmt = New System.Windows.Forms.Label()
        Me.lblSGST = New System.Windows.Forms.Label()
        Me.TRate1 = New System.Windows.Forms.Label()
        Me.TAmt1 = New System.Windows.Forms.Label()
        Me.IGST1 = New System.Windows.Forms.Label()
        Me.SGST1 = New System.Windows.Forms.Label()
        Me.TRate2 = New System.Windows.Forms.Label()
        Me.TAmt2 = New System.Windows.Forms.Label()
        Me.IGST2 = New System.Windows.Forms.Label()
        Me.SGST2 = New System.Windows.Forms.Label()
        Me.TRate3 = New System.Windows.Forms.Label()
        Me.TAmt3 = New System.Windows.Forms.Label()
        Me.IGST3 = New System.Windows.Forms.Label()
        Me.SGST3 = New System.Windows.Forms.Label()
        Me.TRate4 = New System.Windows.Forms.Label()
        Me.TAmt4 = New System.Windows.Forms.Label()
        Me.IGST4 = New System.Windows.Forms.Label()
        Me.SGST4 = New System.Windows.Forms.Label()
        Me.TRate5 = New System.Windows.Forms.Label()
        Me.TAmt5 = New System.Windows.Forms.Label()
        Me.IGST5 = New System.Windows.Forms.Label()
        Me.SGST5 = New System.Windows.Forms.Label()
        Me.TRate6 = New System.Windows.Forms.Label()
        Me.TAmt6 = New System.Windows.Forms.Label()
        Me.IGST6 = New System.Windows.Forms.Label()
        Me.SGST6 = New System.Windows.Forms.Label()
        Me.TRate7 = New System.Windows.Forms.Label()
        Me.TAmt7 = New System.Windows.Forms.Label()
        Me.SGST8 = New System.Windows.Forms.Label()
        Me.IGST7 = New System.Windows.Forms.Label()
        Me.IGST8 = New System.Windows.Forms.Label()
        Me.SGST7 = New System.Windows.Forms.Label()
        Me.TRate8 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblCrDr_Amt = New System.Windows.Forms.Label()
        Me.TaxRateCalculate1 = New System.Windows.Forms.Label()
        Me.TaxRateCalculate2 = New System.Windows.Forms.Label()
        Me.TaxRateCalculate3 = New System.Windows.Forms.Label()
        Me.TaxRateCalculate4 = New System.Windows.Forms.Label()
        Me.TaxRateCalculate5 = New System.Windows.Forms.Label()
        Me.TaxRateCalculate6 = New System.Windows.Forms.Label()
        Me.TaxRateCalculate7 = New System.Windows.Forms.Label()
        Me.TaxRateCalculate8 = New System.Windows.Forms.Label()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpGridW1 = New CybeVia.KPGridW()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAdvance
        '
        Me.lblAdvance.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdvance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvance.Location = New System.Drawing.Point(3, 79)
        Me.lblAdvance.Name = "lblAdvance"
        Me.lblAdvance.Size = New System.Drawing.Size(764, 27)
        Me.lblAdvance.TabIndex = 15225
        Me.lblAdvance.Text = "Advance Amount to be Allocated : Rs. "
        Me.lblAdvance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRegion
        '
        Me.lblRegion.BackColor = System.Drawing.SystemColors.Control
        Me.lblRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegion.Location = New System.Drawing.Point(3, 54)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(764, 25)
        Me.lblRegion.TabIndex = 15224
        Me.lblRegion.Text = "Region : "
        Me.lblRegion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(3, 27)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(764, 27)
        Me.lblAccount.TabIndex = 15223
        Me.lblAccount.Text = "Party Name : "
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(13, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 16)
        Me.Label3.TabIndex = 15227
        Me.Label3.Text = "Allocation of Advance with GST"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(803, 22)
        Me.lblTitle.TabIndex = 15226
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(785, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15228
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(803, 507)
        Me.PictureBox1.TabIndex = 15229
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 491)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(803, 16)
        Me.Label1.TabIndex = 15366
        Me.Label1.Text = "F2>>Save   Esc>>Quit   "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RefList
        '
        Me.RefList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.FormattingEnabled = True
        Me.RefList.ItemHeight = 16
        Me.RefList.Location = New System.Drawing.Point(329, 184)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(145, 82)
        Me.RefList.Sorted = True
        Me.RefList.TabIndex = 15369
        Me.RefList.Visible = False
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(329, 163)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 15368
        Me.txtRefList.Visible = False
        '
        'TAmt8
        '
        Me.TAmt8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt8.Location = New System.Drawing.Point(186, 444)
        Me.TAmt8.Name = "TAmt8"
        Me.TAmt8.Size = New System.Drawing.Size(100, 15)
        Me.TAmt8.TabIndex = 15404
        Me.TAmt8.Text = "Taxable Amount"
        Me.TAmt8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalTaxSummary
        '
        Me.lblTotalTaxSummary.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalTaxSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTaxSummary.Location = New System.Drawing.Point(186, 468)
        Me.lblTotalTaxSummary.Name = "lblTotalTaxSummary"
        Me.lblTotalTaxSummary.Size = New System.Drawing.Size(100, 15)
        Me.lblTotalTaxSummary.TabIndex = 15407
        Me.lblTotalTaxSummary.Text = "0.00"
        Me.lblTotalTaxSummary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalsIGST
        '
        Me.lblTotalsIGST.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalsIGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalsIGST.Location = New System.Drawing.Point(326, 468)
        Me.lblTotalsIGST.Name = "lblTotalsIGST"
        Me.lblTotalsIGST.Size = New System.Drawing.Size(90, 15)
        Me.lblTotalsIGST.TabIndex = 15409
        Me.lblTotalsIGST.Text = "0.00"
        Me.lblTotalsIGST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalsSGST
        '
        Me.lblTotalsSGST.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalsSGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalsSGST.Location = New System.Drawing.Point(452, 467)
        Me.lblTotalsSGST.Name = "lblTotalsSGST"
        Me.lblTotalsSGST.Size = New System.Drawing.Size(90, 15)
        Me.lblTotalsSGST.TabIndex = 15410
        Me.lblTotalsSGST.Text = "0.00"
        Me.lblTotalsSGST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIGST
        '
        Me.lblIGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIGST.Location = New System.Drawing.Point(326, 320)
        Me.lblIGST.Name = "lblIGST"
        Me.lblIGST.Size = New System.Drawing.Size(90, 15)
        Me.lblIGST.TabIndex = 15373
        Me.lblIGST.Text = "Amt Adjusted"
        Me.lblIGST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxRate
        '
        Me.lblTaxRate.AutoSize = True
        Me.lblTaxRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxRate.Location = New System.Drawing.Point(47, 320)
        Me.lblTaxRate.Name = "lblTaxRate"
        Me.lblTaxRate.Size = New System.Drawing.Size(63, 16)
        Me.lblTaxRate.TabIndex = 15371
        Me.lblTaxRate.Text = "Tax Rate"
        '
        'lblTotals
        '
        Me.lblTotals.BackColor = System.Drawing.Color.Transparent
        Me.lblTotals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotals.Location = New System.Drawing.Point(52, 468)
        Me.lblTotals.Name = "lblTotals"
        Me.lblTotals.Size = New System.Drawing.Size(75, 13)
        Me.lblTotals.TabIndex = 15408
        Me.lblTotals.Text = "Totals"
        Me.lblTotals.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxAmt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTaxAmt.Location = New System.Drawing.Point(116, 320)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(170, 15)
        Me.lblTaxAmt.TabIndex = 15372
        Me.lblTaxAmt.Text = "Amt. to be Adjusted"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSGST
        '
        Me.lblSGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSGST.Location = New System.Drawing.Point(457, 319)
        Me.lblSGST.Name = "lblSGST"
        Me.lblSGST.Size = New System.Drawing.Size(90, 15)
        Me.lblSGST.TabIndex = 15374
        Me.lblSGST.Text = "Pending Amt."
        Me.lblSGST.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TRate1
        '
        Me.TRate1.AutoSize = True
        Me.TRate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate1.Location = New System.Drawing.Point(47, 339)
        Me.TRate1.Name = "TRate1"
        Me.TRate1.Size = New System.Drawing.Size(56, 15)
        Me.TRate1.TabIndex = 15375
        Me.TRate1.Text = "Tax Rate"
        '
        'TAmt1
        '
        Me.TAmt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt1.Location = New System.Drawing.Point(186, 339)
        Me.TAmt1.Name = "TAmt1"
        Me.TAmt1.Size = New System.Drawing.Size(100, 15)
        Me.TAmt1.TabIndex = 15376
        Me.TAmt1.Text = "22,88,88,999.00"
        Me.TAmt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IGST1
        '
        Me.IGST1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST1.Location = New System.Drawing.Point(326, 339)
        Me.IGST1.Name = "IGST1"
        Me.IGST1.Size = New System.Drawing.Size(90, 15)
        Me.IGST1.TabIndex = 15377
        Me.IGST1.Text = "88,88,999.00"
        Me.IGST1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SGST1
        '
        Me.SGST1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST1.Location = New System.Drawing.Point(452, 338)
        Me.SGST1.Name = "SGST1"
        Me.SGST1.Size = New System.Drawing.Size(90, 15)
        Me.SGST1.TabIndex = 15378
        Me.SGST1.Text = "88,88,999.00"
        Me.SGST1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TRate2
        '
        Me.TRate2.AutoSize = True
        Me.TRate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate2.Location = New System.Drawing.Point(47, 354)
        Me.TRate2.Name = "TRate2"
        Me.TRate2.Size = New System.Drawing.Size(56, 15)
        Me.TRate2.TabIndex = 15379
        Me.TRate2.Text = "Tax Rate"
        '
        'TAmt2
        '
        Me.TAmt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt2.Location = New System.Drawing.Point(186, 354)
        Me.TAmt2.Name = "TAmt2"
        Me.TAmt2.Size = New System.Drawing.Size(100, 15)
        Me.TAmt2.TabIndex = 15380
        Me.TAmt2.Text = "Taxable Amount"
        Me.TAmt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IGST2
        '
        Me.IGST2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST2.Location = New System.Drawing.Point(326, 354)
        Me.IGST2.Name = "IGST2"
        Me.IGST2.Size = New System.Drawing.Size(90, 15)
        Me.IGST2.TabIndex = 15381
        Me.IGST2.Text = "88,88,999.00"
        Me.IGST2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SGST2
        '
        Me.SGST2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST2.Location = New System.Drawing.Point(452, 353)
        Me.SGST2.Name = "SGST2"
        Me.SGST2.Size = New System.Drawing.Size(90, 15)
        Me.SGST2.TabIndex = 15382
        Me.SGST2.Text = "88,88,999.00"
        Me.SGST2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TRate3
        '
        Me.TRate3.AutoSize = True
        Me.TRate3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate3.Location = New System.Drawing.Point(47, 369)
        Me.TRate3.Name = "TRate3"
        Me.TRate3.Size = New System.Drawing.Size(56, 15)
        Me.TRate3.TabIndex = 15383
        Me.TRate3.Text = "Tax Rate"
        '
        'TAmt3
        '
        Me.TAmt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt3.Location = New System.Drawing.Point(186, 369)
        Me.TAmt3.Name = "TAmt3"
        Me.TAmt3.Size = New System.Drawing.Size(100, 15)
        Me.TAmt3.TabIndex = 15384
        Me.TAmt3.Text = "Taxable Amount"
        Me.TAmt3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IGST3
        '
        Me.IGST3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST3.Location = New System.Drawing.Point(326, 369)
        Me.IGST3.Name = "IGST3"
        Me.IGST3.Size = New System.Drawing.Size(90, 15)
        Me.IGST3.TabIndex = 15385
        Me.IGST3.Text = "IGST"
        Me.IGST3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SGST3
        '
        Me.SGST3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST3.Location = New System.Drawing.Point(452, 368)
        Me.SGST3.Name = "SGST3"
        Me.SGST3.Size = New System.Drawing.Size(90, 15)
        Me.SGST3.TabIndex = 15386
        Me.SGST3.Text = "SGST"
        Me.SGST3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TRate4
        '
        Me.TRate4.AutoSize = True
        Me.TRate4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate4.Location = New System.Drawing.Point(47, 384)
        Me.TRate4.Name = "TRate4"
        Me.TRate4.Size = New System.Drawing.Size(56, 15)
        Me.TRate4.TabIndex = 15387
        Me.TRate4.Text = "Tax Rate"
        '
        'TAmt4
        '
        Me.TAmt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt4.Location = New System.Drawing.Point(186, 384)
        Me.TAmt4.Name = "TAmt4"
        Me.TAmt4.Size = New System.Drawing.Size(100, 15)
        Me.TAmt4.TabIndex = 15388
        Me.TAmt4.Text = "Taxable Amount"
        Me.TAmt4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IGST4
        '
        Me.IGST4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST4.Location = New System.Drawing.Point(326, 384)
        Me.IGST4.Name = "IGST4"
        Me.IGST4.Size = New System.Drawing.Size(90, 15)
        Me.IGST4.TabIndex = 15389
        Me.IGST4.Text = "IGST"
        Me.IGST4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SGST4
        '
        Me.SGST4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST4.Location = New System.Drawing.Point(452, 383)
        Me.SGST4.Name = "SGST4"
        Me.SGST4.Size = New System.Drawing.Size(90, 15)
        Me.SGST4.TabIndex = 15390
        Me.SGST4.Text = "SGST"
        Me.SGST4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TRate5
        '
        Me.TRate5.AutoSize = True
        Me.TRate5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate5.Location = New System.Drawing.Point(47, 399)
        Me.TRate5.Name = "TRate5"
        Me.TRate5.Size = New System.Drawing.Size(56, 15)
        Me.TRate5.TabIndex = 15391
        Me.TRate5.Text = "Tax Rate"
        '
        'TAmt5
        '
        Me.TAmt5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt5.Location = New System.Drawing.Point(186, 399)
        Me.TAmt5.Name = "TAmt5"
        Me.TAmt5.Size = New System.Drawing.Size(100, 15)
        Me.TAmt5.TabIndex = 15392
        Me.TAmt5.Text = "Taxable Amount"
        Me.TAmt5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IGST5
        '
        Me.IGST5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST5.Location = New System.Drawing.Point(326, 399)
        Me.IGST5.Name = "IGST5"
        Me.IGST5.Size = New System.Drawing.Size(90, 15)
        Me.IGST5.TabIndex = 15393
        Me.IGST5.Text = "IGST"
        Me.IGST5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SGST5
        '
        Me.SGST5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST5.Location = New System.Drawing.Point(452, 398)
        Me.SGST5.Name = "SGST5"
        Me.SGST5.Size = New System.Drawing.Size(90, 15)
        Me.SGST5.TabIndex = 15394
        Me.SGST5.Text = "SGST"
        Me.SGST5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TRate6
        '
        Me.TRate6.AutoSize = True
        Me.TRate6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate6.Location = New System.Drawing.Point(47, 414)
        Me.TRate6.Name = "TRate6"
        Me.TRate6.Size = New System.Drawing.Size(56, 15)
        Me.TRate6.TabIndex = 15395
        Me.TRate6.Text = "Tax Rate"
        '
        'TAmt6
        '
        Me.TAmt6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt6.Location = New System.Drawing.Point(186, 414)
        Me.TAmt6.Name = "TAmt6"
        Me.TAmt6.Size = New System.Drawing.Size(100, 15)
        Me.TAmt6.TabIndex = 15396
        Me.TAmt6.Text = "Taxable Amount"
        Me.TAmt6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IGST6
        '
        Me.IGST6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST6.Location = New System.Drawing.Point(326, 414)
        Me.IGST6.Name = "IGST6"
        Me.IGST6.Size = New System.Drawing.Size(90, 15)
        Me.IGST6.TabIndex = 15397
        Me.IGST6.Text = "IGST"
        Me.IGST6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SGST6
        '
        Me.SGST6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST6.Location = New System.Drawing.Point(452, 413)
        Me.SGST6.Name = "SGST6"
        Me.SGST6.Size = New System.Drawing.Size(90, 15)
        Me.SGST6.TabIndex = 15398
        Me.SGST6.Text = "SGST"
        Me.SGST6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TRate7
        '
        Me.TRate7.AutoSize = True
        Me.TRate7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate7.Location = New System.Drawing.Point(47, 429)
        Me.TRate7.Name = "TRate7"
        Me.TRate7.Size = New System.Drawing.Size(56, 15)
        Me.TRate7.TabIndex = 15399
        Me.TRate7.Text = "Tax Rate"
        '
        'TAmt7
        '
        Me.TAmt7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt7.Location = New System.Drawing.Point(186, 429)
        Me.TAmt7.Name = "TAmt7"
        Me.TAmt7.Size = New System.Drawing.Size(100, 15)
        Me.TAmt7.TabIndex = 15400
        Me.TAmt7.Text = "Taxable Amount"
        Me.TAmt7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SGST8
        '
        Me.SGST8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST8.Location = New System.Drawing.Point(452, 443)
        Me.SGST8.Name = "SGST8"
        Me.SGST8.Size = New System.Drawing.Size(90, 15)
        Me.SGST8.TabIndex = 15406
        Me.SGST8.Text = "SGST"
        Me.SGST8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IGST7
        '
        Me.IGST7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST7.Location = New System.Drawing.Point(326, 429)
        Me.IGST7.Name = "IGST7"
        Me.IGST7.Size = New System.Drawing.Size(90, 15)
        Me.IGST7.TabIndex = 15401
        Me.IGST7.Text = "IGST"
        Me.IGST7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IGST8
        '
        Me.IGST8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST8.Location = New System.Drawing.Point(326, 444)
        Me.IGST8.Name = "IGST8"
        Me.IGST8.Size = New System.Drawing.Size(90, 15)
        Me.IGST8.TabIndex = 15405
        Me.IGST8.Text = "IGST"
        Me.IGST8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SGST7
        '
        Me.SGST7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST7.Location = New System.Drawing.Point(452, 428)
        Me.SGST7.Name = "SGST7"
        Me.SGST7.Size = New System.Drawing.Size(90, 15)
        Me.SGST7.TabIndex = 15402
        Me.SGST7.Text = "SGST"
        Me.SGST7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TRate8
        '
        Me.TRate8.AutoSize = True
        Me.TRate8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate8.Location = New System.Drawing.Point(47, 444)
        Me.TRate8.Name = "TRate8"
        Me.TRate8.Size = New System.Drawing.Size(56, 15)
        Me.TRate8.TabIndex = 15403
        Me.TRate8.Text = "Tax Rate"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(579, 465)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15411
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(697, 463)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15412
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblCrDr_Amt
        '
        Me.lblCrDr_Amt.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Amt.Location = New System.Drawing.Point(524, 271)
        Me.lblCrDr_Amt.Name = "lblCrDr_Amt"
        Me.lblCrDr_Amt.Size = New System.Drawing.Size(127, 21)
        Me.lblCrDr_Amt.TabIndex = 15413
        Me.lblCrDr_Amt.Text = "0.00"
        Me.lblCrDr_Amt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TaxRateCalculate1
        '
        Me.TaxRateCalculate1.AutoSize = True
        Me.TaxRateCalculate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxRateCalculate1.Location = New System.Drawing.Point(576, 338)
        Me.TaxRateCalculate1.Name = "TaxRateCalculate1"
        Me.TaxRateCalculate1.Size = New System.Drawing.Size(25, 15)
        Me.TaxRateCalculate1.TabIndex = 15414
        Me.TaxRateCalculate1.Text = "-12"
        Me.TaxRateCalculate1.Visible = False
        '
        'TaxRateCalculate2
        '
        Me.TaxRateCalculate2.AutoSize = True
        Me.TaxRateCalculate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxRateCalculate2.Location = New System.Drawing.Point(576, 353)
        Me.TaxRateCalculate2.Name = "TaxRateCalculate2"
        Me.TaxRateCalculate2.Size = New System.Drawing.Size(25, 15)
        Me.TaxRateCalculate2.TabIndex = 15415
        Me.TaxRateCalculate2.Text = "-12"
        Me.TaxRateCalculate2.Visible = False
        '
        'TaxRateCalculate3
        '
        Me.TaxRateCalculate3.AutoSize = True
        Me.TaxRateCalculate3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxRateCalculate3.Location = New System.Drawing.Point(576, 368)
        Me.TaxRateCalculate3.Name = "TaxRateCalculate3"
        Me.TaxRateCalculate3.Size = New System.Drawing.Size(25, 15)
        Me.TaxRateCalculate3.TabIndex = 15416
        Me.TaxRateCalculate3.Text = "-12"
        Me.TaxRateCalculate3.Visible = False
        '
        'TaxRateCalculate4
        '
        Me.TaxRateCalculate4.AutoSize = True
        Me.TaxRateCalculate4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxRateCalculate4.Location = New System.Drawing.Point(576, 383)
        Me.TaxRateCalculate4.Name = "TaxRateCalculate4"
        Me.TaxRateCalculate4.Size = New System.Drawing.Size(25, 15)
        Me.TaxRateCalculate4.TabIndex = 15417
        Me.TaxRateCalculate4.Text = "-12"
        Me.TaxRateCalculate4.Visible = False
        '
        'TaxRateCalculate5
        '
        Me.TaxRateCalculate5.AutoSize = True
        Me.TaxRateCalculate5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxRateCalculate5.Location = New System.Drawing.Point(576, 398)
        Me.TaxRateCalculate5.Name = "TaxRateCalculate5"
        Me.TaxRateCalculate5.Size = New System.Drawing.Size(25, 15)
        Me.TaxRateCalculate5.TabIndex = 15418
        Me.TaxRateCalculate5.Text = "-12"
        Me.TaxRateCalculate5.Visible = False
        '
        'TaxRateCalculate6
        '
        Me.TaxRateCalculate6.AutoSize = True
        Me.TaxRateCalculate6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxRateCalculate6.Location = New System.Drawing.Point(576, 413)
        Me.TaxRateCalculate6.Name = "TaxRateCalculate6"
        Me.TaxRateCalculate6.Size = New System.Drawing.Size(25, 15)
        Me.TaxRateCalculate6.TabIndex = 15419
        Me.TaxRateCalculate6.Text = "-12"
        Me.TaxRateCalculate6.Visible = False
        '
        'TaxRateCalculate7
        '
        Me.TaxRateCalculate7.AutoSize = True
        Me.TaxRateCalculate7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxRateCalculate7.Location = New System.Drawing.Point(576, 428)
        Me.TaxRateCalculate7.Name = "TaxRateCalculate7"
        Me.TaxRateCalculate7.Size = New System.Drawing.Size(25, 15)
        Me.TaxRateCalculate7.TabIndex = 15420
        Me.TaxRateCalculate7.Text = "-12"
        Me.TaxRateCalculate7.Visible = False
        '
        'TaxRateCalculate8
        '
        Me.TaxRateCalculate8.AutoSize = True
        Me.TaxRateCalculate8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxRateCalculate8.Location = New System.Drawing.Point(576, 443)
        Me.TaxRateCalculate8.Name = "TaxRateCalculate8"
        Me.TaxRateCalculate8.Size = New System.Drawing.Size(25, 15)
        Me.TaxRateCalculate8.TabIndex = 15421
        Me.TaxRateCalculate8.Text = "-12"
        Me.TaxRateCalculate8.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(480, 150)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 15422
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(28, 295)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(532, 193)
        Me.KpGroup1.TabIndex = 15370
        Me.KpGroup1.TextControl = "Advance Adjustment Summary"
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(26, 109)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(751, 159)
        Me.KpGridW1.TabIndex = 15367
        '
        'frmSelnoviaGSTSaleAdj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(803, 507)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.TaxRateCalculate1)
        Me.Controls.Add(Me.TaxRateCalculate2)
        Me.Controls.Add(Me.TaxRateCalculate3)
        Me.Controls.Add(Me.TaxRateCalculate4)
        Me.Controls.Add(Me.TaxRateCalculate5)
        Me.Controls.Add(Me.TaxRateCalculate6)
        Me.Controls.Add(Me.TaxRateCalculate7)
        Me.Controls.Add(Me.TaxRateCalculate8)
        Me.Controls.Add(Me.lblCrDr_Amt)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TAmt8)
        Me.Controls.Add(Me.lblTotalTaxSummary)
        Me.Controls.Add(Me.lblTotalsIGST)
        Me.Controls.Add(Me.lblTotalsSGST)
        Me.Controls.Add(Me.lblIGST)
        Me.Controls.Add(Me.lblTaxRate)
        Me.Controls.Add(Me.lblTotals)
        Me.Controls.Add(Me.lblTaxAmt)
        Me.Controls.Add(Me.lblSGST)
        Me.Controls.Add(Me.TRate1)
        Me.Controls.Add(Me.TAmt1)
        Me.Controls.Add(Me.IGST1)
        Me.Controls.Add(Me.SGST1)
        Me.Controls.Add(Me.TRate2)
        Me.Controls.Add(Me.TAmt2)
        Me.Controls.Add(Me.IGST2)
        Me.Controls.Add(Me.SGST2)
        Me.Controls.Add(Me.TRate3)
        Me.Controls.Add(Me.TAmt3)
        Me.Controls.Add(Me.IGST3)
        Me.Controls.Add(Me.SGST3)
        Me.Controls.Add(Me.TRate4)
        Me.Controls.Add(Me.TAmt4)
        Me.Controls.Add(Me.IGST4)
        Me.Controls.Add(Me.SGST4)
        Me.Controls.Add(Me.TRate5)
        Me.Controls.Add(Me.TAmt5)
        Me.Controls.Add(Me.IGST5)
        Me.Controls.Add(Me.SGST5)
        Me.Controls.Add(Me.TRate6)
        Me.Controls.Add(Me.TAmt6)
        Me.Controls.Add(Me.IGST6)
        Me.Controls.Add(Me.SGST6)
        Me.Controls.Add(Me.TRate7)
        Me.Controls.Add(Me.TAmt7)
        Me.Controls.Add(Me.SGST8)
        Me.Controls.Add(Me.IGST7)
        Me.Controls.Add(Me.IGST8)
        Me.Controls.Add(Me.SGST7)
        Me.Controls.Add(Me.TRate8)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblAdvance)
        Me.Controls.Add(Me.lblRegion)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSelnoviaGSTSaleAdj"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSelnoviaGSTSaleAdj"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAdvance As System.Windows.Forms.Label
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents RefList As System.Windows.Forms.ListBox
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents TAmt8 As System.Windows.Forms.Label
    Friend WithEvents lblTotalTaxSummary As System.Windows.Forms.Label
    Friend WithEvents lblTotalsIGST As System.Windows.Forms.Label
    Friend WithEvents lblTotalsSGST As System.Windows.Forms.Label
    Friend WithEvents lblIGST As System.Windows.Forms.Label
    Friend WithEvents lblTaxRate As System.Windows.Forms.Label
    Friend WithEvents lblTotals As System.Windows.Forms.Label
    Friend WithEvents lblTaxAmt As System.Windows.Forms.Label
    Friend WithEvents lblSGST As System.Windows.Forms.Label
    Friend WithEvents TRate1 As System.Windows.Forms.Label
    Friend WithEvents TAmt1 As System.Windows.Forms.Label
    Friend WithEvents IGST1 As System.Windows.Forms.Label
    Friend WithEvents SGST1 As System.Windows.Forms.Label
    Friend WithEvents TRate2 As System.Windows.Forms.Label
    Friend WithEvents TAmt2 As System.Windows.Forms.Label
    Friend WithEvents IGST2 As System.Windows.Forms.Label
    Friend WithEvents SGST2 As System.Windows.Forms.Label
    Friend WithEvents TRate3 As System.Windows.Forms.Label
    Friend WithEvents TAmt3 As System.Windows.Forms.Label
    Friend WithEvents IGST3 As System.Windows.Forms.Label
    Friend WithEvents SGST3 As System.Windows.Forms.Label
    Friend WithEvents TRate4 As System.Windows.Forms.Label
    Friend WithEvents TAmt4 As System.Windows.Forms.Label
    Friend WithEvents IGST4 As System.Windows.Forms.Label
    Friend WithEvents SGST4 As System.Windows.Forms.Label
    Friend WithEvents TRate5 As System.Windows.Forms.Label
    Friend WithEvents TAmt5 As System.Windows.Forms.Label
    Friend WithEvents IGST5 As System.Windows.Forms.Label
    Friend WithEvents SGST5 As System.Windows.Forms.Label
    Friend WithEvents TRate6 As System.Windows.Forms.Label
    Friend WithEvents TAmt6 As System.Windows.Forms.Label
    Friend WithEvents IGST6 As System.Windows.Forms.Label
    Friend WithEvents SGST6 As System.Windows.Forms.Label
    Friend WithEvents TRate7 As System.Windows.Forms.Label
    Friend WithEvents TAmt7 As System.Windows.Forms.Label
    Friend WithEvents SGST8 As System.Windows.Forms.Label
    Friend WithEvents IGST7 As System.Windows.Forms.Label
    Friend WithEvents IGST8 As System.Windows.Forms.Label
    Friend WithEvents SGST7 As System.Windows.Forms.Label
    Friend WithEvents TRate8 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblCrDr_Amt As System.Windows.Forms.Label
    Friend WithEvents TaxRateCalculate1 As System.Windows.Forms.Label
    Friend WithEvents TaxRateCalculate2 As System.Windows.Forms.Label
    Friend WithEvents TaxRateCalculate3 As System.Windows.Forms.Label
    Friend WithEvents TaxRateCalculate4 As System.Windows.Forms.Label
    Friend WithEvents TaxRateCalculate5 As System.Windows.Forms.Label
    Friend WithEvents TaxRateCalculate6 As System.Windows.Forms.Label
    Friend WithEvents TaxRateCalculate7 As System.Windows.Forms.Label
    Friend WithEvents TaxRateCalculate8 As System.Windows.Forms.Label
    Friend WithEvents txtNumber As CybeVia.KPTextBox
End Class
