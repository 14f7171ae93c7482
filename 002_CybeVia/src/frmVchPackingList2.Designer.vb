Partial Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVchPackingList2))
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblAllQty = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblStk = New System.Windows.Forms.Label()
        Me.RefListParaAdjust = New System.Windows.Forms.ListBox()
        Me.txtParaAdjust = New System.Windows.Forms.TextBox()
        Me.cmdDropDown = New System.Windows.Forms.Button()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.cmdPaste = New System.Windows.Forms.Button()
        Me.lblType2 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblMC = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblCurBalance = New System.Windows.Forms.Label()
        Me.lblPackQty = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.lblGWeight = New System.Windows.Forms.Label()
        Me.lblJobProcess = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblGrossWt = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.txtRefCode = New System.Windows.Forms.TextBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.txtParaCode1 = New System.Windows.Forms.TextBox()
        Me.txtParaCode2 = New System.Windows.Forms.TextBox()
        Me.txtParaCode3 = New System.Windows.Forms.TextBox()
        Me.txtParaCode4 = New System.Windows.Forms.TextBox()
        Me.txtParaCode5 = New System.Windows.Forms.TextBox()
        Me.txtPartyCode = New System.Windows.Forms.TextBox()
        Me.PenJobRefList = New System.Windows.Forms.ListView()
        Me.txtJobCardRef = New System.Windows.Forms.TextBox()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtJobProcess = New CybeVia.KPListBox()
        Me.txtMatCent = New CybeVia.KPListBox()
        Me.txtItm = New CybeVia.KPTextBox()
        Me.txtJobCardNo = New CybeVia.KPTextBox()
        Me.ListPackMaterial = New CybeVia.KPListBox()
        Me.txtNOC = New CybeVia.KPTextBox()
        Me.txtNetWt = New CybeVia.KPTextBox()
        Me.txtTWt = New CybeVia.KPTextBox()
        Me.txtGrossWt = New CybeVia.KPTextBox()
        Me.txtPar1 = New CybeVia.KPTextBox()
        Me.txtPar5 = New CybeVia.KPTextBox()
        Me.txtPar4 = New CybeVia.KPTextBox()
        Me.txtPar3 = New CybeVia.KPTextBox()
        Me.txtPar2 = New CybeVia.KPTextBox()
        Me.txtParty2 = New CybeVia.KPTextBox()
        Me.txtMatCent2 = New CybeVia.KPListBox()
        Me.txtMode = New CybeVia.KPListBox()
        Me.txtParty = New CybeVia.KPListBoxText()
        Me.txtType2 = New CybeVia.KPListDefault()
        Me.txtDateNepali = New CybeVia.KPDate()
        Me.txtItemBarcode = New CybeVia.KPTextBarcode()
        Me.txtVchNo = New CybeVia.KPTextBox()
        Me.txtNarration1 = New CybeVia.KPTextBox()
        Me.txtNarration2 = New CybeVia.KPTextBox()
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
        Me.lblVchno.Location = New System.Drawing.Point(159, 39)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15404
        Me.lblVchno.Text = "Vch No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15403
        Me.Label2.Text = "Date"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 513)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 15420
        Me.Label4.Text = "Narration 1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 546)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 16)
        Me.Label7.TabIndex = 15419
        Me.Label7.Text = "Narration 2"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(801, 577)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(900, 577)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15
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
        'lblAllQty
        '
        Me.lblAllQty.AutoSize = True
        Me.lblAllQty.BackColor = System.Drawing.Color.Transparent
        Me.lblAllQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllQty.Location = New System.Drawing.Point(559, 493)
        Me.lblAllQty.Name = "lblAllQty"
        Me.lblAllQty.Size = New System.Drawing.Size(32, 13)
        Me.lblAllQty.TabIndex = 15443
        Me.lblAllQty.Text = "0.00"
        Me.lblAllQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAllQty.Visible = False
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.Color.Transparent
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.Location = New System.Drawing.Point(490, 493)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(32, 13)
        Me.lblQty.TabIndex = 15444
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStk
        '
        Me.lblStk.AutoSize = True
        Me.lblStk.BackColor = System.Drawing.Color.Transparent
        Me.lblStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStk.ForeColor = System.Drawing.Color.Magenta
        Me.lblStk.Location = New System.Drawing.Point(15, 493)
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
        Me.RefListParaAdjust.TabIndex = 15450
        Me.RefListParaAdjust.Visible = False
        '
        'txtParaAdjust
        '
        Me.txtParaAdjust.BackColor = System.Drawing.Color.Silver
        Me.txtParaAdjust.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaAdjust.Location = New System.Drawing.Point(240, 333)
        Me.txtParaAdjust.Name = "txtParaAdjust"
        Me.txtParaAdjust.Size = New System.Drawing.Size(100, 21)
        Me.txtParaAdjust.TabIndex = 15451
        Me.txtParaAdjust.Visible = False
        '
        'cmdDropDown
        '
        Me.cmdDropDown.Location = New System.Drawing.Point(673, 579)
        Me.cmdDropDown.Name = "cmdDropDown"
        Me.cmdDropDown.Size = New System.Drawing.Size(122, 23)
        Me.cmdDropDown.TabIndex = 15511
        Me.cmdDropDown.Text = "Disable Dropdown"
        Me.cmdDropDown.UseVisualStyleBackColor = True
        Me.cmdDropDown.Visible = False
        '
        'RefList
        '
        Me.RefList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.FormattingEnabled = True
        Me.RefList.ItemHeight = 16
        Me.RefList.Location = New System.Drawing.Point(622, 351)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(145, 84)
        Me.RefList.TabIndex = 15513
        Me.RefList.Visible = False
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(622, 333)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 15514
        Me.txtRefList.Visible = False
        '
        'cmdPaste
        '
        Me.cmdPaste.Location = New System.Drawing.Point(549, 579)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.Size = New System.Drawing.Size(118, 23)
        Me.cmdPaste.TabIndex = 15515
        Me.cmdPaste.Text = "Paste Scan Items"
        Me.cmdPaste.UseVisualStyleBackColor = True
        Me.cmdPaste.Visible = False
        '
        'lblType2
        '
        Me.lblType2.AutoSize = True
        Me.lblType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType2.Location = New System.Drawing.Point(926, 308)
        Me.lblType2.Name = "lblType2"
        Me.lblType2.Size = New System.Drawing.Size(40, 16)
        Me.lblType2.TabIndex = 15521
        Me.lblType2.Text = "Type"
        Me.lblType2.Visible = False
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(706, 309)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(43, 16)
        Me.lblType.TabIndex = 15520
        Me.lblType.Text = "Mode"
        Me.lblType.Visible = False
        '
        'lblMC
        '
        Me.lblMC.AutoSize = True
        Me.lblMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMC.Location = New System.Drawing.Point(347, 39)
        Me.lblMC.Name = "lblMC"
        Me.lblMC.Size = New System.Drawing.Size(59, 16)
        Me.lblMC.TabIndex = 15519
        Me.lblMC.Text = "Location"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.Location = New System.Drawing.Point(9, 94)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(39, 16)
        Me.lblParty.TabIndex = 15524
        Me.lblParty.Text = "Party"
        '
        'lblCurBalance
        '
        Me.lblCurBalance.AutoSize = True
        Me.lblCurBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblCurBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurBalance.ForeColor = System.Drawing.Color.Magenta
        Me.lblCurBalance.Location = New System.Drawing.Point(49, 255)
        Me.lblCurBalance.Name = "lblCurBalance"
        Me.lblCurBalance.Size = New System.Drawing.Size(138, 16)
        Me.lblCurBalance.TabIndex = 15523
        Me.lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblCurBalance.Visible = False
        '
        'lblPackQty
        '
        Me.lblPackQty.BackColor = System.Drawing.Color.Transparent
        Me.lblPackQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPackQty.Location = New System.Drawing.Point(939, 493)
        Me.lblPackQty.Name = "lblPackQty"
        Me.lblPackQty.Size = New System.Drawing.Size(32, 13)
        Me.lblPackQty.TabIndex = 15526
        Me.lblPackQty.Text = "0.00"
        Me.lblPackQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblValue
        '
        Me.lblValue.BackColor = System.Drawing.Color.Transparent
        Me.lblValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValue.Location = New System.Drawing.Point(1008, 493)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(32, 13)
        Me.lblValue.TabIndex = 15525
        Me.lblValue.Text = "0.00"
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblValue.Visible = False
        '
        'lblGWeight
        '
        Me.lblGWeight.BackColor = System.Drawing.Color.Transparent
        Me.lblGWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGWeight.Location = New System.Drawing.Point(1064, 493)
        Me.lblGWeight.Name = "lblGWeight"
        Me.lblGWeight.Size = New System.Drawing.Size(32, 13)
        Me.lblGWeight.TabIndex = 15527
        Me.lblGWeight.Text = "0.00"
        Me.lblGWeight.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblGWeight.Visible = False
        '
        'lblJobProcess
        '
        Me.lblJobProcess.AutoSize = True
        Me.lblJobProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobProcess.Location = New System.Drawing.Point(619, 39)
        Me.lblJobProcess.Name = "lblJobProcess"
        Me.lblJobProcess.Size = New System.Drawing.Size(87, 16)
        Me.lblJobProcess.TabIndex = 15553
        Me.lblJobProcess.Text = "Job Process "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(876, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 16)
        Me.Label1.TabIndex = 15557
        Me.Label1.Text = "Job Card No."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(512, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 16)
        Me.Label3.TabIndex = 15559
        Me.Label3.Text = "Par2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 16)
        Me.Label5.TabIndex = 15561
        Me.Label5.Text = "Par3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 16)
        Me.Label6.TabIndex = 15565
        Me.Label6.Text = "Par5"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(512, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 16)
        Me.Label8.TabIndex = 15563
        Me.Label8.Text = "Par4"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 124)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 16)
        Me.Label9.TabIndex = 15567
        Me.Label9.Text = "Par1"
        '
        'lblGrossWt
        '
        Me.lblGrossWt.AutoSize = True
        Me.lblGrossWt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrossWt.Location = New System.Drawing.Point(510, 66)
        Me.lblGrossWt.Name = "lblGrossWt"
        Me.lblGrossWt.Size = New System.Drawing.Size(66, 16)
        Me.lblGrossWt.TabIndex = 15569
        Me.lblGrossWt.Text = "Gross Wt."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(682, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 16)
        Me.Label10.TabIndex = 15571
        Me.Label10.Text = "T.Wt."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(824, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 15573
        Me.Label11.Text = "Net.Wt"
        '
        'cmdDown
        '
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(1086, 89)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(44, 50)
        Me.cmdDown.TabIndex = 10
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 16)
        Me.Label12.TabIndex = 15575
        Me.Label12.Text = "Pack Material"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(975, 66)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 16)
        Me.Label13.TabIndex = 15577
        Me.Label13.Text = "NOC"
        '
        'txtItemCode
        '
        Me.txtItemCode.Location = New System.Drawing.Point(1067, 155)
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(100, 20)
        Me.txtItemCode.TabIndex = 15578
        Me.txtItemCode.Visible = False
        '
        'txtRefCode
        '
        Me.txtRefCode.Location = New System.Drawing.Point(1067, 179)
        Me.txtRefCode.Name = "txtRefCode"
        Me.txtRefCode.Size = New System.Drawing.Size(100, 20)
        Me.txtRefCode.TabIndex = 15579
        Me.txtRefCode.Visible = False
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(1067, 264)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(100, 20)
        Me.txtPrice.TabIndex = 15580
        Me.txtPrice.Visible = False
        '
        'txtParaCode1
        '
        Me.txtParaCode1.Location = New System.Drawing.Point(972, 203)
        Me.txtParaCode1.Name = "txtParaCode1"
        Me.txtParaCode1.Size = New System.Drawing.Size(67, 20)
        Me.txtParaCode1.TabIndex = 15581
        Me.txtParaCode1.Visible = False
        '
        'txtParaCode2
        '
        Me.txtParaCode2.Location = New System.Drawing.Point(972, 229)
        Me.txtParaCode2.Name = "txtParaCode2"
        Me.txtParaCode2.Size = New System.Drawing.Size(67, 20)
        Me.txtParaCode2.TabIndex = 15582
        Me.txtParaCode2.Visible = False
        '
        'txtParaCode3
        '
        Me.txtParaCode3.Location = New System.Drawing.Point(972, 254)
        Me.txtParaCode3.Name = "txtParaCode3"
        Me.txtParaCode3.Size = New System.Drawing.Size(67, 20)
        Me.txtParaCode3.TabIndex = 15583
        Me.txtParaCode3.Visible = False
        '
        'txtParaCode4
        '
        Me.txtParaCode4.Location = New System.Drawing.Point(1051, 203)
        Me.txtParaCode4.Name = "txtParaCode4"
        Me.txtParaCode4.Size = New System.Drawing.Size(67, 20)
        Me.txtParaCode4.TabIndex = 15584
        Me.txtParaCode4.Visible = False
        '
        'txtParaCode5
        '
        Me.txtParaCode5.Location = New System.Drawing.Point(1051, 229)
        Me.txtParaCode5.Name = "txtParaCode5"
        Me.txtParaCode5.Size = New System.Drawing.Size(67, 20)
        Me.txtParaCode5.TabIndex = 15585
        Me.txtParaCode5.Visible = False
        '
        'txtPartyCode
        '
        Me.txtPartyCode.Location = New System.Drawing.Point(1051, 254)
        Me.txtPartyCode.Name = "txtPartyCode"
        Me.txtPartyCode.Size = New System.Drawing.Size(67, 20)
        Me.txtPartyCode.TabIndex = 15586
        Me.txtPartyCode.Visible = False
        '
        'PenJobRefList
        '
        Me.PenJobRefList.BackColor = System.Drawing.Color.White
        Me.PenJobRefList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PenJobRefList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PenJobRefList.ForeColor = System.Drawing.Color.Black
        Me.PenJobRefList.FullRowSelect = True
        Me.PenJobRefList.GridLines = True
        Me.PenJobRefList.Location = New System.Drawing.Point(10, 59)
        Me.PenJobRefList.Name = "PenJobRefList"
        Me.PenJobRefList.Size = New System.Drawing.Size(1118, 146)
        Me.PenJobRefList.TabIndex = 15587
        Me.PenJobRefList.UseCompatibleStateImageBehavior = False
        Me.PenJobRefList.View = System.Windows.Forms.View.Details
        Me.PenJobRefList.Visible = False
        '
        'txtJobCardRef
        '
        Me.txtJobCardRef.Location = New System.Drawing.Point(1051, 275)
        Me.txtJobCardRef.Name = "txtJobCardRef"
        Me.txtJobCardRef.Size = New System.Drawing.Size(67, 20)
        Me.txtJobCardRef.TabIndex = 15588
        Me.txtJobCardRef.Visible = False
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.Location = New System.Drawing.Point(546, 230)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(39, 16)
        Me.lblItem.TabIndex = 15589
        Me.lblItem.Text = "Item :"
        Me.lblItem.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(512, 94)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(33, 16)
        Me.Label14.TabIndex = 15591
        Me.Label14.Text = "Item"
        '
        'txtJobProcess
        '
        Me.txtJobProcess.BlockMasterType_CodeAllocate = 0
        Me.txtJobProcess.ListBinMC_CodeAllocate = 201
        Me.txtJobProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtJobProcess.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtJobProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtJobProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtJobProcess.Location = New System.Drawing.Point(709, 35)
        Me.txtJobProcess.Name = "txtJobProcess"
        Me.txtJobProcess.Size = New System.Drawing.Size(161, 23)
        Me.txtJobProcess.TabIndex = 3
        Me.txtJobProcess.TextControl = ""
        Me.txtJobProcess.TextGridListName = ""
        Me.txtJobProcess.TextListBefore = ""
        Me.txtJobProcess.TextListHeight = 114
        Me.txtJobProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJobProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtMatCent
        '
        Me.txtMatCent.BlockMasterType_CodeAllocate = 0
        Me.txtMatCent.ListBinMC_CodeAllocate = 201
        Me.txtMatCent.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMatCent.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMatCent.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMatCent.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMatCent.Location = New System.Drawing.Point(412, 35)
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
        'txtItm
        '
        Me.txtItm.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItm.Location = New System.Drawing.Point(583, 94)
        Me.txtItm.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItm.Name = "txtItm"
        Me.txtItm.Size = New System.Drawing.Size(481, 22)
        Me.txtItm.TabIndex = 15590
        Me.txtItm.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItm.TextControl = ""
        Me.txtItm.TextDecimalLen = 2
        Me.txtItm.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItm.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItm.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItm.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItm.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItm.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtItm.TextMaxLength = 25
        Me.txtItm.TextPasswordChar = Nothing
        '
        'txtJobCardNo
        '
        Me.txtJobCardNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtJobCardNo.Location = New System.Drawing.Point(978, 33)
        Me.txtJobCardNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtJobCardNo.Name = "txtJobCardNo"
        Me.txtJobCardNo.Size = New System.Drawing.Size(152, 22)
        Me.txtJobCardNo.TabIndex = 4
        Me.txtJobCardNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtJobCardNo.TextControl = ""
        Me.txtJobCardNo.TextDecimalLen = 2
        Me.txtJobCardNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJobCardNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtJobCardNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtJobCardNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtJobCardNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtJobCardNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtJobCardNo.TextMaxLength = 25
        Me.txtJobCardNo.TextPasswordChar = Nothing
        '
        'ListPackMaterial
        '
        Me.ListPackMaterial.BlockMasterType_CodeAllocate = 0
        Me.ListPackMaterial.ListBinMC_CodeAllocate = 201
        Me.ListPackMaterial.ListLoadType = CybeVia.ListLoadType.ItemPacking
        Me.ListPackMaterial.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListPackMaterial.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListPackMaterial.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListPackMaterial.Location = New System.Drawing.Point(100, 66)
        Me.ListPackMaterial.Name = "ListPackMaterial"
        Me.ListPackMaterial.Size = New System.Drawing.Size(406, 23)
        Me.ListPackMaterial.TabIndex = 5
        Me.ListPackMaterial.TextControl = ""
        Me.ListPackMaterial.TextGridListName = ""
        Me.ListPackMaterial.TextListBefore = ""
        Me.ListPackMaterial.TextListHeight = 114
        Me.ListPackMaterial.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListPackMaterial.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtNOC
        '
        Me.txtNOC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNOC.Location = New System.Drawing.Point(1030, 62)
        Me.txtNOC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNOC.Name = "txtNOC"
        Me.txtNOC.Size = New System.Drawing.Size(100, 22)
        Me.txtNOC.TabIndex = 9
        Me.txtNOC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNOC.TextControl = "0.00"
        Me.txtNOC.TextDecimalLen = 2
        Me.txtNOC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNOC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNOC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNOC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNOC.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNOC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNOC.TextMaxLength = 25
        Me.txtNOC.TextPasswordChar = Nothing
        '
        'txtNetWt
        '
        Me.txtNetWt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNetWt.Location = New System.Drawing.Point(879, 62)
        Me.txtNetWt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNetWt.Name = "txtNetWt"
        Me.txtNetWt.Size = New System.Drawing.Size(87, 22)
        Me.txtNetWt.TabIndex = 8
        Me.txtNetWt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNetWt.TextControl = "0.00"
        Me.txtNetWt.TextDecimalLen = 2
        Me.txtNetWt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNetWt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNetWt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNetWt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNetWt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNetWt.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtNetWt.TextMaxLength = 25
        Me.txtNetWt.TextPasswordChar = Nothing
        '
        'txtTWt
        '
        Me.txtTWt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTWt.Location = New System.Drawing.Point(728, 62)
        Me.txtTWt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTWt.Name = "txtTWt"
        Me.txtTWt.Size = New System.Drawing.Size(89, 22)
        Me.txtTWt.TabIndex = 7
        Me.txtTWt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTWt.TextControl = "0.00"
        Me.txtTWt.TextDecimalLen = 2
        Me.txtTWt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTWt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTWt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTWt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTWt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTWt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTWt.TextMaxLength = 25
        Me.txtTWt.TextPasswordChar = Nothing
        '
        'txtGrossWt
        '
        Me.txtGrossWt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGrossWt.Location = New System.Drawing.Point(583, 62)
        Me.txtGrossWt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGrossWt.Name = "txtGrossWt"
        Me.txtGrossWt.Size = New System.Drawing.Size(92, 22)
        Me.txtGrossWt.TabIndex = 6
        Me.txtGrossWt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGrossWt.TextControl = "0.00"
        Me.txtGrossWt.TextDecimalLen = 2
        Me.txtGrossWt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrossWt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGrossWt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGrossWt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGrossWt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtGrossWt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGrossWt.TextMaxLength = 25
        Me.txtGrossWt.TextPasswordChar = Nothing
        '
        'txtPar1
        '
        Me.txtPar1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPar1.Location = New System.Drawing.Point(99, 124)
        Me.txtPar1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPar1.Name = "txtPar1"
        Me.txtPar1.Size = New System.Drawing.Size(410, 22)
        Me.txtPar1.TabIndex = 101
        Me.txtPar1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPar1.TextControl = ""
        Me.txtPar1.TextDecimalLen = 2
        Me.txtPar1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPar1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPar1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPar1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPar1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPar1.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtPar1.TextMaxLength = 25
        Me.txtPar1.TextPasswordChar = Nothing
        '
        'txtPar5
        '
        Me.txtPar5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPar5.Location = New System.Drawing.Point(100, 183)
        Me.txtPar5.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPar5.Name = "txtPar5"
        Me.txtPar5.Size = New System.Drawing.Size(409, 22)
        Me.txtPar5.TabIndex = 105
        Me.txtPar5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPar5.TextControl = ""
        Me.txtPar5.TextDecimalLen = 2
        Me.txtPar5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPar5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPar5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPar5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPar5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPar5.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtPar5.TextMaxLength = 25
        Me.txtPar5.TextPasswordChar = Nothing
        '
        'txtPar4
        '
        Me.txtPar4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPar4.Location = New System.Drawing.Point(583, 152)
        Me.txtPar4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPar4.Name = "txtPar4"
        Me.txtPar4.Size = New System.Drawing.Size(481, 22)
        Me.txtPar4.TabIndex = 104
        Me.txtPar4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPar4.TextControl = ""
        Me.txtPar4.TextDecimalLen = 2
        Me.txtPar4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPar4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPar4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPar4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPar4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPar4.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtPar4.TextMaxLength = 25
        Me.txtPar4.TextPasswordChar = Nothing
        '
        'txtPar3
        '
        Me.txtPar3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPar3.Location = New System.Drawing.Point(100, 153)
        Me.txtPar3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPar3.Name = "txtPar3"
        Me.txtPar3.Size = New System.Drawing.Size(409, 22)
        Me.txtPar3.TabIndex = 103
        Me.txtPar3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPar3.TextControl = ""
        Me.txtPar3.TextDecimalLen = 2
        Me.txtPar3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPar3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPar3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPar3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPar3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPar3.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtPar3.TextMaxLength = 25
        Me.txtPar3.TextPasswordChar = Nothing
        '
        'txtPar2
        '
        Me.txtPar2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPar2.Location = New System.Drawing.Point(583, 122)
        Me.txtPar2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPar2.Name = "txtPar2"
        Me.txtPar2.Size = New System.Drawing.Size(481, 22)
        Me.txtPar2.TabIndex = 102
        Me.txtPar2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPar2.TextControl = ""
        Me.txtPar2.TextDecimalLen = 2
        Me.txtPar2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPar2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPar2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPar2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPar2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPar2.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtPar2.TextMaxLength = 25
        Me.txtPar2.TextPasswordChar = Nothing
        '
        'txtParty2
        '
        Me.txtParty2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParty2.Location = New System.Drawing.Point(100, 94)
        Me.txtParty2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParty2.Name = "txtParty2"
        Me.txtParty2.Size = New System.Drawing.Size(409, 22)
        Me.txtParty2.TabIndex = 100
        Me.txtParty2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParty2.TextControl = ""
        Me.txtParty2.TextDecimalLen = 2
        Me.txtParty2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParty2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParty2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParty2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParty2.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtParty2.TextMaxLength = 25
        Me.txtParty2.TextPasswordChar = Nothing
        '
        'txtMatCent2
        '
        Me.txtMatCent2.BlockMasterType_CodeAllocate = 0
        Me.txtMatCent2.ListBinMC_CodeAllocate = 201
        Me.txtMatCent2.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMatCent2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMatCent2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMatCent2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMatCent2.Location = New System.Drawing.Point(775, 197)
        Me.txtMatCent2.Name = "txtMatCent2"
        Me.txtMatCent2.Size = New System.Drawing.Size(119, 23)
        Me.txtMatCent2.TabIndex = 15555
        Me.txtMatCent2.TextControl = ""
        Me.txtMatCent2.TextGridListName = ""
        Me.txtMatCent2.TextListBefore = ""
        Me.txtMatCent2.TextListHeight = 114
        Me.txtMatCent2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMatCent2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtMatCent2.Visible = False
        '
        'txtMode
        '
        Me.txtMode.BlockMasterType_CodeAllocate = 0
        Me.txtMode.ListBinMC_CodeAllocate = 201
        Me.txtMode.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMode.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMode.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMode.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMode.Location = New System.Drawing.Point(755, 305)
        Me.txtMode.Name = "txtMode"
        Me.txtMode.Size = New System.Drawing.Size(165, 23)
        Me.txtMode.TabIndex = 3
        Me.txtMode.TextControl = ""
        Me.txtMode.TextGridListName = ""
        Me.txtMode.TextListBefore = ""
        Me.txtMode.TextListHeight = 114
        Me.txtMode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMode.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtMode.Visible = False
        '
        'txtParty
        '
        Me.txtParty.BlockMasterType_CodeAllocate = 0
        Me.txtParty.ListBinMC_CodeAllocate = 201
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(885, 244)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(54, 24)
        Me.txtParty.TabIndex = 5
        Me.txtParty.TextControl = ""
        Me.txtParty.TextGridListName = ""
        Me.txtParty.TextListBefore = ""
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtParty.Visible = False
        '
        'txtType2
        '
        Me.txtType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtType2.Location = New System.Drawing.Point(972, 305)
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(146, 24)
        Me.txtType2.TabIndex = 4
        Me.txtType2.TextControl = ""
        Me.txtType2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtType2.TextListHeight = 114
        Me.txtType2.Visible = False
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(52, 35)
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
        'txtItemBarcode
        '
        Me.txtItemBarcode.Location = New System.Drawing.Point(77, 346)
        Me.txtItemBarcode.Name = "txtItemBarcode"
        Me.txtItemBarcode.Size = New System.Drawing.Size(146, 24)
        Me.txtItemBarcode.TabIndex = 15512
        Me.txtItemBarcode.Visible = False
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(221, 36)
        Me.txtVchNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(119, 22)
        Me.txtVchNo.TabIndex = 1
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 25
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration1.Location = New System.Drawing.Point(104, 513)
        Me.txtNarration1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(790, 25)
        Me.txtNarration1.TabIndex = 120
        Me.txtNarration1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration1.TextControl = ""
        Me.txtNarration1.TextDecimalLen = 2
        Me.txtNarration1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration1.TextMaxLength = 80
        Me.txtNarration1.TextPasswordChar = Nothing
        '
        'txtNarration2
        '
        Me.txtNarration2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration2.Location = New System.Drawing.Point(104, 537)
        Me.txtNarration2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(790, 25)
        Me.txtNarration2.TabIndex = 125
        Me.txtNarration2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration2.TextControl = ""
        Me.txtNarration2.TextDecimalLen = 2
        Me.txtNarration2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration2.TextMaxLength = 80
        Me.txtNarration2.TextPasswordChar = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(437, 317)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(153, 22)
        Me.txtDescription.TabIndex = 15448
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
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
        Me.txtParaOpen.TabIndex = 15446
        Me.txtParaOpen.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParaOpen.TextControl = ""
        Me.txtParaOpen.TextDecimalLen = 2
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
        Me.txtParaPredifine.BlockMasterType_CodeAllocate = 0
        Me.txtParaPredifine.ListBinMC_CodeAllocate = 201
        Me.txtParaPredifine.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParaPredifine.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParaPredifine.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParaPredifine.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParaPredifine.Location = New System.Drawing.Point(240, 275)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(100, 24)
        Me.txtParaPredifine.TabIndex = 15447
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
        Me.txtNumber.Location = New System.Drawing.Point(81, 376)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 15428
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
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
        Me.ListMasters.BlockMasterType_CodeAllocate = 0
        Me.ListMasters.ListBinMC_CodeAllocate = 201
        Me.ListMasters.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMasters.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMasters.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMasters.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMasters.Location = New System.Drawing.Point(346, 363)
        Me.ListMasters.Name = "ListMasters"
        Me.ListMasters.Size = New System.Drawing.Size(215, 24)
        Me.ListMasters.TabIndex = 15427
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
        Me.KpGridW1.Location = New System.Drawing.Point(13, 215)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1083, 274)
        Me.KpGridW1.TabIndex = 12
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
        'frmVchPackingList2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1158, 640)
        Me.Controls.Add(Me.PenJobRefList)
        Me.Controls.Add(Me.txtJobProcess)
        Me.Controls.Add(Me.txtMatCent)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtItm)
        Me.Controls.Add(Me.txtJobCardNo)
        Me.Controls.Add(Me.ListPackMaterial)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.txtJobCardRef)
        Me.Controls.Add(Me.txtPartyCode)
        Me.Controls.Add(Me.txtParaCode5)
        Me.Controls.Add(Me.txtParaCode4)
        Me.Controls.Add(Me.txtParaCode3)
        Me.Controls.Add(Me.txtParaCode2)
        Me.Controls.Add(Me.txtParaCode1)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.txtRefCode)
        Me.Controls.Add(Me.txtItemCode)
        Me.Controls.Add(Me.txtNOC)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.txtNetWt)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtTWt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtGrossWt)
        Me.Controls.Add(Me.lblGrossWt)
        Me.Controls.Add(Me.txtPar1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtPar5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPar4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPar3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPar2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtParty2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtMatCent2)
        Me.Controls.Add(Me.lblJobProcess)
        Me.Controls.Add(Me.lblGWeight)
        Me.Controls.Add(Me.lblPackQty)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.txtMode)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.lblCurBalance)
        Me.Controls.Add(Me.lblType2)
        Me.Controls.Add(Me.txtType2)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblMC)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.cmdPaste)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.txtItemBarcode)
        Me.Controls.Add(Me.cmdDropDown)
        Me.Controls.Add(Me.RefListParaAdjust)
        Me.Controls.Add(Me.txtParaAdjust)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtNarration1)
        Me.Controls.Add(Me.txtNarration2)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.lblStk)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.lblAllQty)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.ListMasters)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchPackingList2"
        Me.ShowInTaskbar = False
        Me.Text = "frmPhysicalStkTaking"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
