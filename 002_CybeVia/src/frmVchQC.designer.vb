Partial Class frmVchQC
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblMain1 = New System.Windows.Forms.Label()
        Me.lblStk = New System.Windows.Forms.Label()
        Me.RefListParaAdjust = New System.Windows.Forms.ListBox()
        Me.txtParaAdjust = New System.Windows.Forms.TextBox()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblDate2 = New System.Windows.Forms.Label()
        Me.lblVchno2 = New System.Windows.Forms.Label()
        Me.lblLocation2 = New System.Windows.Forms.Label()
        Me.lblParty2 = New System.Windows.Forms.Label()
        Me.lblMain2 = New System.Windows.Forms.Label()
        Me.lblMain3 = New System.Windows.Forms.Label()
        Me.lblMain4 = New System.Windows.Forms.Label()
        Me.lblAlt4 = New System.Windows.Forms.Label()
        Me.lblAlt3 = New System.Windows.Forms.Label()
        Me.lblAlt2 = New System.Windows.Forms.Label()
        Me.lblAlt1 = New System.Windows.Forms.Label()
        Me.lblSub4 = New System.Windows.Forms.Label()
        Me.lblSub3 = New System.Windows.Forms.Label()
        Me.lblSub2 = New System.Windows.Forms.Label()
        Me.lblSub1 = New System.Windows.Forms.Label()
        Me.lblShortVch = New System.Windows.Forms.Label()
        Me.lblRejectVch = New System.Windows.Forms.Label()
        Me.lblQCDone = New System.Windows.Forms.Label()
        Me.lblCreateStatus = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRemark1 = New System.Windows.Forms.Label()
        Me.lblRemark2 = New System.Windows.Forms.Label()
        Me.lblSub5 = New System.Windows.Forms.Label()
        Me.lblAlt5 = New System.Windows.Forms.Label()
        Me.lblMain5 = New System.Windows.Forms.Label()
        Me.txtNarration2 = New CybeVia.KPTextBox()
        Me.txtNarration1 = New CybeVia.KPTextBox()
        Me.txtDate = New CybeVia.KPText()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.txtParaOpen = New CybeVia.KPTextBox()
        Me.txtParaPredifine = New CybeVia.KPListBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.ListMasters = New CybeVia.KPListBoxText()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(176, 44)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15404
        Me.lblVchno.Text = "Vch No."
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(12, 44)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(37, 16)
        Me.lblDate.TabIndex = 15403
        Me.lblDate.Text = "Date"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(356, 44)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(59, 16)
        Me.lblLocation.TabIndex = 15422
        Me.lblLocation.Text = "Location"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(801, 577)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(900, 577)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 6
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(468, 285)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(164, 29)
        Me.lblCancel.TabIndex = 15442
        Me.lblCancel.Text = "CANCELLED"
        Me.lblCancel.Visible = False
        '
        'lblMain1
        '
        Me.lblMain1.BackColor = System.Drawing.Color.Transparent
        Me.lblMain1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain1.Location = New System.Drawing.Point(480, 550)
        Me.lblMain1.Name = "lblMain1"
        Me.lblMain1.Size = New System.Drawing.Size(32, 13)
        Me.lblMain1.TabIndex = 15444
        Me.lblMain1.Text = "0.00"
        Me.lblMain1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStk
        '
        Me.lblStk.AutoSize = True
        Me.lblStk.BackColor = System.Drawing.Color.Transparent
        Me.lblStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStk.ForeColor = System.Drawing.Color.DarkViolet
        Me.lblStk.Location = New System.Drawing.Point(14, 549)
        Me.lblStk.Name = "lblStk"
        Me.lblStk.Size = New System.Drawing.Size(138, 16)
        Me.lblStk.TabIndex = 15445
        Me.lblStk.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblStk.Visible = False
        '
        'RefListParaAdjust
        '
        Me.RefListParaAdjust.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefListParaAdjust.FormattingEnabled = True
        Me.RefListParaAdjust.ItemHeight = 16
        Me.RefListParaAdjust.Location = New System.Drawing.Point(240, 351)
        Me.RefListParaAdjust.Name = "RefListParaAdjust"
        Me.RefListParaAdjust.Size = New System.Drawing.Size(100, 84)
        Me.RefListParaAdjust.TabIndex = 3
        Me.RefListParaAdjust.Visible = False
        '
        'txtParaAdjust
        '
        Me.txtParaAdjust.BackColor = System.Drawing.Color.Silver
        Me.txtParaAdjust.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaAdjust.Location = New System.Drawing.Point(240, 333)
        Me.txtParaAdjust.Name = "txtParaAdjust"
        Me.txtParaAdjust.Size = New System.Drawing.Size(100, 21)
        Me.txtParaAdjust.TabIndex = 2
        Me.txtParaAdjust.Visible = False
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.Location = New System.Drawing.Point(653, 44)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(39, 16)
        Me.lblParty.TabIndex = 15513
        Me.lblParty.Text = "Party"
        '
        'lblDate2
        '
        Me.lblDate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate2.Location = New System.Drawing.Point(55, 44)
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.Size = New System.Drawing.Size(115, 16)
        Me.lblDate2.TabIndex = 15514
        Me.lblDate2.Text = "Date"
        '
        'lblVchno2
        '
        Me.lblVchno2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno2.Location = New System.Drawing.Point(237, 44)
        Me.lblVchno2.Name = "lblVchno2"
        Me.lblVchno2.Size = New System.Drawing.Size(113, 16)
        Me.lblVchno2.TabIndex = 15515
        Me.lblVchno2.Text = "Date"
        '
        'lblLocation2
        '
        Me.lblLocation2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation2.Location = New System.Drawing.Point(421, 44)
        Me.lblLocation2.Name = "lblLocation2"
        Me.lblLocation2.Size = New System.Drawing.Size(226, 16)
        Me.lblLocation2.TabIndex = 15516
        Me.lblLocation2.Text = "Date"
        '
        'lblParty2
        '
        Me.lblParty2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty2.Location = New System.Drawing.Point(698, 44)
        Me.lblParty2.Name = "lblParty2"
        Me.lblParty2.Size = New System.Drawing.Size(269, 20)
        Me.lblParty2.TabIndex = 15517
        Me.lblParty2.Text = "party"
        '
        'lblMain2
        '
        Me.lblMain2.BackColor = System.Drawing.Color.Transparent
        Me.lblMain2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain2.Location = New System.Drawing.Point(520, 549)
        Me.lblMain2.Name = "lblMain2"
        Me.lblMain2.Size = New System.Drawing.Size(32, 13)
        Me.lblMain2.TabIndex = 15518
        Me.lblMain2.Text = "0.00"
        Me.lblMain2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMain3
        '
        Me.lblMain3.BackColor = System.Drawing.Color.Transparent
        Me.lblMain3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain3.Location = New System.Drawing.Point(558, 548)
        Me.lblMain3.Name = "lblMain3"
        Me.lblMain3.Size = New System.Drawing.Size(32, 13)
        Me.lblMain3.TabIndex = 15519
        Me.lblMain3.Text = "0.00"
        Me.lblMain3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMain4
        '
        Me.lblMain4.BackColor = System.Drawing.Color.Transparent
        Me.lblMain4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain4.Location = New System.Drawing.Point(598, 546)
        Me.lblMain4.Name = "lblMain4"
        Me.lblMain4.Size = New System.Drawing.Size(32, 13)
        Me.lblMain4.TabIndex = 15520
        Me.lblMain4.Text = "0.00"
        Me.lblMain4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAlt4
        '
        Me.lblAlt4.BackColor = System.Drawing.Color.Transparent
        Me.lblAlt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlt4.Location = New System.Drawing.Point(598, 575)
        Me.lblAlt4.Name = "lblAlt4"
        Me.lblAlt4.Size = New System.Drawing.Size(32, 13)
        Me.lblAlt4.TabIndex = 15524
        Me.lblAlt4.Text = "0.00"
        Me.lblAlt4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAlt4.Visible = False
        '
        'lblAlt3
        '
        Me.lblAlt3.BackColor = System.Drawing.Color.Transparent
        Me.lblAlt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlt3.Location = New System.Drawing.Point(558, 577)
        Me.lblAlt3.Name = "lblAlt3"
        Me.lblAlt3.Size = New System.Drawing.Size(32, 13)
        Me.lblAlt3.TabIndex = 15523
        Me.lblAlt3.Text = "0.00"
        Me.lblAlt3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAlt3.Visible = False
        '
        'lblAlt2
        '
        Me.lblAlt2.BackColor = System.Drawing.Color.Transparent
        Me.lblAlt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlt2.Location = New System.Drawing.Point(520, 578)
        Me.lblAlt2.Name = "lblAlt2"
        Me.lblAlt2.Size = New System.Drawing.Size(32, 13)
        Me.lblAlt2.TabIndex = 15522
        Me.lblAlt2.Text = "0.00"
        Me.lblAlt2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAlt2.Visible = False
        '
        'lblAlt1
        '
        Me.lblAlt1.BackColor = System.Drawing.Color.Transparent
        Me.lblAlt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlt1.Location = New System.Drawing.Point(480, 579)
        Me.lblAlt1.Name = "lblAlt1"
        Me.lblAlt1.Size = New System.Drawing.Size(32, 13)
        Me.lblAlt1.TabIndex = 15521
        Me.lblAlt1.Text = "0.00"
        Me.lblAlt1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAlt1.Visible = False
        '
        'lblSub4
        '
        Me.lblSub4.BackColor = System.Drawing.Color.Transparent
        Me.lblSub4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSub4.Location = New System.Drawing.Point(598, 597)
        Me.lblSub4.Name = "lblSub4"
        Me.lblSub4.Size = New System.Drawing.Size(32, 13)
        Me.lblSub4.TabIndex = 15528
        Me.lblSub4.Text = "0.00"
        Me.lblSub4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblSub4.Visible = False
        '
        'lblSub3
        '
        Me.lblSub3.BackColor = System.Drawing.Color.Transparent
        Me.lblSub3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSub3.Location = New System.Drawing.Point(558, 599)
        Me.lblSub3.Name = "lblSub3"
        Me.lblSub3.Size = New System.Drawing.Size(32, 13)
        Me.lblSub3.TabIndex = 15527
        Me.lblSub3.Text = "0.00"
        Me.lblSub3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblSub3.Visible = False
        '
        'lblSub2
        '
        Me.lblSub2.BackColor = System.Drawing.Color.Transparent
        Me.lblSub2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSub2.Location = New System.Drawing.Point(520, 600)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(32, 13)
        Me.lblSub2.TabIndex = 15526
        Me.lblSub2.Text = "0.00"
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblSub2.Visible = False
        '
        'lblSub1
        '
        Me.lblSub1.BackColor = System.Drawing.Color.Transparent
        Me.lblSub1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSub1.Location = New System.Drawing.Point(480, 601)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(32, 13)
        Me.lblSub1.TabIndex = 15525
        Me.lblSub1.Text = "0.00"
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblSub1.Visible = False
        '
        'lblShortVch
        '
        Me.lblShortVch.AutoSize = True
        Me.lblShortVch.BackColor = System.Drawing.Color.Transparent
        Me.lblShortVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortVch.ForeColor = System.Drawing.Color.DarkViolet
        Me.lblShortVch.Location = New System.Drawing.Point(14, 595)
        Me.lblShortVch.Name = "lblShortVch"
        Me.lblShortVch.Size = New System.Drawing.Size(307, 16)
        Me.lblShortVch.TabIndex = 15529
        Me.lblShortVch.Text = "Short Vch : (Series - Main ; Vch No - 1234 ; Dated - )"
        Me.lblShortVch.Visible = False
        '
        'lblRejectVch
        '
        Me.lblRejectVch.AutoSize = True
        Me.lblRejectVch.BackColor = System.Drawing.Color.Transparent
        Me.lblRejectVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRejectVch.ForeColor = System.Drawing.Color.DarkViolet
        Me.lblRejectVch.Location = New System.Drawing.Point(14, 618)
        Me.lblRejectVch.Name = "lblRejectVch"
        Me.lblRejectVch.Size = New System.Drawing.Size(331, 16)
        Me.lblRejectVch.TabIndex = 15530
        Me.lblRejectVch.Text = "Rejected Vch : (Series - Main ; Vch No - 1234 ; Dated - )"
        Me.lblRejectVch.Visible = False
        '
        'lblQCDone
        '
        Me.lblQCDone.AutoSize = True
        Me.lblQCDone.BackColor = System.Drawing.Color.Transparent
        Me.lblQCDone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQCDone.ForeColor = System.Drawing.Color.DarkViolet
        Me.lblQCDone.Location = New System.Drawing.Point(14, 572)
        Me.lblQCDone.Name = "lblQCDone"
        Me.lblQCDone.Size = New System.Drawing.Size(76, 16)
        Me.lblQCDone.TabIndex = 15531
        Me.lblQCDone.Text = "QC Status : "
        '
        'lblCreateStatus
        '
        Me.lblCreateStatus.AutoSize = True
        Me.lblCreateStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCreateStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreateStatus.ForeColor = System.Drawing.Color.Red
        Me.lblCreateStatus.Location = New System.Drawing.Point(468, 376)
        Me.lblCreateStatus.Name = "lblCreateStatus"
        Me.lblCreateStatus.Size = New System.Drawing.Size(20, 29)
        Me.lblCreateStatus.TabIndex = 15532
        Me.lblCreateStatus.Text = " "
        Me.lblCreateStatus.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 16)
        Me.Label1.TabIndex = 15533
        Me.Label1.Text = "Date"
        '
        'lblRemark1
        '
        Me.lblRemark1.AutoSize = True
        Me.lblRemark1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark1.Location = New System.Drawing.Point(211, 74)
        Me.lblRemark1.Name = "lblRemark1"
        Me.lblRemark1.Size = New System.Drawing.Size(73, 16)
        Me.lblRemark1.TabIndex = 15535
        Me.lblRemark1.Text = "Narration 1"
        '
        'lblRemark2
        '
        Me.lblRemark2.AutoSize = True
        Me.lblRemark2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark2.Location = New System.Drawing.Point(211, 105)
        Me.lblRemark2.Name = "lblRemark2"
        Me.lblRemark2.Size = New System.Drawing.Size(73, 16)
        Me.lblRemark2.TabIndex = 15537
        Me.lblRemark2.Text = "Narration 2"
        '
        'lblSub5
        '
        Me.lblSub5.BackColor = System.Drawing.Color.Transparent
        Me.lblSub5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSub5.Location = New System.Drawing.Point(653, 597)
        Me.lblSub5.Name = "lblSub5"
        Me.lblSub5.Size = New System.Drawing.Size(32, 13)
        Me.lblSub5.TabIndex = 15540
        Me.lblSub5.Text = "0.00"
        Me.lblSub5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblSub5.Visible = False
        '
        'lblAlt5
        '
        Me.lblAlt5.BackColor = System.Drawing.Color.Transparent
        Me.lblAlt5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlt5.Location = New System.Drawing.Point(653, 575)
        Me.lblAlt5.Name = "lblAlt5"
        Me.lblAlt5.Size = New System.Drawing.Size(32, 13)
        Me.lblAlt5.TabIndex = 15539
        Me.lblAlt5.Text = "0.00"
        Me.lblAlt5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAlt5.Visible = False
        '
        'lblMain5
        '
        Me.lblMain5.BackColor = System.Drawing.Color.Transparent
        Me.lblMain5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain5.Location = New System.Drawing.Point(653, 546)
        Me.lblMain5.Name = "lblMain5"
        Me.lblMain5.Size = New System.Drawing.Size(32, 13)
        Me.lblMain5.TabIndex = 15538
        Me.lblMain5.Text = "0.00"
        Me.lblMain5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtNarration2
        '
        Me.txtNarration2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration2.Location = New System.Drawing.Point(293, 104)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(694, 25)
        Me.txtNarration2.TabIndex = 2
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
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration1.Location = New System.Drawing.Point(293, 73)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(694, 25)
        Me.txtNarration1.TabIndex = 1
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
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(96, 73)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 0
        Me.txtDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-Apr-2021"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate.TextDrCrBefore = "D"
        Me.txtDate.TextEDecimalLen = 2
        Me.txtDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDate.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDate.TextYesNoBefore = "Y"
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(437, 317)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(153, 22)
        Me.txtDescription.TabIndex = 3
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextFromGrid = CybeVia.TextFromGrid.GridText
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
        'txtParaOpen
        '
        Me.txtParaOpen.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParaOpen.Location = New System.Drawing.Point(240, 305)
        Me.txtParaOpen.Name = "txtParaOpen"
        Me.txtParaOpen.Size = New System.Drawing.Size(100, 22)
        Me.txtParaOpen.TabIndex = 3
        Me.txtParaOpen.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParaOpen.TextControl = ""
        Me.txtParaOpen.TextDecimalLen = 2
        Me.txtParaOpen.TextFromGrid = CybeVia.TextFromGrid.GridText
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
        Me.txtParaPredifine.Location = New System.Drawing.Point(240, 275)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(100, 24)
        Me.txtParaPredifine.TabIndex = 3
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
        Me.txtNumber.Location = New System.Drawing.Point(473, 245)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 3
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = CybeVia.TextFromGrid.NormalText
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
        'ListMasters
        '
        Me.ListMasters.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMasters.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMasters.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMasters.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMasters.ListSelect_MasterCode_Value = CType(0, Long)
        Me.ListMasters.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMasters.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMasters.Location = New System.Drawing.Point(240, 245)
        Me.ListMasters.Name = "ListMasters"
        Me.ListMasters.Size = New System.Drawing.Size(215, 24)
        Me.ListMasters.TabIndex = 3
        Me.ListMasters.TextControl = ""
        Me.ListMasters.TextGridListName = ""
        Me.ListMasters.TextListBefore = ""
        Me.ListMasters.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMasters.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMasters.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(13, 136)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(974, 406)
        Me.KpGridW1.TabIndex = 4
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15354
        Me.KpBackScreen1.TabStop = False
        '
        'frmVchQC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1040, 640)
        Me.Controls.Add(Me.lblSub5)
        Me.Controls.Add(Me.lblAlt5)
        Me.Controls.Add(Me.lblMain5)
        Me.Controls.Add(Me.txtNarration2)
        Me.Controls.Add(Me.lblRemark2)
        Me.Controls.Add(Me.txtNarration1)
        Me.Controls.Add(Me.lblRemark1)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCreateStatus)
        Me.Controls.Add(Me.lblQCDone)
        Me.Controls.Add(Me.lblRejectVch)
        Me.Controls.Add(Me.lblShortVch)
        Me.Controls.Add(Me.lblSub4)
        Me.Controls.Add(Me.lblSub3)
        Me.Controls.Add(Me.lblSub2)
        Me.Controls.Add(Me.lblSub1)
        Me.Controls.Add(Me.lblAlt4)
        Me.Controls.Add(Me.lblAlt3)
        Me.Controls.Add(Me.lblAlt2)
        Me.Controls.Add(Me.lblAlt1)
        Me.Controls.Add(Me.lblMain4)
        Me.Controls.Add(Me.lblMain3)
        Me.Controls.Add(Me.lblMain2)
        Me.Controls.Add(Me.lblParty2)
        Me.Controls.Add(Me.lblLocation2)
        Me.Controls.Add(Me.lblVchno2)
        Me.Controls.Add(Me.lblDate2)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.RefListParaAdjust)
        Me.Controls.Add(Me.txtParaAdjust)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.lblStk)
        Me.Controls.Add(Me.lblMain1)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.ListMasters)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchQC"
        Me.ShowInTaskbar = False
        Me.Text = "frmPhysicalStkTaking"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
