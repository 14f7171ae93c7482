Partial Class frmInventryVch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventryVch))
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.lblCashCredit = New System.Windows.Forms.Label()
        Me.lblReverse = New System.Windows.Forms.Label()
        Me.lblITC = New System.Windows.Forms.Label()
        Me.lblRemark2 = New System.Windows.Forms.Label()
        Me.lblSalePurType = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblMC = New System.Windows.Forms.Label()
        Me.lblCurBalance = New System.Windows.Forms.Label()
        Me.lblRemark1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPagePrvBill = New System.Windows.Forms.TabPage()
        Me.ListPrvBill = New System.Windows.Forms.ListView()
        Me.TabPageParty = New System.Windows.Forms.TabPage()
        Me.ListParty = New System.Windows.Forms.ListView()
        Me.TabPageItem = New System.Windows.Forms.TabPage()
        Me.ListItem = New System.Windows.Forms.ListView()
        Me.TabPageSubDetails = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPageTaxSumm = New System.Windows.Forms.TabPage()
        Me.TaxList = New System.Windows.Forms.ListView()
        Me.lblTotalTaxSummary = New System.Windows.Forms.Label()
        Me.lblTotalsIGST = New System.Windows.Forms.Label()
        Me.lblTotalsSGST = New System.Windows.Forms.Label()
        Me.lblTotals = New System.Windows.Forms.Label()
        Me.VchImage3 = New System.Windows.Forms.PictureBox()
        Me.VchImage2 = New System.Windows.Forms.PictureBox()
        Me.VchImage1 = New System.Windows.Forms.PictureBox()
        Me.ItemImage = New System.Windows.Forms.PictureBox()
        Me.AccImage = New System.Windows.Forms.PictureBox()
        Me.cmdTaxF4 = New System.Windows.Forms.Button()
        Me.cmdUpdateDiscount = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblStk = New System.Windows.Forms.Label()
        Me.lblNotionalAmt = New System.Windows.Forms.Label()
        Me.lblNetTaxAmt = New System.Windows.Forms.Label()
        Me.lblAllQty = New System.Windows.Forms.Label()
        Me.lblNetTotal = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblAmt = New System.Windows.Forms.Label()
        Me.lblSalesAcc = New System.Windows.Forms.Label()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.RefListParaAdjust = New System.Windows.Forms.ListBox()
        Me.txtParaAdjust = New System.Windows.Forms.TextBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblType2 = New System.Windows.Forms.Label()
        Me.lblType3 = New System.Windows.Forms.Label()
        Me.lblStk2 = New System.Windows.Forms.Label()
        Me.lblNetTaxAmt2 = New System.Windows.Forms.Label()
        Me.lblNotionalAmt2 = New System.Windows.Forms.Label()
        Me.lblAllQty2 = New System.Windows.Forms.Label()
        Me.lblQty2 = New System.Windows.Forms.Label()
        Me.lblAmt2 = New System.Windows.Forms.Label()
        Me.lblItmGenerated = New System.Windows.Forms.Label()
        Me.lblItmConsumed = New System.Windows.Forms.Label()
        Me.RefListParaAdjustConsumed = New System.Windows.Forms.ListBox()
        Me.txtParaAdjustConsumed = New System.Windows.Forms.TextBox()
        Me.RefListConsumed = New System.Windows.Forms.ListBox()
        Me.txtRefListConsumed = New System.Windows.Forms.TextBox()
        Me.cmdItemGenFirstRowAmt = New System.Windows.Forms.Button()
        Me.lblBom = New System.Windows.Forms.Label()
        Me.lblBomQty = New System.Windows.Forms.Label()
        Me.lblBomUnit = New System.Windows.Forms.Label()
        Me.lblJobID = New System.Windows.Forms.Label()
        Me.lblJobProcess = New System.Windows.Forms.Label()
        Me.lblJobDueDate = New System.Windows.Forms.Label()
        Me.lblParty2 = New System.Windows.Forms.Label()
        Me.getFocus = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.lblNepaliDate = New System.Windows.Forms.Label()
        Me.cmdReferences = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtJobDueDate2 = New CybeVia.KPDate()
        Me.txtDateNepali = New CybeVia.KPDate()
        Me.txtItemSerialNo = New CybeVia.KPTextBarcode()
        Me.txtProcessBom = New CybeVia.KPListDefault()
        Me.ListMastersConsumed = New CybeVia.KPListBoxText()
        Me.ListMasters = New CybeVia.KPListBoxText()
        Me.txtParty = New CybeVia.KPListBoxText()
        Me.txtParty2 = New CybeVia.KPListBox()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.txtJobProcess = New CybeVia.KPListBox()
        Me.txtJobID = New CybeVia.KPTextBox()
        Me.txtBomList = New CybeVia.KPListBox()
        Me.txtBomUnit = New CybeVia.KPTextBox()
        Me.txtBomQty = New CybeVia.KPTextBox()
        Me.txtPriceCateConsumed = New CybeVia.KPListDefault()
        Me.txtFindIDPostionConsumed = New CybeVia.KPListDefault()
        Me.txtParaOpenConsumed = New CybeVia.KPTextBox()
        Me.txtParaPredifineConsumed = New CybeVia.KPListBox()
        Me.txtNumberConsumed = New CybeVia.KPTextBox()
        Me.txtDescriptionConsumed = New CybeVia.KPTextBox()
        Me.ListMCConsumed = New CybeVia.KPListBox()
        Me.txtItemBarcodeConsumed = New CybeVia.KPTextBarcode()
        Me.ListPriceOnConsumed = New CybeVia.KPListDefault()
        Me.txtType2 = New CybeVia.KPListDefault()
        Me.txtMatCent2 = New CybeVia.KPListBox()
        Me.txtPriceCate = New CybeVia.KPListDefault()
        Me.txtFindIDPostion = New CybeVia.KPListDefault()
        Me.ListBSMaster = New CybeVia.KPListBox()
        Me.txtBunNumeric = New CybeVia.KPTextBox()
        Me.txtMode = New CybeVia.KPListDefault()
        Me.txtMatCent = New CybeVia.KPListBox()
        Me.txtParaOpen = New CybeVia.KPTextBox()
        Me.txtParaPredifine = New CybeVia.KPListBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.ListMC = New CybeVia.KPListBox()
        Me.txtItemBarcode = New CybeVia.KPTextBarcode()
        Me.ListPriceOn = New CybeVia.KPListDefault()
        Me.txtCashCredit = New CybeVia.KPListDefault()
        Me.txtITC = New CybeVia.KPListDefault()
        Me.txtSaleType = New CybeVia.KPListBox()
        Me.txtReverseCharge = New CybeVia.KPListDefault()
        Me.txtSalesAccount = New CybeVia.KPListBox()
        Me.txtNarration1 = New CybeVia.KPTextBox()
        Me.txtVchNo = New CybeVia.KPTextBox()
        Me.KpGridW2 = New CybeVia.KPGridW()
        Me.KpGridConsumed = New CybeVia.KPGridW()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtNarration2 = New CybeVia.KPTextBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TabControl1.SuspendLayout()
        Me.TabPagePrvBill.SuspendLayout()
        Me.TabPageParty.SuspendLayout()
        Me.TabPageItem.SuspendLayout()
        Me.TabPageSubDetails.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageTaxSumm.SuspendLayout()
        CType(Me.VchImage3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VchImage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VchImage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(8, 31)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(37, 16)
        Me.lblDate.TabIndex = 15180
        Me.lblDate.Text = "Date"
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(233, 31)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15184
        Me.lblVchno.Text = "Vch No."
        '
        'lblCashCredit
        '
        Me.lblCashCredit.AutoSize = True
        Me.lblCashCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCashCredit.Location = New System.Drawing.Point(910, 90)
        Me.lblCashCredit.Name = "lblCashCredit"
        Me.lblCashCredit.Size = New System.Drawing.Size(87, 16)
        Me.lblCashCredit.TabIndex = 15421
        Me.lblCashCredit.Text = "Cash / Credit "
        Me.lblCashCredit.Visible = False
        '
        'lblReverse
        '
        Me.lblReverse.AutoSize = True
        Me.lblReverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReverse.Location = New System.Drawing.Point(431, 89)
        Me.lblReverse.Name = "lblReverse"
        Me.lblReverse.Size = New System.Drawing.Size(107, 16)
        Me.lblReverse.TabIndex = 15420
        Me.lblReverse.Text = "Reverse Charge"
        Me.lblReverse.Visible = False
        '
        'lblITC
        '
        Me.lblITC.AutoSize = True
        Me.lblITC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblITC.Location = New System.Drawing.Point(806, 62)
        Me.lblITC.Name = "lblITC"
        Me.lblITC.Size = New System.Drawing.Size(85, 16)
        Me.lblITC.TabIndex = 15419
        Me.lblITC.Text = "ITC Eligibility"
        Me.lblITC.Visible = False
        '
        'lblRemark2
        '
        Me.lblRemark2.AutoSize = True
        Me.lblRemark2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark2.Location = New System.Drawing.Point(8, 142)
        Me.lblRemark2.Name = "lblRemark2"
        Me.lblRemark2.Size = New System.Drawing.Size(73, 16)
        Me.lblRemark2.TabIndex = 15418
        Me.lblRemark2.Text = "Narration 2"
        '
        'lblSalePurType
        '
        Me.lblSalePurType.AutoSize = True
        Me.lblSalePurType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePurType.Location = New System.Drawing.Point(427, 62)
        Me.lblSalePurType.Name = "lblSalePurType"
        Me.lblSalePurType.Size = New System.Drawing.Size(71, 16)
        Me.lblSalePurType.TabIndex = 15417
        Me.lblSalePurType.Text = "Sale Type"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.Location = New System.Drawing.Point(8, 62)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(39, 16)
        Me.lblParty.TabIndex = 15416
        Me.lblParty.Text = "Party"
        '
        'lblMC
        '
        Me.lblMC.AutoSize = True
        Me.lblMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMC.Location = New System.Drawing.Point(455, 33)
        Me.lblMC.Name = "lblMC"
        Me.lblMC.Size = New System.Drawing.Size(59, 16)
        Me.lblMC.TabIndex = 15415
        Me.lblMC.Text = "Location"
        '
        'lblCurBalance
        '
        Me.lblCurBalance.AutoSize = True
        Me.lblCurBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblCurBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurBalance.ForeColor = System.Drawing.Color.Magenta
        Me.lblCurBalance.Location = New System.Drawing.Point(60, 86)
        Me.lblCurBalance.Name = "lblCurBalance"
        Me.lblCurBalance.Size = New System.Drawing.Size(138, 16)
        Me.lblCurBalance.TabIndex = 15414
        Me.lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblCurBalance.Visible = False
        '
        'lblRemark1
        '
        Me.lblRemark1.AutoSize = True
        Me.lblRemark1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark1.Location = New System.Drawing.Point(8, 116)
        Me.lblRemark1.Name = "lblRemark1"
        Me.lblRemark1.Size = New System.Drawing.Size(73, 16)
        Me.lblRemark1.TabIndex = 15413
        Me.lblRemark1.Text = "Narration 1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPagePrvBill)
        Me.TabControl1.Controls.Add(Me.TabPageParty)
        Me.TabControl1.Controls.Add(Me.TabPageItem)
        Me.TabControl1.Controls.Add(Me.TabPageSubDetails)
        Me.TabControl1.Controls.Add(Me.TabPageTaxSumm)
        Me.TabControl1.Location = New System.Drawing.Point(15, 433)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(464, 184)
        Me.TabControl1.TabIndex = 15422
        Me.TabControl1.TabStop = False
        '
        'TabPagePrvBill
        '
        Me.TabPagePrvBill.BackColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(183, Byte), Integer))
        Me.TabPagePrvBill.Controls.Add(Me.ListPrvBill)
        Me.TabPagePrvBill.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePrvBill.Name = "TabPagePrvBill"
        Me.TabPagePrvBill.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePrvBill.Size = New System.Drawing.Size(456, 158)
        Me.TabPagePrvBill.TabIndex = 0
        Me.TabPagePrvBill.Text = "Billing Info."
        '
        'ListPrvBill
        '
        Me.ListPrvBill.BackColor = System.Drawing.Color.White
        Me.ListPrvBill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListPrvBill.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPrvBill.ForeColor = System.Drawing.Color.Black
        Me.ListPrvBill.FullRowSelect = True
        Me.ListPrvBill.GridLines = True
        Me.ListPrvBill.Location = New System.Drawing.Point(2, 2)
        Me.ListPrvBill.Name = "ListPrvBill"
        Me.ListPrvBill.Size = New System.Drawing.Size(448, 150)
        Me.ListPrvBill.TabIndex = 15212
        Me.ListPrvBill.UseCompatibleStateImageBehavior = False
        Me.ListPrvBill.View = System.Windows.Forms.View.Details
        '
        'TabPageParty
        '
        Me.TabPageParty.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.TabPageParty.Controls.Add(Me.ListParty)
        Me.TabPageParty.Location = New System.Drawing.Point(4, 22)
        Me.TabPageParty.Name = "TabPageParty"
        Me.TabPageParty.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageParty.Size = New System.Drawing.Size(456, 158)
        Me.TabPageParty.TabIndex = 1
        Me.TabPageParty.Text = "Party Details"
        '
        'ListParty
        '
        Me.ListParty.BackColor = System.Drawing.Color.White
        Me.ListParty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListParty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListParty.ForeColor = System.Drawing.Color.Black
        Me.ListParty.FullRowSelect = True
        Me.ListParty.GridLines = True
        Me.ListParty.Location = New System.Drawing.Point(5, 4)
        Me.ListParty.Name = "ListParty"
        Me.ListParty.Size = New System.Drawing.Size(445, 151)
        Me.ListParty.TabIndex = 15213
        Me.ListParty.UseCompatibleStateImageBehavior = False
        Me.ListParty.View = System.Windows.Forms.View.Details
        '
        'TabPageItem
        '
        Me.TabPageItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TabPageItem.Controls.Add(Me.ListItem)
        Me.TabPageItem.Location = New System.Drawing.Point(4, 22)
        Me.TabPageItem.Name = "TabPageItem"
        Me.TabPageItem.Size = New System.Drawing.Size(456, 158)
        Me.TabPageItem.TabIndex = 2
        Me.TabPageItem.Text = "Item Details"
        '
        'ListItem
        '
        Me.ListItem.BackColor = System.Drawing.Color.White
        Me.ListItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListItem.ForeColor = System.Drawing.Color.Black
        Me.ListItem.FullRowSelect = True
        Me.ListItem.GridLines = True
        Me.ListItem.Location = New System.Drawing.Point(5, 4)
        Me.ListItem.Name = "ListItem"
        Me.ListItem.Size = New System.Drawing.Size(448, 151)
        Me.ListItem.TabIndex = 15213
        Me.ListItem.TabStop = False
        Me.ListItem.UseCompatibleStateImageBehavior = False
        Me.ListItem.View = System.Windows.Forms.View.Details
        '
        'TabPageSubDetails
        '
        Me.TabPageSubDetails.Controls.Add(Me.PictureBox1)
        Me.TabPageSubDetails.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSubDetails.Name = "TabPageSubDetails"
        Me.TabPageSubDetails.Size = New System.Drawing.Size(456, 158)
        Me.TabPageSubDetails.TabIndex = 4
        Me.TabPageSubDetails.Text = "Item Image"
        Me.TabPageSubDetails.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Enabled = False
        Me.PictureBox1.ErrorImage = CType(resources.GetObject("PictureBox1.ErrorImage"), System.Drawing.Image)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(450, 159)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 15510
        Me.PictureBox1.TabStop = False
        '
        'TabPageTaxSumm
        '
        Me.TabPageTaxSumm.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.TabPageTaxSumm.Controls.Add(Me.TaxList)
        Me.TabPageTaxSumm.Controls.Add(Me.lblTotalTaxSummary)
        Me.TabPageTaxSumm.Controls.Add(Me.lblTotalsIGST)
        Me.TabPageTaxSumm.Controls.Add(Me.lblTotalsSGST)
        Me.TabPageTaxSumm.Controls.Add(Me.lblTotals)
        Me.TabPageTaxSumm.Location = New System.Drawing.Point(4, 22)
        Me.TabPageTaxSumm.Name = "TabPageTaxSumm"
        Me.TabPageTaxSumm.Size = New System.Drawing.Size(456, 158)
        Me.TabPageTaxSumm.TabIndex = 3
        Me.TabPageTaxSumm.Text = "Tax Summary"
        '
        'TaxList
        '
        Me.TaxList.BackColor = System.Drawing.Color.White
        Me.TaxList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TaxList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxList.ForeColor = System.Drawing.Color.Black
        Me.TaxList.FullRowSelect = True
        Me.TaxList.GridLines = True
        Me.TaxList.Location = New System.Drawing.Point(5, 6)
        Me.TaxList.Name = "TaxList"
        Me.TaxList.Size = New System.Drawing.Size(448, 128)
        Me.TaxList.TabIndex = 15356
        Me.TaxList.UseCompatibleStateImageBehavior = False
        Me.TaxList.View = System.Windows.Forms.View.Details
        '
        'lblTotalTaxSummary
        '
        Me.lblTotalTaxSummary.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalTaxSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTaxSummary.Location = New System.Drawing.Point(65, 137)
        Me.lblTotalTaxSummary.Name = "lblTotalTaxSummary"
        Me.lblTotalTaxSummary.Size = New System.Drawing.Size(100, 15)
        Me.lblTotalTaxSummary.TabIndex = 15349
        Me.lblTotalTaxSummary.Text = "0.00"
        Me.lblTotalTaxSummary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalsIGST
        '
        Me.lblTotalsIGST.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalsIGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalsIGST.Location = New System.Drawing.Point(165, 137)
        Me.lblTotalsIGST.Name = "lblTotalsIGST"
        Me.lblTotalsIGST.Size = New System.Drawing.Size(90, 15)
        Me.lblTotalsIGST.TabIndex = 15354
        Me.lblTotalsIGST.Text = "0.00"
        Me.lblTotalsIGST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalsSGST
        '
        Me.lblTotalsSGST.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalsSGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalsSGST.Location = New System.Drawing.Point(255, 137)
        Me.lblTotalsSGST.Name = "lblTotalsSGST"
        Me.lblTotalsSGST.Size = New System.Drawing.Size(90, 15)
        Me.lblTotalsSGST.TabIndex = 15355
        Me.lblTotalsSGST.Text = "0.00"
        Me.lblTotalsSGST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalsSGST.Visible = False
        '
        'lblTotals
        '
        Me.lblTotals.BackColor = System.Drawing.Color.Transparent
        Me.lblTotals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotals.Location = New System.Drawing.Point(10, 137)
        Me.lblTotals.Name = "lblTotals"
        Me.lblTotals.Size = New System.Drawing.Size(75, 13)
        Me.lblTotals.TabIndex = 15353
        Me.lblTotals.Text = "Totals"
        Me.lblTotals.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VchImage3
        '
        Me.VchImage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VchImage3.Enabled = False
        Me.VchImage3.ErrorImage = CType(resources.GetObject("VchImage3.ErrorImage"), System.Drawing.Image)
        Me.VchImage3.Image = CType(resources.GetObject("VchImage3.Image"), System.Drawing.Image)
        Me.VchImage3.Location = New System.Drawing.Point(749, 574)
        Me.VchImage3.Name = "VchImage3"
        Me.VchImage3.Size = New System.Drawing.Size(60, 41)
        Me.VchImage3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.VchImage3.TabIndex = 15431
        Me.VchImage3.TabStop = False
        '
        'VchImage2
        '
        Me.VchImage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VchImage2.Enabled = False
        Me.VchImage2.ErrorImage = CType(resources.GetObject("VchImage2.ErrorImage"), System.Drawing.Image)
        Me.VchImage2.Image = CType(resources.GetObject("VchImage2.Image"), System.Drawing.Image)
        Me.VchImage2.Location = New System.Drawing.Point(683, 574)
        Me.VchImage2.Name = "VchImage2"
        Me.VchImage2.Size = New System.Drawing.Size(60, 41)
        Me.VchImage2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.VchImage2.TabIndex = 15430
        Me.VchImage2.TabStop = False
        '
        'VchImage1
        '
        Me.VchImage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VchImage1.Enabled = False
        Me.VchImage1.ErrorImage = CType(resources.GetObject("VchImage1.ErrorImage"), System.Drawing.Image)
        Me.VchImage1.Image = CType(resources.GetObject("VchImage1.Image"), System.Drawing.Image)
        Me.VchImage1.Location = New System.Drawing.Point(617, 574)
        Me.VchImage1.Name = "VchImage1"
        Me.VchImage1.Size = New System.Drawing.Size(60, 41)
        Me.VchImage1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.VchImage1.TabIndex = 15429
        Me.VchImage1.TabStop = False
        '
        'ItemImage
        '
        Me.ItemImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemImage.Enabled = False
        Me.ItemImage.ErrorImage = CType(resources.GetObject("ItemImage.ErrorImage"), System.Drawing.Image)
        Me.ItemImage.Image = CType(resources.GetObject("ItemImage.Image"), System.Drawing.Image)
        Me.ItemImage.Location = New System.Drawing.Point(551, 574)
        Me.ItemImage.Name = "ItemImage"
        Me.ItemImage.Size = New System.Drawing.Size(60, 41)
        Me.ItemImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ItemImage.TabIndex = 15428
        Me.ItemImage.TabStop = False
        '
        'AccImage
        '
        Me.AccImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AccImage.Enabled = False
        Me.AccImage.ErrorImage = CType(resources.GetObject("AccImage.ErrorImage"), System.Drawing.Image)
        Me.AccImage.Image = CType(resources.GetObject("AccImage.Image"), System.Drawing.Image)
        Me.AccImage.Location = New System.Drawing.Point(485, 574)
        Me.AccImage.Name = "AccImage"
        Me.AccImage.Size = New System.Drawing.Size(60, 41)
        Me.AccImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AccImage.TabIndex = 15427
        Me.AccImage.TabStop = False
        '
        'cmdTaxF4
        '
        Me.cmdTaxF4.Location = New System.Drawing.Point(812, 574)
        Me.cmdTaxF4.Name = "cmdTaxF4"
        Me.cmdTaxF4.Size = New System.Drawing.Size(141, 23)
        Me.cmdTaxF4.TabIndex = 15
        Me.cmdTaxF4.Text = "Apply Tax (F4)"
        Me.cmdTaxF4.UseVisualStyleBackColor = True
        Me.cmdTaxF4.Visible = False
        '
        'cmdUpdateDiscount
        '
        Me.cmdUpdateDiscount.Location = New System.Drawing.Point(812, 598)
        Me.cmdUpdateDiscount.Name = "cmdUpdateDiscount"
        Me.cmdUpdateDiscount.Size = New System.Drawing.Size(141, 23)
        Me.cmdUpdateDiscount.TabIndex = 15425
        Me.cmdUpdateDiscount.Text = "Update Discount (Alt + U)"
        Me.cmdUpdateDiscount.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(956, 593)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(80, 23)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1042, 592)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(80, 25)
        Me.cmdQuit.TabIndex = 16
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblStk
        '
        Me.lblStk.AutoSize = True
        Me.lblStk.BackColor = System.Drawing.Color.Transparent
        Me.lblStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStk.ForeColor = System.Drawing.Color.Magenta
        Me.lblStk.Location = New System.Drawing.Point(21, 414)
        Me.lblStk.Name = "lblStk"
        Me.lblStk.Size = New System.Drawing.Size(138, 16)
        Me.lblStk.TabIndex = 15438
        Me.lblStk.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblStk.Visible = False
        '
        'lblNotionalAmt
        '
        Me.lblNotionalAmt.AutoSize = True
        Me.lblNotionalAmt.BackColor = System.Drawing.Color.Transparent
        Me.lblNotionalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotionalAmt.Location = New System.Drawing.Point(416, 413)
        Me.lblNotionalAmt.Name = "lblNotionalAmt"
        Me.lblNotionalAmt.Size = New System.Drawing.Size(32, 13)
        Me.lblNotionalAmt.TabIndex = 15437
        Me.lblNotionalAmt.Text = "0.00"
        Me.lblNotionalAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNotionalAmt.Visible = False
        '
        'lblNetTaxAmt
        '
        Me.lblNetTaxAmt.AutoSize = True
        Me.lblNetTaxAmt.BackColor = System.Drawing.Color.Transparent
        Me.lblNetTaxAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetTaxAmt.Location = New System.Drawing.Point(378, 413)
        Me.lblNetTaxAmt.Name = "lblNetTaxAmt"
        Me.lblNetTaxAmt.Size = New System.Drawing.Size(32, 13)
        Me.lblNetTaxAmt.TabIndex = 15436
        Me.lblNetTaxAmt.Text = "0.00"
        Me.lblNetTaxAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNetTaxAmt.Visible = False
        '
        'lblAllQty
        '
        Me.lblAllQty.AutoSize = True
        Me.lblAllQty.BackColor = System.Drawing.Color.Transparent
        Me.lblAllQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllQty.Location = New System.Drawing.Point(687, 416)
        Me.lblAllQty.Name = "lblAllQty"
        Me.lblAllQty.Size = New System.Drawing.Size(32, 13)
        Me.lblAllQty.TabIndex = 15435
        Me.lblAllQty.Text = "0.00"
        Me.lblAllQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNetTotal
        '
        Me.lblNetTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblNetTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetTotal.Location = New System.Drawing.Point(1064, 568)
        Me.lblNetTotal.Name = "lblNetTotal"
        Me.lblNetTotal.Size = New System.Drawing.Size(32, 13)
        Me.lblNetTotal.TabIndex = 15434
        Me.lblNetTotal.Text = "0.00"
        Me.lblNetTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.Color.Transparent
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.Location = New System.Drawing.Point(469, 413)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(32, 13)
        Me.lblQty.TabIndex = 15433
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAmt
        '
        Me.lblAmt.BackColor = System.Drawing.Color.Transparent
        Me.lblAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmt.Location = New System.Drawing.Point(1064, 413)
        Me.lblAmt.Name = "lblAmt"
        Me.lblAmt.Size = New System.Drawing.Size(32, 13)
        Me.lblAmt.TabIndex = 15432
        Me.lblAmt.Text = "0.00"
        Me.lblAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSalesAcc
        '
        Me.lblSalesAcc.AutoSize = True
        Me.lblSalesAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesAcc.Location = New System.Drawing.Point(431, 90)
        Me.lblSalesAcc.Name = "lblSalesAcc"
        Me.lblSalesAcc.Size = New System.Drawing.Size(91, 16)
        Me.lblSalesAcc.TabIndex = 15440
        Me.lblSalesAcc.Text = "Purchase Acc"
        Me.lblSalesAcc.Visible = False
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(565, 259)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(164, 29)
        Me.lblCancel.TabIndex = 15441
        Me.lblCancel.Text = "CANCELLED"
        Me.lblCancel.Visible = False
        '
        'RefList
        '
        Me.RefList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.FormattingEnabled = True
        Me.RefList.ItemHeight = 16
        Me.RefList.Location = New System.Drawing.Point(393, 207)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(145, 84)
        Me.RefList.TabIndex = 11
        Me.RefList.Visible = False
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(393, 186)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 12
        Me.txtRefList.Visible = False
        '
        'RefListParaAdjust
        '
        Me.RefListParaAdjust.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefListParaAdjust.FormattingEnabled = True
        Me.RefListParaAdjust.ItemHeight = 16
        Me.RefListParaAdjust.Location = New System.Drawing.Point(53, 207)
        Me.RefListParaAdjust.Name = "RefListParaAdjust"
        Me.RefListParaAdjust.Size = New System.Drawing.Size(89, 84)
        Me.RefListParaAdjust.TabIndex = 11
        Me.RefListParaAdjust.Visible = False
        '
        'txtParaAdjust
        '
        Me.txtParaAdjust.BackColor = System.Drawing.Color.Silver
        Me.txtParaAdjust.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaAdjust.Location = New System.Drawing.Point(53, 189)
        Me.txtParaAdjust.Name = "txtParaAdjust"
        Me.txtParaAdjust.Size = New System.Drawing.Size(89, 21)
        Me.txtParaAdjust.TabIndex = 11
        Me.txtParaAdjust.Visible = False
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(727, 31)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(43, 16)
        Me.lblType.TabIndex = 15509
        Me.lblType.Text = "Mode"
        Me.lblType.Visible = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.Magenta
        Me.LblCheckListDetail.Location = New System.Drawing.Point(15, 618)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(1107, 16)
        Me.LblCheckListDetail.TabIndex = 15510
        Me.LblCheckListDetail.Text = "(Added By : )"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(620, 330)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(53, 26)
        Me.Button2.TabIndex = 15511
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'lblType2
        '
        Me.lblType2.AutoSize = True
        Me.lblType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType2.Location = New System.Drawing.Point(944, 31)
        Me.lblType2.Name = "lblType2"
        Me.lblType2.Size = New System.Drawing.Size(40, 16)
        Me.lblType2.TabIndex = 15515
        Me.lblType2.Text = "Type"
        Me.lblType2.Visible = False
        '
        'lblType3
        '
        Me.lblType3.AutoSize = True
        Me.lblType3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType3.Location = New System.Drawing.Point(953, 140)
        Me.lblType3.Name = "lblType3"
        Me.lblType3.Size = New System.Drawing.Size(40, 16)
        Me.lblType3.TabIndex = 15516
        Me.lblType3.Text = "Type"
        Me.lblType3.Visible = False
        '
        'lblStk2
        '
        Me.lblStk2.AutoSize = True
        Me.lblStk2.BackColor = System.Drawing.Color.Transparent
        Me.lblStk2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStk2.ForeColor = System.Drawing.Color.Magenta
        Me.lblStk2.Location = New System.Drawing.Point(253, 385)
        Me.lblStk2.Name = "lblStk2"
        Me.lblStk2.Size = New System.Drawing.Size(138, 16)
        Me.lblStk2.TabIndex = 15518
        Me.lblStk2.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblStk2.Visible = False
        '
        'lblNetTaxAmt2
        '
        Me.lblNetTaxAmt2.AutoSize = True
        Me.lblNetTaxAmt2.BackColor = System.Drawing.Color.Transparent
        Me.lblNetTaxAmt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetTaxAmt2.Location = New System.Drawing.Point(225, 337)
        Me.lblNetTaxAmt2.Name = "lblNetTaxAmt2"
        Me.lblNetTaxAmt2.Size = New System.Drawing.Size(32, 13)
        Me.lblNetTaxAmt2.TabIndex = 15519
        Me.lblNetTaxAmt2.Text = "0.00"
        Me.lblNetTaxAmt2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNetTaxAmt2.Visible = False
        '
        'lblNotionalAmt2
        '
        Me.lblNotionalAmt2.AutoSize = True
        Me.lblNotionalAmt2.BackColor = System.Drawing.Color.Transparent
        Me.lblNotionalAmt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotionalAmt2.Location = New System.Drawing.Point(306, 335)
        Me.lblNotionalAmt2.Name = "lblNotionalAmt2"
        Me.lblNotionalAmt2.Size = New System.Drawing.Size(32, 13)
        Me.lblNotionalAmt2.TabIndex = 15523
        Me.lblNotionalAmt2.Text = "0.00"
        Me.lblNotionalAmt2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNotionalAmt2.Visible = False
        '
        'lblAllQty2
        '
        Me.lblAllQty2.AutoSize = True
        Me.lblAllQty2.BackColor = System.Drawing.Color.Transparent
        Me.lblAllQty2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllQty2.Location = New System.Drawing.Point(577, 338)
        Me.lblAllQty2.Name = "lblAllQty2"
        Me.lblAllQty2.Size = New System.Drawing.Size(32, 13)
        Me.lblAllQty2.TabIndex = 15522
        Me.lblAllQty2.Text = "0.00"
        Me.lblAllQty2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAllQty2.Visible = False
        '
        'lblQty2
        '
        Me.lblQty2.BackColor = System.Drawing.Color.Transparent
        Me.lblQty2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty2.Location = New System.Drawing.Point(359, 335)
        Me.lblQty2.Name = "lblQty2"
        Me.lblQty2.Size = New System.Drawing.Size(32, 13)
        Me.lblQty2.TabIndex = 15521
        Me.lblQty2.Text = "0.00"
        Me.lblQty2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblQty2.Visible = False
        '
        'lblAmt2
        '
        Me.lblAmt2.BackColor = System.Drawing.Color.Transparent
        Me.lblAmt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmt2.Location = New System.Drawing.Point(954, 335)
        Me.lblAmt2.Name = "lblAmt2"
        Me.lblAmt2.Size = New System.Drawing.Size(32, 13)
        Me.lblAmt2.TabIndex = 15520
        Me.lblAmt2.Text = "0.00"
        Me.lblAmt2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAmt2.Visible = False
        '
        'lblItmGenerated
        '
        Me.lblItmGenerated.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItmGenerated.Location = New System.Drawing.Point(567, 385)
        Me.lblItmGenerated.Name = "lblItmGenerated"
        Me.lblItmGenerated.Size = New System.Drawing.Size(107, 16)
        Me.lblItmGenerated.TabIndex = 15525
        Me.lblItmGenerated.Text = "Items Generated"
        Me.lblItmGenerated.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblItmGenerated.Visible = False
        '
        'lblItmConsumed
        '
        Me.lblItmConsumed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItmConsumed.Location = New System.Drawing.Point(567, 359)
        Me.lblItmConsumed.Name = "lblItmConsumed"
        Me.lblItmConsumed.Size = New System.Drawing.Size(133, 17)
        Me.lblItmConsumed.TabIndex = 15526
        Me.lblItmConsumed.Text = "Items Consumed"
        Me.lblItmConsumed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblItmConsumed.Visible = False
        '
        'RefListParaAdjustConsumed
        '
        Me.RefListParaAdjustConsumed.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefListParaAdjustConsumed.FormattingEnabled = True
        Me.RefListParaAdjustConsumed.ItemHeight = 16
        Me.RefListParaAdjustConsumed.Location = New System.Drawing.Point(199, 337)
        Me.RefListParaAdjustConsumed.Name = "RefListParaAdjustConsumed"
        Me.RefListParaAdjustConsumed.Size = New System.Drawing.Size(89, 84)
        Me.RefListParaAdjustConsumed.TabIndex = 15529
        Me.RefListParaAdjustConsumed.Visible = False
        '
        'txtParaAdjustConsumed
        '
        Me.txtParaAdjustConsumed.BackColor = System.Drawing.Color.Silver
        Me.txtParaAdjustConsumed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaAdjustConsumed.Location = New System.Drawing.Point(199, 319)
        Me.txtParaAdjustConsumed.Name = "txtParaAdjustConsumed"
        Me.txtParaAdjustConsumed.Size = New System.Drawing.Size(89, 21)
        Me.txtParaAdjustConsumed.TabIndex = 15530
        Me.txtParaAdjustConsumed.Visible = False
        '
        'RefListConsumed
        '
        Me.RefListConsumed.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefListConsumed.FormattingEnabled = True
        Me.RefListConsumed.ItemHeight = 16
        Me.RefListConsumed.Location = New System.Drawing.Point(539, 337)
        Me.RefListConsumed.Name = "RefListConsumed"
        Me.RefListConsumed.Size = New System.Drawing.Size(145, 84)
        Me.RefListConsumed.TabIndex = 15534
        Me.RefListConsumed.Visible = False
        '
        'txtRefListConsumed
        '
        Me.txtRefListConsumed.BackColor = System.Drawing.Color.Silver
        Me.txtRefListConsumed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefListConsumed.Location = New System.Drawing.Point(539, 316)
        Me.txtRefListConsumed.Name = "txtRefListConsumed"
        Me.txtRefListConsumed.Size = New System.Drawing.Size(145, 21)
        Me.txtRefListConsumed.TabIndex = 15535
        Me.txtRefListConsumed.Visible = False
        '
        'cmdItemGenFirstRowAmt
        '
        Me.cmdItemGenFirstRowAmt.Location = New System.Drawing.Point(812, 575)
        Me.cmdItemGenFirstRowAmt.Name = "cmdItemGenFirstRowAmt"
        Me.cmdItemGenFirstRowAmt.Size = New System.Drawing.Size(141, 46)
        Me.cmdItemGenFirstRowAmt.TabIndex = 15542
        Me.cmdItemGenFirstRowAmt.Text = "Update Costing for Item Generated"
        Me.cmdItemGenFirstRowAmt.UseVisualStyleBackColor = True
        Me.cmdItemGenFirstRowAmt.Visible = False
        '
        'lblBom
        '
        Me.lblBom.AutoSize = True
        Me.lblBom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBom.Location = New System.Drawing.Point(913, 150)
        Me.lblBom.Name = "lblBom"
        Me.lblBom.Size = New System.Drawing.Size(36, 16)
        Me.lblBom.TabIndex = 15543
        Me.lblBom.Text = "Bom"
        Me.lblBom.Visible = False
        '
        'lblBomQty
        '
        Me.lblBomQty.AutoSize = True
        Me.lblBomQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBomQty.Location = New System.Drawing.Point(913, 169)
        Me.lblBomQty.Name = "lblBomQty"
        Me.lblBomQty.Size = New System.Drawing.Size(59, 16)
        Me.lblBomQty.TabIndex = 15545
        Me.lblBomQty.Text = "Bom Qty"
        Me.lblBomQty.Visible = False
        '
        'lblBomUnit
        '
        Me.lblBomUnit.AutoSize = True
        Me.lblBomUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBomUnit.Location = New System.Drawing.Point(913, 200)
        Me.lblBomUnit.Name = "lblBomUnit"
        Me.lblBomUnit.Size = New System.Drawing.Size(62, 16)
        Me.lblBomUnit.TabIndex = 15548
        Me.lblBomUnit.Text = "Bom Unit"
        Me.lblBomUnit.Visible = False
        '
        'lblJobID
        '
        Me.lblJobID.AutoSize = True
        Me.lblJobID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobID.Location = New System.Drawing.Point(917, 243)
        Me.lblJobID.Name = "lblJobID"
        Me.lblJobID.Size = New System.Drawing.Size(50, 16)
        Me.lblJobID.TabIndex = 15549
        Me.lblJobID.Text = "Job ID "
        Me.lblJobID.Visible = False
        '
        'lblJobProcess
        '
        Me.lblJobProcess.AutoSize = True
        Me.lblJobProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobProcess.Location = New System.Drawing.Point(832, 269)
        Me.lblJobProcess.Name = "lblJobProcess"
        Me.lblJobProcess.Size = New System.Drawing.Size(87, 16)
        Me.lblJobProcess.TabIndex = 15550
        Me.lblJobProcess.Text = "Job Process "
        Me.lblJobProcess.Visible = False
        '
        'lblJobDueDate
        '
        Me.lblJobDueDate.AutoSize = True
        Me.lblJobDueDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobDueDate.Location = New System.Drawing.Point(917, 285)
        Me.lblJobDueDate.Name = "lblJobDueDate"
        Me.lblJobDueDate.Size = New System.Drawing.Size(91, 16)
        Me.lblJobDueDate.TabIndex = 15553
        Me.lblJobDueDate.Text = "Job Due Date"
        Me.lblJobDueDate.Visible = False
        '
        'lblParty2
        '
        Me.lblParty2.AutoSize = True
        Me.lblParty2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty2.Location = New System.Drawing.Point(958, 227)
        Me.lblParty2.Name = "lblParty2"
        Me.lblParty2.Size = New System.Drawing.Size(82, 16)
        Me.lblParty2.TabIndex = 15556
        Me.lblParty2.Text = "Target Party"
        Me.lblParty2.Visible = False
        '
        'getFocus
        '
        Me.getFocus.Location = New System.Drawing.Point(37, 5)
        Me.getFocus.Name = "getFocus"
        Me.getFocus.Size = New System.Drawing.Size(22, 20)
        Me.getFocus.TabIndex = 11
        Me.getFocus.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(419, 10)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 15559
        Me.TextBox2.Visible = False
        '
        'lblNepaliDate
        '
        Me.lblNepaliDate.AutoSize = True
        Me.lblNepaliDate.BackColor = System.Drawing.Color.Transparent
        Me.lblNepaliDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNepaliDate.ForeColor = System.Drawing.Color.Magenta
        Me.lblNepaliDate.Location = New System.Drawing.Point(152, 32)
        Me.lblNepaliDate.Name = "lblNepaliDate"
        Me.lblNepaliDate.Size = New System.Drawing.Size(80, 16)
        Me.lblNepaliDate.TabIndex = 15563
        Me.lblNepaliDate.Text = "(01-04-2022)"
        Me.lblNepaliDate.Visible = False
        '
        'cmdReferences
        '
        Me.cmdReferences.Location = New System.Drawing.Point(15, 616)
        Me.cmdReferences.Name = "cmdReferences"
        Me.cmdReferences.Size = New System.Drawing.Size(75, 20)
        Me.cmdReferences.TabIndex = 15565
        Me.cmdReferences.Text = "References"
        Me.cmdReferences.UseVisualStyleBackColor = True
        Me.cmdReferences.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(87, 100)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(86, 24)
        Me.ToolStripMenuItem2.Text = "1"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(86, 24)
        Me.ToolStripMenuItem3.Text = "2"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(86, 24)
        Me.ToolStripMenuItem4.Text = "3"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(86, 24)
        Me.ToolStripMenuItem5.Text = "4"
        '
        'txtJobDueDate2
        '
        Me.txtJobDueDate2.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtJobDueDate2.Location = New System.Drawing.Point(1014, 287)
        Me.txtJobDueDate2.Name = "txtJobDueDate2"
        Me.txtJobDueDate2.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtJobDueDate2.NepaliDateText = "18-12-2079"
        Me.txtJobDueDate2.NepaliDay = CType(19, Long)
        Me.txtJobDueDate2.NepaliMonth = CType(12, Long)
        Me.txtJobDueDate2.NepaliYear = CType(2076, Long)
        Me.txtJobDueDate2.RomanDateText = "01-04-2020"
        Me.txtJobDueDate2.RomanDay = CType(1, Long)
        Me.txtJobDueDate2.RomanMonth = CType(4, Long)
        Me.txtJobDueDate2.RomanYear = CType(2020, Long)
        Me.txtJobDueDate2.Size = New System.Drawing.Size(101, 23)
        Me.txtJobDueDate2.TabIndex = 15564
        Me.txtJobDueDate2.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtJobDueDate2.TextControl = "01-04-2020"
        Me.txtJobDueDate2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtJobDueDate2.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtJobDueDate2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtJobDueDate2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtJobDueDate2.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtJobDueDate2.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtJobDueDate2.TextLoadDateType = CybeVia.KPDateType.DateAnyYear
        Me.txtJobDueDate2.TextLocked = CybeVia.KPDateLocked.LockFalse
        Me.txtJobDueDate2.Visible = False
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(48, 30)
        Me.txtDateNepali.Name = "txtDateNepali"
        Me.txtDateNepali.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDateNepali.NepaliDateText = "18-12-2079"
        Me.txtDateNepali.NepaliDay = CType(19, Long)
        Me.txtDateNepali.NepaliMonth = CType(12, Long)
        Me.txtDateNepali.NepaliYear = CType(2076, Long)
        Me.txtDateNepali.RomanDateText = "01-04-2020"
        Me.txtDateNepali.RomanDay = CType(1, Long)
        Me.txtDateNepali.RomanMonth = CType(4, Long)
        Me.txtDateNepali.RomanYear = CType(2020, Long)
        Me.txtDateNepali.Size = New System.Drawing.Size(101, 23)
        Me.txtDateNepali.TabIndex = 0
        Me.txtDateNepali.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtDateNepali.TextControl = "01-04-2020"
        Me.txtDateNepali.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtDateNepali.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtDateNepali.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtDateNepali.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.txtDateNepali.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'txtItemSerialNo
        '
        Me.txtItemSerialNo.Location = New System.Drawing.Point(264, 259)
        Me.txtItemSerialNo.Name = "txtItemSerialNo"
        Me.txtItemSerialNo.Size = New System.Drawing.Size(146, 24)
        Me.txtItemSerialNo.TabIndex = 12
        Me.txtItemSerialNo.Visible = False
        '
        'txtProcessBom
        '
        Me.txtProcessBom.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcessBom.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProcessBom.Location = New System.Drawing.Point(1092, 169)
        Me.txtProcessBom.Name = "txtProcessBom"
        Me.txtProcessBom.Size = New System.Drawing.Size(146, 24)
        Me.txtProcessBom.TabIndex = 15560
        Me.txtProcessBom.TextControl = ""
        Me.txtProcessBom.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProcessBom.TextListHeight = 114
        Me.txtProcessBom.Visible = False
        '
        'ListMastersConsumed
        '
        Me.ListMastersConsumed.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMastersConsumed.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMastersConsumed.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMastersConsumed.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMastersConsumed.ListSelect_MasterCode_Value = CType(0, Long)
        Me.ListMastersConsumed.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMastersConsumed.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMastersConsumed.Location = New System.Drawing.Point(539, 331)
        Me.ListMastersConsumed.Name = "ListMastersConsumed"
        Me.ListMastersConsumed.Size = New System.Drawing.Size(215, 24)
        Me.ListMastersConsumed.TabIndex = 15558
        Me.ListMastersConsumed.TextControl = ""
        Me.ListMastersConsumed.TextGridListName = ""
        Me.ListMastersConsumed.TextListBefore = ""
        Me.ListMastersConsumed.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMastersConsumed.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMastersConsumed.Visible = False
        '
        'ListMasters
        '
        Me.ListMasters.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMasters.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMasters.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMasters.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMasters.ListSelect_MasterCode_Value = CType(0, Long)
        Me.ListMasters.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMasters.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMasters.Location = New System.Drawing.Point(264, 234)
        Me.ListMasters.Name = "ListMasters"
        Me.ListMasters.Size = New System.Drawing.Size(215, 24)
        Me.ListMasters.TabIndex = 12
        Me.ListMasters.TextControl = ""
        Me.ListMasters.TextGridListName = ""
        Me.ListMasters.TextListBefore = ""
        Me.ListMasters.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMasters.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMasters.Visible = False
        '
        'txtParty
        '
        Me.txtParty.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtParty.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParty.ListSelect_MasterCode_Value = CType(0, Long)
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(63, 61)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(358, 24)
        Me.txtParty.TabIndex = 6
        Me.txtParty.TextControl = ""
        Me.txtParty.TextGridListName = ""
        Me.txtParty.TextListBefore = ""
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtParty2
        '
        Me.txtParty2.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtParty2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParty2.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParty2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty2.Location = New System.Drawing.Point(1013, 227)
        Me.txtParty2.Name = "txtParty2"
        Me.txtParty2.Size = New System.Drawing.Size(100, 23)
        Me.txtParty2.TabIndex = 15555
        Me.txtParty2.TextControl = ""
        Me.txtParty2.TextGridListName = ""
        Me.txtParty2.TextListBefore = ""
        Me.txtParty2.TextListHeight = 114
        Me.txtParty2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtParty2.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(257, 189)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(153, 23)
        Me.ListMaster.TabIndex = 12
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'txtJobProcess
        '
        Me.txtJobProcess.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtJobProcess.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtJobProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtJobProcess.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtJobProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtJobProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtJobProcess.Location = New System.Drawing.Point(928, 265)
        Me.txtJobProcess.Name = "txtJobProcess"
        Me.txtJobProcess.Size = New System.Drawing.Size(180, 23)
        Me.txtJobProcess.TabIndex = 15552
        Me.txtJobProcess.TextControl = ""
        Me.txtJobProcess.TextGridListName = ""
        Me.txtJobProcess.TextListBefore = ""
        Me.txtJobProcess.TextListHeight = 114
        Me.txtJobProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJobProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtJobProcess.Visible = False
        '
        'txtJobID
        '
        Me.txtJobID.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtJobID.Location = New System.Drawing.Point(976, 243)
        Me.txtJobID.Name = "txtJobID"
        Me.txtJobID.Size = New System.Drawing.Size(80, 22)
        Me.txtJobID.TabIndex = 15551
        Me.txtJobID.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtJobID.TextControl = ""
        Me.txtJobID.TextDecimalLen = 2
        Me.txtJobID.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtJobID.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJobID.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtJobID.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtJobID.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtJobID.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtJobID.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtJobID.TextMaxLength = 0
        Me.txtJobID.TextPasswordChar = Nothing
        Me.txtJobID.Visible = False
        '
        'txtBomList
        '
        Me.txtBomList.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtBomList.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtBomList.ListLoadType = CybeVia.ListLoadType.VchBOMProcessList
        Me.txtBomList.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtBomList.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtBomList.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtBomList.Location = New System.Drawing.Point(978, 140)
        Me.txtBomList.Name = "txtBomList"
        Me.txtBomList.Size = New System.Drawing.Size(158, 23)
        Me.txtBomList.TabIndex = 15544
        Me.txtBomList.TextControl = ""
        Me.txtBomList.TextGridListName = ""
        Me.txtBomList.TextListBefore = ""
        Me.txtBomList.TextListHeight = 114
        Me.txtBomList.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBomList.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtBomList.Visible = False
        '
        'txtBomUnit
        '
        Me.txtBomUnit.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBomUnit.Enabled = False
        Me.txtBomUnit.Location = New System.Drawing.Point(978, 200)
        Me.txtBomUnit.Name = "txtBomUnit"
        Me.txtBomUnit.Size = New System.Drawing.Size(80, 22)
        Me.txtBomUnit.TabIndex = 15547
        Me.txtBomUnit.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBomUnit.TextControl = ""
        Me.txtBomUnit.TextDecimalLen = 2
        Me.txtBomUnit.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtBomUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBomUnit.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBomUnit.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBomUnit.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBomUnit.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBomUnit.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBomUnit.TextMaxLength = 0
        Me.txtBomUnit.TextPasswordChar = Nothing
        Me.txtBomUnit.Visible = False
        '
        'txtBomQty
        '
        Me.txtBomQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBomQty.Location = New System.Drawing.Point(978, 169)
        Me.txtBomQty.Name = "txtBomQty"
        Me.txtBomQty.Size = New System.Drawing.Size(80, 22)
        Me.txtBomQty.TabIndex = 15546
        Me.txtBomQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBomQty.TextControl = ""
        Me.txtBomQty.TextDecimalLen = 2
        Me.txtBomQty.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtBomQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBomQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBomQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBomQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBomQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtBomQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBomQty.TextMaxLength = 0
        Me.txtBomQty.TextPasswordChar = Nothing
        Me.txtBomQty.Visible = False
        '
        'txtPriceCateConsumed
        '
        Me.txtPriceCateConsumed.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriceCateConsumed.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriceCateConsumed.Location = New System.Drawing.Point(978, 346)
        Me.txtPriceCateConsumed.Name = "txtPriceCateConsumed"
        Me.txtPriceCateConsumed.Size = New System.Drawing.Size(121, 24)
        Me.txtPriceCateConsumed.TabIndex = 15539
        Me.txtPriceCateConsumed.TextControl = ""
        Me.txtPriceCateConsumed.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriceCateConsumed.TextListHeight = 98
        Me.txtPriceCateConsumed.Visible = False
        '
        'txtFindIDPostionConsumed
        '
        Me.txtFindIDPostionConsumed.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFindIDPostionConsumed.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFindIDPostionConsumed.Location = New System.Drawing.Point(978, 316)
        Me.txtFindIDPostionConsumed.Name = "txtFindIDPostionConsumed"
        Me.txtFindIDPostionConsumed.Size = New System.Drawing.Size(121, 24)
        Me.txtFindIDPostionConsumed.TabIndex = 15540
        Me.txtFindIDPostionConsumed.TextControl = ""
        Me.txtFindIDPostionConsumed.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFindIDPostionConsumed.TextListHeight = 114
        Me.txtFindIDPostionConsumed.Visible = False
        '
        'txtParaOpenConsumed
        '
        Me.txtParaOpenConsumed.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParaOpenConsumed.Location = New System.Drawing.Point(895, 364)
        Me.txtParaOpenConsumed.Name = "txtParaOpenConsumed"
        Me.txtParaOpenConsumed.Size = New System.Drawing.Size(77, 22)
        Me.txtParaOpenConsumed.TabIndex = 15527
        Me.txtParaOpenConsumed.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParaOpenConsumed.TextControl = ""
        Me.txtParaOpenConsumed.TextDecimalLen = 2
        Me.txtParaOpenConsumed.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParaOpenConsumed.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaOpenConsumed.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParaOpenConsumed.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParaOpenConsumed.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParaOpenConsumed.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParaOpenConsumed.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParaOpenConsumed.TextMaxLength = 0
        Me.txtParaOpenConsumed.TextPasswordChar = Nothing
        Me.txtParaOpenConsumed.Visible = False
        '
        'txtParaPredifineConsumed
        '
        Me.txtParaPredifineConsumed.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtParaPredifineConsumed.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParaPredifineConsumed.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParaPredifineConsumed.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParaPredifineConsumed.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParaPredifineConsumed.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParaPredifineConsumed.Location = New System.Drawing.Point(872, 330)
        Me.txtParaPredifineConsumed.Name = "txtParaPredifineConsumed"
        Me.txtParaPredifineConsumed.Size = New System.Drawing.Size(100, 24)
        Me.txtParaPredifineConsumed.TabIndex = 15528
        Me.txtParaPredifineConsumed.TextControl = ""
        Me.txtParaPredifineConsumed.TextGridListName = ""
        Me.txtParaPredifineConsumed.TextListBefore = ""
        Me.txtParaPredifineConsumed.TextListHeight = 114
        Me.txtParaPredifineConsumed.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaPredifineConsumed.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtParaPredifineConsumed.Visible = False
        '
        'txtNumberConsumed
        '
        Me.txtNumberConsumed.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumberConsumed.Location = New System.Drawing.Point(670, 337)
        Me.txtNumberConsumed.Name = "txtNumberConsumed"
        Me.txtNumberConsumed.Size = New System.Drawing.Size(153, 22)
        Me.txtNumberConsumed.TabIndex = 15531
        Me.txtNumberConsumed.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumberConsumed.TextControl = ""
        Me.txtNumberConsumed.TextDecimalLen = 2
        Me.txtNumberConsumed.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNumberConsumed.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumberConsumed.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumberConsumed.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumberConsumed.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumberConsumed.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumberConsumed.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumberConsumed.TextMaxLength = 0
        Me.txtNumberConsumed.TextPasswordChar = Nothing
        Me.txtNumberConsumed.Visible = False
        '
        'txtDescriptionConsumed
        '
        Me.txtDescriptionConsumed.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescriptionConsumed.Location = New System.Drawing.Point(895, 389)
        Me.txtDescriptionConsumed.Name = "txtDescriptionConsumed"
        Me.txtDescriptionConsumed.Size = New System.Drawing.Size(153, 22)
        Me.txtDescriptionConsumed.TabIndex = 15532
        Me.txtDescriptionConsumed.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescriptionConsumed.TextControl = ""
        Me.txtDescriptionConsumed.TextDecimalLen = 2
        Me.txtDescriptionConsumed.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtDescriptionConsumed.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescriptionConsumed.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDescriptionConsumed.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescriptionConsumed.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDescriptionConsumed.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtDescriptionConsumed.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescriptionConsumed.TextMaxLength = 20
        Me.txtDescriptionConsumed.TextPasswordChar = Nothing
        Me.txtDescriptionConsumed.Visible = False
        '
        'ListMCConsumed
        '
        Me.ListMCConsumed.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMCConsumed.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMCConsumed.ListLoadType = CybeVia.ListLoadType.MC
        Me.ListMCConsumed.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMCConsumed.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMCConsumed.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMCConsumed.Location = New System.Drawing.Point(690, 314)
        Me.ListMCConsumed.Name = "ListMCConsumed"
        Me.ListMCConsumed.Size = New System.Drawing.Size(153, 23)
        Me.ListMCConsumed.TabIndex = 15533
        Me.ListMCConsumed.TextControl = ""
        Me.ListMCConsumed.TextGridListName = ""
        Me.ListMCConsumed.TextListBefore = ""
        Me.ListMCConsumed.TextListHeight = 114
        Me.ListMCConsumed.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMCConsumed.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMCConsumed.Visible = False
        '
        'txtItemBarcodeConsumed
        '
        Me.txtItemBarcodeConsumed.Location = New System.Drawing.Point(354, 343)
        Me.txtItemBarcodeConsumed.Name = "txtItemBarcodeConsumed"
        Me.txtItemBarcodeConsumed.Size = New System.Drawing.Size(146, 24)
        Me.txtItemBarcodeConsumed.TabIndex = 15536
        Me.txtItemBarcodeConsumed.Visible = False
        '
        'ListPriceOnConsumed
        '
        Me.ListPriceOnConsumed.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPriceOnConsumed.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListPriceOnConsumed.Location = New System.Drawing.Point(726, 360)
        Me.ListPriceOnConsumed.Name = "ListPriceOnConsumed"
        Me.ListPriceOnConsumed.Size = New System.Drawing.Size(153, 26)
        Me.ListPriceOnConsumed.TabIndex = 15538
        Me.ListPriceOnConsumed.TextControl = ""
        Me.ListPriceOnConsumed.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListPriceOnConsumed.TextListHeight = 114
        Me.ListPriceOnConsumed.Visible = False
        '
        'txtType2
        '
        Me.txtType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtType2.Location = New System.Drawing.Point(990, 30)
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(146, 24)
        Me.txtType2.TabIndex = 5
        Me.txtType2.TextControl = ""
        Me.txtType2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtType2.TextListHeight = 114
        Me.txtType2.Visible = False
        '
        'txtMatCent2
        '
        Me.txtMatCent2.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtMatCent2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMatCent2.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMatCent2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMatCent2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMatCent2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMatCent2.Location = New System.Drawing.Point(773, 31)
        Me.txtMatCent2.Name = "txtMatCent2"
        Me.txtMatCent2.Size = New System.Drawing.Size(162, 23)
        Me.txtMatCent2.TabIndex = 4
        Me.txtMatCent2.TextControl = ""
        Me.txtMatCent2.TextGridListName = ""
        Me.txtMatCent2.TextListBefore = ""
        Me.txtMatCent2.TextListHeight = 114
        Me.txtMatCent2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMatCent2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtMatCent2.Visible = False
        '
        'txtPriceCate
        '
        Me.txtPriceCate.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriceCate.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriceCate.Location = New System.Drawing.Point(832, 216)
        Me.txtPriceCate.Name = "txtPriceCate"
        Me.txtPriceCate.Size = New System.Drawing.Size(121, 24)
        Me.txtPriceCate.TabIndex = 15512
        Me.txtPriceCate.TextControl = ""
        Me.txtPriceCate.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriceCate.TextListHeight = 98
        Me.txtPriceCate.Visible = False
        '
        'txtFindIDPostion
        '
        Me.txtFindIDPostion.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFindIDPostion.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFindIDPostion.Location = New System.Drawing.Point(832, 186)
        Me.txtFindIDPostion.Name = "txtFindIDPostion"
        Me.txtFindIDPostion.Size = New System.Drawing.Size(121, 24)
        Me.txtFindIDPostion.TabIndex = 15513
        Me.txtFindIDPostion.TextControl = ""
        Me.txtFindIDPostion.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFindIDPostion.TextListHeight = 114
        Me.txtFindIDPostion.Visible = False
        '
        'ListBSMaster
        '
        Me.ListBSMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListBSMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListBSMaster.ListLoadType = CybeVia.ListLoadType.BSundry
        Me.ListBSMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListBSMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListBSMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListBSMaster.Location = New System.Drawing.Point(551, 520)
        Me.ListBSMaster.Name = "ListBSMaster"
        Me.ListBSMaster.Size = New System.Drawing.Size(384, 23)
        Me.ListBSMaster.TabIndex = 14
        Me.ListBSMaster.TextControl = ""
        Me.ListBSMaster.TextGridListName = ""
        Me.ListBSMaster.TextListBefore = ""
        Me.ListBSMaster.TextListHeight = 114
        Me.ListBSMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListBSMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListBSMaster.Visible = False
        '
        'txtBunNumeric
        '
        Me.txtBunNumeric.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBunNumeric.Location = New System.Drawing.Point(580, 460)
        Me.txtBunNumeric.Name = "txtBunNumeric"
        Me.txtBunNumeric.Size = New System.Drawing.Size(153, 22)
        Me.txtBunNumeric.TabIndex = 14
        Me.txtBunNumeric.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBunNumeric.TextControl = ""
        Me.txtBunNumeric.TextDecimalLen = 2
        Me.txtBunNumeric.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtBunNumeric.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBunNumeric.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBunNumeric.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBunNumeric.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBunNumeric.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtBunNumeric.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBunNumeric.TextMaxLength = 0
        Me.txtBunNumeric.TextPasswordChar = Nothing
        Me.txtBunNumeric.Visible = False
        '
        'txtMode
        '
        Me.txtMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMode.Location = New System.Drawing.Point(775, 30)
        Me.txtMode.Name = "txtMode"
        Me.txtMode.Size = New System.Drawing.Size(160, 24)
        Me.txtMode.TabIndex = 3
        Me.txtMode.TextControl = ""
        Me.txtMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMode.TextListHeight = 114
        Me.txtMode.Visible = False
        '
        'txtMatCent
        '
        Me.txtMatCent.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtMatCent.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMatCent.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMatCent.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMatCent.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMatCent.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMatCent.Location = New System.Drawing.Point(520, 31)
        Me.txtMatCent.Name = "txtMatCent"
        Me.txtMatCent.Size = New System.Drawing.Size(201, 23)
        Me.txtMatCent.TabIndex = 2
        Me.txtMatCent.TextControl = ""
        Me.txtMatCent.TextGridListName = ""
        Me.txtMatCent.TextListBefore = ""
        Me.txtMatCent.TextListHeight = 114
        Me.txtMatCent.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMatCent.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtParaOpen
        '
        Me.txtParaOpen.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParaOpen.Location = New System.Drawing.Point(749, 234)
        Me.txtParaOpen.Name = "txtParaOpen"
        Me.txtParaOpen.Size = New System.Drawing.Size(77, 22)
        Me.txtParaOpen.TabIndex = 12
        Me.txtParaOpen.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParaOpen.TextControl = ""
        Me.txtParaOpen.TextDecimalLen = 2
        Me.txtParaOpen.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParaOpen.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaOpen.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParaOpen.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParaOpen.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParaOpen.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParaOpen.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParaOpen.TextMaxLength = 0
        Me.txtParaOpen.TextPasswordChar = Nothing
        Me.txtParaOpen.Visible = False
        '
        'txtParaPredifine
        '
        Me.txtParaPredifine.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtParaPredifine.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParaPredifine.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParaPredifine.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParaPredifine.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParaPredifine.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParaPredifine.Location = New System.Drawing.Point(726, 200)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(100, 24)
        Me.txtParaPredifine.TabIndex = 12
        Me.txtParaPredifine.TextControl = ""
        Me.txtParaPredifine.TextGridListName = ""
        Me.txtParaPredifine.TextListBefore = ""
        Me.txtParaPredifine.TextListHeight = 114
        Me.txtParaPredifine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaPredifine.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtParaPredifine.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(544, 207)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 12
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
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(673, 269)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(153, 22)
        Me.txtDescription.TabIndex = 12
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 20
        Me.txtDescription.TextPasswordChar = Nothing
        Me.txtDescription.Visible = False
        '
        'ListMC
        '
        Me.ListMC.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.ListMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMC.Location = New System.Drawing.Point(544, 184)
        Me.ListMC.Name = "ListMC"
        Me.ListMC.Size = New System.Drawing.Size(153, 23)
        Me.ListMC.TabIndex = 12
        Me.ListMC.TextControl = ""
        Me.ListMC.TextGridListName = ""
        Me.ListMC.TextListBefore = ""
        Me.ListMC.TextListHeight = 114
        Me.ListMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMC.Visible = False
        '
        'txtItemBarcode
        '
        Me.txtItemBarcode.Location = New System.Drawing.Point(208, 213)
        Me.txtItemBarcode.Name = "txtItemBarcode"
        Me.txtItemBarcode.Size = New System.Drawing.Size(146, 24)
        Me.txtItemBarcode.TabIndex = 12
        Me.txtItemBarcode.Visible = False
        '
        'ListPriceOn
        '
        Me.ListPriceOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPriceOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListPriceOn.Location = New System.Drawing.Point(544, 230)
        Me.ListPriceOn.Name = "ListPriceOn"
        Me.ListPriceOn.Size = New System.Drawing.Size(153, 26)
        Me.ListPriceOn.TabIndex = 12
        Me.ListPriceOn.TextControl = ""
        Me.ListPriceOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListPriceOn.TextListHeight = 114
        Me.ListPriceOn.Visible = False
        '
        'txtCashCredit
        '
        Me.txtCashCredit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashCredit.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCashCredit.Location = New System.Drawing.Point(1003, 89)
        Me.txtCashCredit.Name = "txtCashCredit"
        Me.txtCashCredit.Size = New System.Drawing.Size(133, 23)
        Me.txtCashCredit.TabIndex = 9
        Me.txtCashCredit.TextControl = ""
        Me.txtCashCredit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCashCredit.TextListHeight = 114
        '
        'txtITC
        '
        Me.txtITC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtITC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtITC.Location = New System.Drawing.Point(912, 61)
        Me.txtITC.Name = "txtITC"
        Me.txtITC.Size = New System.Drawing.Size(212, 24)
        Me.txtITC.TabIndex = 8
        Me.txtITC.TextControl = ""
        Me.txtITC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtITC.TextListHeight = 114
        Me.txtITC.Visible = False
        '
        'txtSaleType
        '
        Me.txtSaleType.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSaleType.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSaleType.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.txtSaleType.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSaleType.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleType.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleType.Location = New System.Drawing.Point(551, 62)
        Me.txtSaleType.Name = "txtSaleType"
        Me.txtSaleType.Size = New System.Drawing.Size(212, 23)
        Me.txtSaleType.TabIndex = 7
        Me.txtSaleType.TextControl = ""
        Me.txtSaleType.TextGridListName = ""
        Me.txtSaleType.TextListBefore = ""
        Me.txtSaleType.TextListHeight = 114
        Me.txtSaleType.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleType.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtReverseCharge
        '
        Me.txtReverseCharge.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReverseCharge.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtReverseCharge.Location = New System.Drawing.Point(551, 88)
        Me.txtReverseCharge.Name = "txtReverseCharge"
        Me.txtReverseCharge.Size = New System.Drawing.Size(212, 24)
        Me.txtReverseCharge.TabIndex = 9
        Me.txtReverseCharge.TextControl = ""
        Me.txtReverseCharge.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtReverseCharge.TextListHeight = 114
        Me.txtReverseCharge.Visible = False
        '
        'txtSalesAccount
        '
        Me.txtSalesAccount.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSalesAccount.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSalesAccount.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSalesAccount.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSalesAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesAccount.Location = New System.Drawing.Point(551, 89)
        Me.txtSalesAccount.Name = "txtSalesAccount"
        Me.txtSalesAccount.Size = New System.Drawing.Size(307, 23)
        Me.txtSalesAccount.TabIndex = 7
        Me.txtSalesAccount.TextControl = ""
        Me.txtSalesAccount.TextGridListName = ""
        Me.txtSalesAccount.TextListBefore = ""
        Me.txtSalesAccount.TextListHeight = 114
        Me.txtSalesAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSalesAccount.Visible = False
        '
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration1.Location = New System.Drawing.Point(94, 115)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(1042, 25)
        Me.txtNarration1.TabIndex = 10
        Me.txtNarration1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration1.TextControl = ""
        Me.txtNarration1.TextDecimalLen = 2
        Me.txtNarration1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNarration1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration1.TextMaxLength = 80
        Me.txtNarration1.TextPasswordChar = Nothing
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(292, 31)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(160, 25)
        Me.txtVchNo.TabIndex = 1
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 25
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'KpGridW2
        '
        Me.KpGridW2.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW2.Location = New System.Drawing.Point(485, 433)
        Me.KpGridW2.Name = "KpGridW2"
        Me.KpGridW2.Size = New System.Drawing.Size(618, 136)
        Me.KpGridW2.TabIndex = 14
        '
        'KpGridConsumed
        '
        Me.KpGridConsumed.BackColor = System.Drawing.Color.Transparent
        Me.KpGridConsumed.Location = New System.Drawing.Point(19, 297)
        Me.KpGridConsumed.Name = "KpGridConsumed"
        Me.KpGridConsumed.Size = New System.Drawing.Size(1083, 104)
        Me.KpGridConsumed.TabIndex = 11
        Me.KpGridConsumed.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(19, 169)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1083, 244)
        Me.KpGridW1.TabIndex = 13
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(11, 227)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1090, 338)
        Me.KpGroup1.TabIndex = 15541
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = ""
        Me.KpGroup1.Visible = False
        '
        'txtNarration2
        '
        Me.txtNarration2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration2.Location = New System.Drawing.Point(94, 138)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(1042, 25)
        Me.txtNarration2.TabIndex = 11
        Me.txtNarration2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration2.TextControl = ""
        Me.txtNarration2.TextDecimalLen = 2
        Me.txtNarration2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNarration2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration2.TextMaxLength = 80
        Me.txtNarration2.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15179
        Me.KpBackScreen1.TabStop = False
        '
        'frmInventryVch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1292, 687)
        Me.Controls.Add(Me.cmdReferences)
        Me.Controls.Add(Me.txtJobDueDate2)
        Me.Controls.Add(Me.lblNepaliDate)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.txtItemSerialNo)
        Me.Controls.Add(Me.txtProcessBom)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.ListMastersConsumed)
        Me.Controls.Add(Me.ListMasters)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.txtParty2)
        Me.Controls.Add(Me.lblParty2)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.lblJobDueDate)
        Me.Controls.Add(Me.txtJobProcess)
        Me.Controls.Add(Me.txtJobID)
        Me.Controls.Add(Me.lblJobProcess)
        Me.Controls.Add(Me.lblJobID)
        Me.Controls.Add(Me.txtBomList)
        Me.Controls.Add(Me.lblBomUnit)
        Me.Controls.Add(Me.txtBomUnit)
        Me.Controls.Add(Me.txtBomQty)
        Me.Controls.Add(Me.lblBomQty)
        Me.Controls.Add(Me.lblBom)
        Me.Controls.Add(Me.cmdItemGenFirstRowAmt)
        Me.Controls.Add(Me.txtPriceCateConsumed)
        Me.Controls.Add(Me.txtFindIDPostionConsumed)
        Me.Controls.Add(Me.txtParaOpenConsumed)
        Me.Controls.Add(Me.txtParaPredifineConsumed)
        Me.Controls.Add(Me.RefListParaAdjustConsumed)
        Me.Controls.Add(Me.txtParaAdjustConsumed)
        Me.Controls.Add(Me.txtNumberConsumed)
        Me.Controls.Add(Me.txtDescriptionConsumed)
        Me.Controls.Add(Me.ListMCConsumed)
        Me.Controls.Add(Me.RefListConsumed)
        Me.Controls.Add(Me.txtRefListConsumed)
        Me.Controls.Add(Me.txtItemBarcodeConsumed)
        Me.Controls.Add(Me.ListPriceOnConsumed)
        Me.Controls.Add(Me.lblItmConsumed)
        Me.Controls.Add(Me.lblItmGenerated)
        Me.Controls.Add(Me.lblNotionalAmt2)
        Me.Controls.Add(Me.lblAllQty2)
        Me.Controls.Add(Me.lblQty2)
        Me.Controls.Add(Me.lblAmt2)
        Me.Controls.Add(Me.lblNetTaxAmt2)
        Me.Controls.Add(Me.lblStk2)
        Me.Controls.Add(Me.lblType2)
        Me.Controls.Add(Me.txtType2)
        Me.Controls.Add(Me.txtMatCent2)
        Me.Controls.Add(Me.txtPriceCate)
        Me.Controls.Add(Me.txtFindIDPostion)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ListBSMaster)
        Me.Controls.Add(Me.txtBunNumeric)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtMode)
        Me.Controls.Add(Me.txtMatCent)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.RefListParaAdjust)
        Me.Controls.Add(Me.txtParaAdjust)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.ListMC)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.txtItemBarcode)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.lblReverse)
        Me.Controls.Add(Me.lblSalesAcc)
        Me.Controls.Add(Me.ListPriceOn)
        Me.Controls.Add(Me.lblStk)
        Me.Controls.Add(Me.lblNotionalAmt)
        Me.Controls.Add(Me.lblNetTaxAmt)
        Me.Controls.Add(Me.lblAllQty)
        Me.Controls.Add(Me.lblNetTotal)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.lblAmt)
        Me.Controls.Add(Me.VchImage3)
        Me.Controls.Add(Me.VchImage2)
        Me.Controls.Add(Me.VchImage1)
        Me.Controls.Add(Me.ItemImage)
        Me.Controls.Add(Me.AccImage)
        Me.Controls.Add(Me.cmdTaxF4)
        Me.Controls.Add(Me.cmdUpdateDiscount)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtCashCredit)
        Me.Controls.Add(Me.txtITC)
        Me.Controls.Add(Me.txtSaleType)
        Me.Controls.Add(Me.lblCashCredit)
        Me.Controls.Add(Me.txtReverseCharge)
        Me.Controls.Add(Me.txtSalesAccount)
        Me.Controls.Add(Me.txtNarration1)
        Me.Controls.Add(Me.lblITC)
        Me.Controls.Add(Me.lblRemark2)
        Me.Controls.Add(Me.lblSalePurType)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.lblMC)
        Me.Controls.Add(Me.lblCurBalance)
        Me.Controls.Add(Me.lblRemark1)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.KpGridW2)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.KpGridConsumed)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.lblType3)
        Me.Controls.Add(Me.txtNarration2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.Controls.Add(Me.getFocus)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmInventryVch"
        Me.ShowInTaskbar = False
        Me.Text = "frmPurchase"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPagePrvBill.ResumeLayout(False)
        Me.TabPageParty.ResumeLayout(False)
        Me.TabPageItem.ResumeLayout(False)
        Me.TabPageSubDetails.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageTaxSumm.ResumeLayout(False)
        CType(Me.VchImage3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VchImage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VchImage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
