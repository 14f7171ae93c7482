Partial Class frmBSundry2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabRec = New System.Windows.Forms.TabPage()
        Me.txtOtherRec = New CybeVia.KPListDefault()
        Me.txtAccPostOtherRec = New CybeVia.KPListBox()
        Me.txtSpcHereRec = New CybeVia.KPListDefault()
        Me.txtSpcAccHeadRec = New CybeVia.KPListBox()
        Me.txtAdjPartyRec = New CybeVia.KPTextBox()
        Me.txtAccAffectRec = New CybeVia.KPTextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdNextRec = New System.Windows.Forms.Button()
        Me.lblSpcHereRec = New System.Windows.Forms.Label()
        Me.lblSpcAccHeadRec = New System.Windows.Forms.Label()
        Me.lblAdjPartyRec = New System.Windows.Forms.Label()
        Me.lblAccPostOtherRec = New System.Windows.Forms.Label()
        Me.lblOtherRec = New System.Windows.Forms.Label()
        Me.lblAccAffectRec = New System.Windows.Forms.Label()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.cmdNextMI = New System.Windows.Forms.Button()
        Me.lblSpcHereMI = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblSpcAccHeadMI = New System.Windows.Forms.Label()
        Me.lblAdjPartyMI = New System.Windows.Forms.Label()
        Me.lblAccPostOtherMI = New System.Windows.Forms.Label()
        Me.lblOtherMI = New System.Windows.Forms.Label()
        Me.TabMi = New System.Windows.Forms.TabPage()
        Me.txtAccAffectMI = New CybeVia.KPTextBox()
        Me.txtOtherMI = New CybeVia.KPListDefault()
        Me.txtAccPostOtherMI = New CybeVia.KPListBox()
        Me.txtAdjPartyMI = New CybeVia.KPTextBox()
        Me.txtSpcHereMI = New CybeVia.KPListDefault()
        Me.txtSpcAccHeadMI = New CybeVia.KPListBox()
        Me.lblAccAffectMI = New System.Windows.Forms.Label()
        Me.txtAccMIPostover = New CybeVia.KPTextBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.cmdNextStk = New System.Windows.Forms.Button()
        Me.lblSpcHereStk = New System.Windows.Forms.Label()
        Me.lblSpcAccHeadStk = New System.Windows.Forms.Label()
        Me.lblAdjPartyStk = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblAccPostOtherStk = New System.Windows.Forms.Label()
        Me.lblOtherStk = New System.Windows.Forms.Label()
        Me.lblAccAffectStk = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCGinInternChallan = New CybeVia.KPTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCGinSProd = New CybeVia.KPTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCGinSJrnl = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCGinSale = New CybeVia.KPTextBox()
        Me.txtCGinPurc = New CybeVia.KPTextBox()
        Me.txtCGinSTrans = New CybeVia.KPTextBox()
        Me.txtCGinMI = New CybeVia.KPTextBox()
        Me.txtCGinMR = New CybeVia.KPTextBox()
        Me.TabStk = New System.Windows.Forms.TabPage()
        Me.txtOtherStk = New CybeVia.KPListDefault()
        Me.txtAccPostOtherStk = New CybeVia.KPListBox()
        Me.txtSpcHereStk = New CybeVia.KPListDefault()
        Me.txtSpcAccHeadStk = New CybeVia.KPListBox()
        Me.txtAdjPartyStk = New CybeVia.KPTextBox()
        Me.txtAccAffectStk = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabAccAffect = New System.Windows.Forms.TabPage()
        Me.txtAffPurc = New CybeVia.KPTextBox()
        Me.txtAdjPurcAmt = New CybeVia.KPTextBox()
        Me.txtSpcPurcAcc = New CybeVia.KPTextBox()
        Me.txtPurcHeadPost = New CybeVia.KPListBox()
        Me.txtAdjPartyPurc = New CybeVia.KPTextBox()
        Me.txtSpcPartyPurcHere = New CybeVia.KPTextBox()
        Me.txtPartyHeadPurPost = New CybeVia.KPListBox()
        Me.txtPostOverPurc = New CybeVia.KPTextBox()
        Me.txtAffSale = New CybeVia.KPTextBox()
        Me.txtAdjSaleAmt = New CybeVia.KPTextBox()
        Me.txtSpcSaleAcc = New CybeVia.KPTextBox()
        Me.txtSaleHeadPost = New CybeVia.KPListBox()
        Me.txtAdjPartySale = New CybeVia.KPTextBox()
        Me.txtSpcPartyHere = New CybeVia.KPTextBox()
        Me.txtPartyHeadPost = New CybeVia.KPListBox()
        Me.txtPostOverSale = New CybeVia.KPTextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblPurAccPost = New System.Windows.Forms.Label()
        Me.lblPurPartyAcc = New System.Windows.Forms.Label()
        Me.lblAdjPurParty = New System.Windows.Forms.Label()
        Me.lblAccHeadPur = New System.Windows.Forms.Label()
        Me.lblSpcAccPurc = New System.Windows.Forms.Label()
        Me.lblAdjPur = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblPostSaleOver = New System.Windows.Forms.Label()
        Me.lblSaleAccPost = New System.Windows.Forms.Label()
        Me.lblSalePartyAcc = New System.Windows.Forms.Label()
        Me.lblAdjSaleParty = New System.Windows.Forms.Label()
        Me.lblAccHeadSale = New System.Windows.Forms.Label()
        Me.lblSpcAccSale = New System.Windows.Forms.Label()
        Me.lblAdjSale = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.lblRoffType = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblBSNerTo = New System.Windows.Forms.Label()
        Me.lblBSCalAcc = New System.Windows.Forms.Label()
        Me.lblBSCalOn = New System.Windows.Forms.Label()
        Me.lblPrvBS = New System.Windows.Forms.Label()
        Me.lblConsBSAmt = New System.Windows.Forms.Label()
        Me.lblPer = New System.Windows.Forms.Label()
        Me.lblPerAppOn = New System.Windows.Forms.Label()
        Me.lblPerOf = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TabAmtFedAs = New System.Windows.Forms.TabPage()
        Me.txtDefValue = New CybeVia.KPTextBox()
        Me.txtAmtFedAs = New CybeVia.KPListDefault()
        Me.txtPerOf = New CybeVia.KPTextBox()
        Me.txtPerAppOn = New CybeVia.KPListDefault()
        Me.txtBSCaluOn = New CybeVia.KPListDefault()
        Me.txtAccCalOn = New CybeVia.KPListBox()
        Me.TxtSelMarkAmt4 = New CybeVia.KPTextBox()
        Me.TxtSelMarkAmt5 = New CybeVia.KPTextBox()
        Me.TxtSelNotionalAmt = New CybeVia.KPTextBox()
        Me.TxtSelSurAmt = New CybeVia.KPTextBox()
        Me.TxtSelAcessAmt = New CybeVia.KPTextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TxtSelDiscAmt3 = New CybeVia.KPTextBox()
        Me.TxtSelDiscAmt4 = New CybeVia.KPTextBox()
        Me.TxtSelDiscAmt5 = New CybeVia.KPTextBox()
        Me.TxtSelMarkAmt1 = New CybeVia.KPTextBox()
        Me.TxtSelMarkAmt2 = New CybeVia.KPTextBox()
        Me.TxtSelMarkAmt3 = New CybeVia.KPTextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TxtSelDiscAmt1 = New CybeVia.KPTextBox()
        Me.TxtSelDiscAmt2 = New CybeVia.KPTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtSelItmMrp = New CybeVia.KPTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TxtSelTaxAmt = New CybeVia.KPTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtSelListAmt = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtRoffLimit = New CybeVia.KPListDefault()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtPrvBSNo = New CybeVia.KPTextBox()
        Me.txtConsBSAmt = New CybeVia.KPTextBox()
        Me.txtBSRoffAmt = New CybeVia.KPTextBox()
        Me.txtBSRoffNear = New CybeVia.KPTextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.txtBSType = New CybeVia.KPListDefault()
        Me.txtBSNature = New CybeVia.KPListDefault()
        Me.txtSubTotalHeading = New CybeVia.KPTextBox()
        Me.txtPrintName = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.TabRec.SuspendLayout()
        Me.TabMi.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabStk.SuspendLayout()
        Me.TabAccAffect.SuspendLayout()
        Me.TabAmtFedAs.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabRec
        '
        Me.TabRec.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabRec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabRec.Controls.Add(Me.txtOtherRec)
        Me.TabRec.Controls.Add(Me.txtAccPostOtherRec)
        Me.TabRec.Controls.Add(Me.txtSpcHereRec)
        Me.TabRec.Controls.Add(Me.txtSpcAccHeadRec)
        Me.TabRec.Controls.Add(Me.txtAdjPartyRec)
        Me.TabRec.Controls.Add(Me.txtAccAffectRec)
        Me.TabRec.Controls.Add(Me.Button4)
        Me.TabRec.Controls.Add(Me.cmdNextRec)
        Me.TabRec.Controls.Add(Me.lblSpcHereRec)
        Me.TabRec.Controls.Add(Me.lblSpcAccHeadRec)
        Me.TabRec.Controls.Add(Me.lblAdjPartyRec)
        Me.TabRec.Controls.Add(Me.lblAccPostOtherRec)
        Me.TabRec.Controls.Add(Me.lblOtherRec)
        Me.TabRec.Controls.Add(Me.lblAccAffectRec)
        Me.TabRec.Location = New System.Drawing.Point(4, 22)
        Me.TabRec.Name = "TabRec"
        Me.TabRec.Size = New System.Drawing.Size(1077, 363)
        Me.TabRec.TabIndex = 3
        Me.TabRec.Text = "Accounting in Material Receipt Note"
        '
        'txtOtherRec
        '
        Me.txtOtherRec.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherRec.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtOtherRec.Location = New System.Drawing.Point(187, 35)
        Me.txtOtherRec.Name = "txtOtherRec"
        Me.txtOtherRec.Size = New System.Drawing.Size(350, 22)
        Me.txtOtherRec.TabIndex = 51
        Me.txtOtherRec.TextControl = ""
        Me.txtOtherRec.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtOtherRec.TextListHeight = 114
        '
        'txtAccPostOtherRec
        '
        Me.txtAccPostOtherRec.BlockMasterType_CodeAllocate = 0R
        Me.txtAccPostOtherRec.ListBinMC_CodeAllocate = 201R
        Me.txtAccPostOtherRec.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccPostOtherRec.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccPostOtherRec.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccPostOtherRec.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccPostOtherRec.Location = New System.Drawing.Point(187, 63)
        Me.txtAccPostOtherRec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccPostOtherRec.Name = "txtAccPostOtherRec"
        Me.txtAccPostOtherRec.Size = New System.Drawing.Size(350, 22)
        Me.txtAccPostOtherRec.TabIndex = 52
        Me.txtAccPostOtherRec.TextControl = ""
        Me.txtAccPostOtherRec.TextGridListName = ""
        Me.txtAccPostOtherRec.TextListBefore = ""
        Me.txtAccPostOtherRec.TextListHeight = 114
        Me.txtAccPostOtherRec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccPostOtherRec.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccPostOtherRec.Visible = False
        '
        'txtSpcHereRec
        '
        Me.txtSpcHereRec.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpcHereRec.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtSpcHereRec.Location = New System.Drawing.Point(734, 35)
        Me.txtSpcHereRec.Name = "txtSpcHereRec"
        Me.txtSpcHereRec.Size = New System.Drawing.Size(231, 22)
        Me.txtSpcHereRec.TabIndex = 54
        Me.txtSpcHereRec.TextControl = ""
        Me.txtSpcHereRec.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSpcHereRec.TextListHeight = 114
        '
        'txtSpcAccHeadRec
        '
        Me.txtSpcAccHeadRec.BlockMasterType_CodeAllocate = 0R
        Me.txtSpcAccHeadRec.ListBinMC_CodeAllocate = 201R
        Me.txtSpcAccHeadRec.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSpcAccHeadRec.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtSpcAccHeadRec.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSpcAccHeadRec.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSpcAccHeadRec.Location = New System.Drawing.Point(734, 63)
        Me.txtSpcAccHeadRec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcAccHeadRec.Name = "txtSpcAccHeadRec"
        Me.txtSpcAccHeadRec.Size = New System.Drawing.Size(231, 22)
        Me.txtSpcAccHeadRec.TabIndex = 55
        Me.txtSpcAccHeadRec.TextControl = ""
        Me.txtSpcAccHeadRec.TextGridListName = ""
        Me.txtSpcAccHeadRec.TextListBefore = ""
        Me.txtSpcAccHeadRec.TextListHeight = 114
        Me.txtSpcAccHeadRec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcAccHeadRec.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAdjPartyRec
        '
        Me.txtAdjPartyRec.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdjPartyRec.Location = New System.Drawing.Point(734, 10)
        Me.txtAdjPartyRec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdjPartyRec.Name = "txtAdjPartyRec"
        Me.txtAdjPartyRec.Size = New System.Drawing.Size(38, 22)
        Me.txtAdjPartyRec.TabIndex = 53
        Me.txtAdjPartyRec.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdjPartyRec.TextControl = "N"
        Me.txtAdjPartyRec.TextDecimalLen = 2
        Me.txtAdjPartyRec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdjPartyRec.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdjPartyRec.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdjPartyRec.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdjPartyRec.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAdjPartyRec.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdjPartyRec.TextMaxLength = 0
        Me.txtAdjPartyRec.TextPasswordChar = Nothing
        '
        'txtAccAffectRec
        '
        Me.txtAccAffectRec.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAccAffectRec.Location = New System.Drawing.Point(187, 10)
        Me.txtAccAffectRec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccAffectRec.Name = "txtAccAffectRec"
        Me.txtAccAffectRec.Size = New System.Drawing.Size(38, 22)
        Me.txtAccAffectRec.TabIndex = 50
        Me.txtAccAffectRec.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAccAffectRec.TextControl = "N"
        Me.txtAccAffectRec.TextDecimalLen = 2
        Me.txtAccAffectRec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccAffectRec.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAccAffectRec.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccAffectRec.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAccAffectRec.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAccAffectRec.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAccAffectRec.TextMaxLength = 0
        Me.txtAccAffectRec.TextPasswordChar = Nothing
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(10, 334)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 49
        Me.Button4.Text = "<<= F1 - Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'cmdNextRec
        '
        Me.cmdNextRec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNextRec.Location = New System.Drawing.Point(978, 335)
        Me.cmdNextRec.Name = "cmdNextRec"
        Me.cmdNextRec.Size = New System.Drawing.Size(93, 23)
        Me.cmdNextRec.TabIndex = 56
        Me.cmdNextRec.Text = "Next - F2 =>>"
        Me.cmdNextRec.UseVisualStyleBackColor = True
        '
        'lblSpcHereRec
        '
        Me.lblSpcHereRec.AutoSize = True
        Me.lblSpcHereRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcHereRec.ForeColor = System.Drawing.Color.Black
        Me.lblSpcHereRec.Location = New System.Drawing.Point(570, 37)
        Me.lblSpcHereRec.Name = "lblSpcHereRec"
        Me.lblSpcHereRec.Size = New System.Drawing.Size(157, 16)
        Me.lblSpcHereRec.TabIndex = 15133
        Me.lblSpcHereRec.Text = "Specify Acc. Here  /  Vch."
        '
        'lblSpcAccHeadRec
        '
        Me.lblSpcAccHeadRec.AutoSize = True
        Me.lblSpcAccHeadRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcAccHeadRec.ForeColor = System.Drawing.Color.Black
        Me.lblSpcAccHeadRec.Location = New System.Drawing.Point(570, 65)
        Me.lblSpcAccHeadRec.Name = "lblSpcAccHeadRec"
        Me.lblSpcAccHeadRec.Size = New System.Drawing.Size(143, 16)
        Me.lblSpcAccHeadRec.TabIndex = 15132
        Me.lblSpcAccHeadRec.Text = "Account Head To Post"
        '
        'lblAdjPartyRec
        '
        Me.lblAdjPartyRec.AutoSize = True
        Me.lblAdjPartyRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjPartyRec.ForeColor = System.Drawing.Color.Black
        Me.lblAdjPartyRec.Location = New System.Drawing.Point(570, 12)
        Me.lblAdjPartyRec.Name = "lblAdjPartyRec"
        Me.lblAdjPartyRec.Size = New System.Drawing.Size(92, 16)
        Me.lblAdjPartyRec.TabIndex = 15131
        Me.lblAdjPartyRec.Text = "Adjust in Party"
        '
        'lblAccPostOtherRec
        '
        Me.lblAccPostOtherRec.AutoSize = True
        Me.lblAccPostOtherRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccPostOtherRec.ForeColor = System.Drawing.Color.Black
        Me.lblAccPostOtherRec.Location = New System.Drawing.Point(12, 65)
        Me.lblAccPostOtherRec.Name = "lblAccPostOtherRec"
        Me.lblAccPostOtherRec.Size = New System.Drawing.Size(143, 16)
        Me.lblAccPostOtherRec.TabIndex = 15130
        Me.lblAccPostOtherRec.Text = "Account Head To Post"
        '
        'lblOtherRec
        '
        Me.lblOtherRec.AutoSize = True
        Me.lblOtherRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOtherRec.ForeColor = System.Drawing.Color.Black
        Me.lblOtherRec.Location = New System.Drawing.Point(12, 37)
        Me.lblOtherRec.Name = "lblOtherRec"
        Me.lblOtherRec.Size = New System.Drawing.Size(71, 16)
        Me.lblOtherRec.TabIndex = 15129
        Me.lblOtherRec.Text = "Other Side"
        '
        'lblAccAffectRec
        '
        Me.lblAccAffectRec.AutoSize = True
        Me.lblAccAffectRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccAffectRec.ForeColor = System.Drawing.Color.Black
        Me.lblAccAffectRec.Location = New System.Drawing.Point(12, 12)
        Me.lblAccAffectRec.Name = "lblAccAffectRec"
        Me.lblAccAffectRec.Size = New System.Drawing.Size(110, 16)
        Me.lblAccAffectRec.TabIndex = 15128
        Me.lblAccAffectRec.Text = "Affect Accounting"
        '
        'cmdBack
        '
        Me.cmdBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBack.Location = New System.Drawing.Point(10, 334)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack.TabIndex = 41
        Me.cmdBack.Text = "<<= F1 - Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdNextMI
        '
        Me.cmdNextMI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNextMI.Location = New System.Drawing.Point(978, 335)
        Me.cmdNextMI.Name = "cmdNextMI"
        Me.cmdNextMI.Size = New System.Drawing.Size(93, 23)
        Me.cmdNextMI.TabIndex = 48
        Me.cmdNextMI.Text = "Next - F2 =>>"
        Me.cmdNextMI.UseVisualStyleBackColor = True
        '
        'lblSpcHereMI
        '
        Me.lblSpcHereMI.AutoSize = True
        Me.lblSpcHereMI.Enabled = False
        Me.lblSpcHereMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcHereMI.ForeColor = System.Drawing.Color.Black
        Me.lblSpcHereMI.Location = New System.Drawing.Point(570, 37)
        Me.lblSpcHereMI.Name = "lblSpcHereMI"
        Me.lblSpcHereMI.Size = New System.Drawing.Size(157, 16)
        Me.lblSpcHereMI.TabIndex = 15117
        Me.lblSpcHereMI.Text = "Specify Acc. Here  /  Vch."
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(12, 93)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(137, 16)
        Me.Label36.TabIndex = 15113
        Me.Label36.Text = "Post Over And Above"
        Me.Label36.Visible = False
        '
        'lblSpcAccHeadMI
        '
        Me.lblSpcAccHeadMI.AutoSize = True
        Me.lblSpcAccHeadMI.Enabled = False
        Me.lblSpcAccHeadMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcAccHeadMI.ForeColor = System.Drawing.Color.Black
        Me.lblSpcAccHeadMI.Location = New System.Drawing.Point(570, 67)
        Me.lblSpcAccHeadMI.Name = "lblSpcAccHeadMI"
        Me.lblSpcAccHeadMI.Size = New System.Drawing.Size(143, 16)
        Me.lblSpcAccHeadMI.TabIndex = 15111
        Me.lblSpcAccHeadMI.Text = "Account Head To Post"
        '
        'lblAdjPartyMI
        '
        Me.lblAdjPartyMI.AutoSize = True
        Me.lblAdjPartyMI.Enabled = False
        Me.lblAdjPartyMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjPartyMI.ForeColor = System.Drawing.Color.Black
        Me.lblAdjPartyMI.Location = New System.Drawing.Point(570, 12)
        Me.lblAdjPartyMI.Name = "lblAdjPartyMI"
        Me.lblAdjPartyMI.Size = New System.Drawing.Size(92, 16)
        Me.lblAdjPartyMI.TabIndex = 15109
        Me.lblAdjPartyMI.Text = "Adjust in Party"
        '
        'lblAccPostOtherMI
        '
        Me.lblAccPostOtherMI.AutoSize = True
        Me.lblAccPostOtherMI.Enabled = False
        Me.lblAccPostOtherMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccPostOtherMI.ForeColor = System.Drawing.Color.Black
        Me.lblAccPostOtherMI.Location = New System.Drawing.Point(12, 65)
        Me.lblAccPostOtherMI.Name = "lblAccPostOtherMI"
        Me.lblAccPostOtherMI.Size = New System.Drawing.Size(143, 16)
        Me.lblAccPostOtherMI.TabIndex = 15107
        Me.lblAccPostOtherMI.Text = "Account Head To Post"
        '
        'lblOtherMI
        '
        Me.lblOtherMI.AutoSize = True
        Me.lblOtherMI.Enabled = False
        Me.lblOtherMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOtherMI.ForeColor = System.Drawing.Color.Black
        Me.lblOtherMI.Location = New System.Drawing.Point(12, 37)
        Me.lblOtherMI.Name = "lblOtherMI"
        Me.lblOtherMI.Size = New System.Drawing.Size(71, 16)
        Me.lblOtherMI.TabIndex = 15105
        Me.lblOtherMI.Text = "Other Side"
        '
        'TabMi
        '
        Me.TabMi.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabMi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabMi.Controls.Add(Me.txtAccAffectMI)
        Me.TabMi.Controls.Add(Me.txtOtherMI)
        Me.TabMi.Controls.Add(Me.txtAccPostOtherMI)
        Me.TabMi.Controls.Add(Me.txtAdjPartyMI)
        Me.TabMi.Controls.Add(Me.txtSpcHereMI)
        Me.TabMi.Controls.Add(Me.txtSpcAccHeadMI)
        Me.TabMi.Controls.Add(Me.cmdBack)
        Me.TabMi.Controls.Add(Me.cmdNextMI)
        Me.TabMi.Controls.Add(Me.lblSpcHereMI)
        Me.TabMi.Controls.Add(Me.Label36)
        Me.TabMi.Controls.Add(Me.lblSpcAccHeadMI)
        Me.TabMi.Controls.Add(Me.lblAdjPartyMI)
        Me.TabMi.Controls.Add(Me.lblAccPostOtherMI)
        Me.TabMi.Controls.Add(Me.lblOtherMI)
        Me.TabMi.Controls.Add(Me.lblAccAffectMI)
        Me.TabMi.Controls.Add(Me.txtAccMIPostover)
        Me.TabMi.Location = New System.Drawing.Point(4, 22)
        Me.TabMi.Name = "TabMi"
        Me.TabMi.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMi.Size = New System.Drawing.Size(1077, 363)
        Me.TabMi.TabIndex = 2
        Me.TabMi.Text = "Accounting in Delivery Note"
        '
        'txtAccAffectMI
        '
        Me.txtAccAffectMI.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAccAffectMI.Location = New System.Drawing.Point(187, 10)
        Me.txtAccAffectMI.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccAffectMI.Name = "txtAccAffectMI"
        Me.txtAccAffectMI.Size = New System.Drawing.Size(38, 22)
        Me.txtAccAffectMI.TabIndex = 42
        Me.txtAccAffectMI.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAccAffectMI.TextControl = "N"
        Me.txtAccAffectMI.TextDecimalLen = 2
        Me.txtAccAffectMI.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccAffectMI.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAccAffectMI.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccAffectMI.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAccAffectMI.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAccAffectMI.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAccAffectMI.TextMaxLength = 0
        Me.txtAccAffectMI.TextPasswordChar = Nothing
        '
        'txtOtherMI
        '
        Me.txtOtherMI.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherMI.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtOtherMI.Location = New System.Drawing.Point(187, 35)
        Me.txtOtherMI.Name = "txtOtherMI"
        Me.txtOtherMI.Size = New System.Drawing.Size(350, 22)
        Me.txtOtherMI.TabIndex = 43
        Me.txtOtherMI.TextControl = ""
        Me.txtOtherMI.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtOtherMI.TextListHeight = 114
        Me.txtOtherMI.Visible = False
        '
        'txtAccPostOtherMI
        '
        Me.txtAccPostOtherMI.BlockMasterType_CodeAllocate = 0R
        Me.txtAccPostOtherMI.ListBinMC_CodeAllocate = 201R
        Me.txtAccPostOtherMI.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccPostOtherMI.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccPostOtherMI.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccPostOtherMI.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccPostOtherMI.Location = New System.Drawing.Point(187, 64)
        Me.txtAccPostOtherMI.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccPostOtherMI.Name = "txtAccPostOtherMI"
        Me.txtAccPostOtherMI.Size = New System.Drawing.Size(350, 22)
        Me.txtAccPostOtherMI.TabIndex = 44
        Me.txtAccPostOtherMI.TextControl = ""
        Me.txtAccPostOtherMI.TextGridListName = ""
        Me.txtAccPostOtherMI.TextListBefore = ""
        Me.txtAccPostOtherMI.TextListHeight = 114
        Me.txtAccPostOtherMI.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccPostOtherMI.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccPostOtherMI.Visible = False
        '
        'txtAdjPartyMI
        '
        Me.txtAdjPartyMI.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdjPartyMI.Location = New System.Drawing.Point(734, 10)
        Me.txtAdjPartyMI.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdjPartyMI.Name = "txtAdjPartyMI"
        Me.txtAdjPartyMI.Size = New System.Drawing.Size(38, 22)
        Me.txtAdjPartyMI.TabIndex = 45
        Me.txtAdjPartyMI.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdjPartyMI.TextControl = "N"
        Me.txtAdjPartyMI.TextDecimalLen = 2
        Me.txtAdjPartyMI.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdjPartyMI.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdjPartyMI.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdjPartyMI.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdjPartyMI.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAdjPartyMI.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdjPartyMI.TextMaxLength = 0
        Me.txtAdjPartyMI.TextPasswordChar = Nothing
        Me.txtAdjPartyMI.Visible = False
        '
        'txtSpcHereMI
        '
        Me.txtSpcHereMI.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpcHereMI.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtSpcHereMI.Location = New System.Drawing.Point(734, 35)
        Me.txtSpcHereMI.Name = "txtSpcHereMI"
        Me.txtSpcHereMI.Size = New System.Drawing.Size(235, 22)
        Me.txtSpcHereMI.TabIndex = 46
        Me.txtSpcHereMI.TextControl = ""
        Me.txtSpcHereMI.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSpcHereMI.TextListHeight = 114
        Me.txtSpcHereMI.Visible = False
        '
        'txtSpcAccHeadMI
        '
        Me.txtSpcAccHeadMI.BlockMasterType_CodeAllocate = 0R
        Me.txtSpcAccHeadMI.ListBinMC_CodeAllocate = 201R
        Me.txtSpcAccHeadMI.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSpcAccHeadMI.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtSpcAccHeadMI.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSpcAccHeadMI.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSpcAccHeadMI.Location = New System.Drawing.Point(734, 64)
        Me.txtSpcAccHeadMI.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcAccHeadMI.Name = "txtSpcAccHeadMI"
        Me.txtSpcAccHeadMI.Size = New System.Drawing.Size(235, 22)
        Me.txtSpcAccHeadMI.TabIndex = 47
        Me.txtSpcAccHeadMI.TextControl = ""
        Me.txtSpcAccHeadMI.TextGridListName = ""
        Me.txtSpcAccHeadMI.TextListBefore = ""
        Me.txtSpcAccHeadMI.TextListHeight = 114
        Me.txtSpcAccHeadMI.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcAccHeadMI.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSpcAccHeadMI.Visible = False
        '
        'lblAccAffectMI
        '
        Me.lblAccAffectMI.AutoSize = True
        Me.lblAccAffectMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccAffectMI.ForeColor = System.Drawing.Color.Black
        Me.lblAccAffectMI.Location = New System.Drawing.Point(12, 12)
        Me.lblAccAffectMI.Name = "lblAccAffectMI"
        Me.lblAccAffectMI.Size = New System.Drawing.Size(110, 16)
        Me.lblAccAffectMI.TabIndex = 15103
        Me.lblAccAffectMI.Text = "Affect Accounting"
        '
        'txtAccMIPostover
        '
        Me.txtAccMIPostover.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAccMIPostover.Location = New System.Drawing.Point(188, 91)
        Me.txtAccMIPostover.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccMIPostover.Name = "txtAccMIPostover"
        Me.txtAccMIPostover.Size = New System.Drawing.Size(38, 22)
        Me.txtAccMIPostover.TabIndex = 45
        Me.txtAccMIPostover.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAccMIPostover.TextControl = "N"
        Me.txtAccMIPostover.TextDecimalLen = 2
        Me.txtAccMIPostover.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccMIPostover.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAccMIPostover.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccMIPostover.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAccMIPostover.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAccMIPostover.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAccMIPostover.TextMaxLength = 0
        Me.txtAccMIPostover.TextPasswordChar = Nothing
        Me.txtAccMIPostover.Visible = False
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Location = New System.Drawing.Point(10, 334)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 15196
        Me.Button8.Text = "<<= F1 - Back"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Location = New System.Drawing.Point(978, 335)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(93, 23)
        Me.Button9.TabIndex = 15
        Me.Button9.Text = "Next - F2 =>>"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(540, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 16)
        Me.Label5.TabIndex = 15203
        Me.Label5.Text = "Bill Sundry Type"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 15202
        Me.Label3.Text = "Print Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15201
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15200
        Me.Label1.Text = "Name"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Location = New System.Drawing.Point(10, 334)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 57
        Me.Button6.Text = "<<= F1 - Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'cmdNextStk
        '
        Me.cmdNextStk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNextStk.Location = New System.Drawing.Point(978, 335)
        Me.cmdNextStk.Name = "cmdNextStk"
        Me.cmdNextStk.Size = New System.Drawing.Size(93, 23)
        Me.cmdNextStk.TabIndex = 64
        Me.cmdNextStk.Text = "Next - F2 =>>"
        Me.cmdNextStk.UseVisualStyleBackColor = True
        '
        'lblSpcHereStk
        '
        Me.lblSpcHereStk.AutoSize = True
        Me.lblSpcHereStk.Enabled = False
        Me.lblSpcHereStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcHereStk.ForeColor = System.Drawing.Color.Black
        Me.lblSpcHereStk.Location = New System.Drawing.Point(570, 37)
        Me.lblSpcHereStk.Name = "lblSpcHereStk"
        Me.lblSpcHereStk.Size = New System.Drawing.Size(157, 16)
        Me.lblSpcHereStk.TabIndex = 15133
        Me.lblSpcHereStk.Text = "Specify Acc. Here  /  Vch."
        '
        'lblSpcAccHeadStk
        '
        Me.lblSpcAccHeadStk.AutoSize = True
        Me.lblSpcAccHeadStk.Enabled = False
        Me.lblSpcAccHeadStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcAccHeadStk.ForeColor = System.Drawing.Color.Black
        Me.lblSpcAccHeadStk.Location = New System.Drawing.Point(570, 66)
        Me.lblSpcAccHeadStk.Name = "lblSpcAccHeadStk"
        Me.lblSpcAccHeadStk.Size = New System.Drawing.Size(143, 16)
        Me.lblSpcAccHeadStk.TabIndex = 15132
        Me.lblSpcAccHeadStk.Text = "Account Head To Post"
        '
        'lblAdjPartyStk
        '
        Me.lblAdjPartyStk.AutoSize = True
        Me.lblAdjPartyStk.Enabled = False
        Me.lblAdjPartyStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjPartyStk.ForeColor = System.Drawing.Color.Black
        Me.lblAdjPartyStk.Location = New System.Drawing.Point(570, 13)
        Me.lblAdjPartyStk.Name = "lblAdjPartyStk"
        Me.lblAdjPartyStk.Size = New System.Drawing.Size(205, 16)
        Me.lblAdjPartyStk.TabIndex = 15131
        Me.lblAdjPartyStk.Text = "Adjust in Inward Location Account"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(540, 87)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 16)
        Me.Label8.TabIndex = 15205
        Me.Label8.Text = "Sub Total Heading"
        '
        'lblAccPostOtherStk
        '
        Me.lblAccPostOtherStk.AutoSize = True
        Me.lblAccPostOtherStk.Enabled = False
        Me.lblAccPostOtherStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccPostOtherStk.ForeColor = System.Drawing.Color.Black
        Me.lblAccPostOtherStk.Location = New System.Drawing.Point(12, 66)
        Me.lblAccPostOtherStk.Name = "lblAccPostOtherStk"
        Me.lblAccPostOtherStk.Size = New System.Drawing.Size(143, 16)
        Me.lblAccPostOtherStk.TabIndex = 15130
        Me.lblAccPostOtherStk.Text = "Account Head To Post"
        '
        'lblOtherStk
        '
        Me.lblOtherStk.AutoSize = True
        Me.lblOtherStk.Enabled = False
        Me.lblOtherStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOtherStk.ForeColor = System.Drawing.Color.Black
        Me.lblOtherStk.Location = New System.Drawing.Point(12, 37)
        Me.lblOtherStk.Name = "lblOtherStk"
        Me.lblOtherStk.Size = New System.Drawing.Size(71, 16)
        Me.lblOtherStk.TabIndex = 15129
        Me.lblOtherStk.Text = "Other Side"
        '
        'lblAccAffectStk
        '
        Me.lblAccAffectStk.AutoSize = True
        Me.lblAccAffectStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccAffectStk.ForeColor = System.Drawing.Color.Black
        Me.lblAccAffectStk.Location = New System.Drawing.Point(12, 12)
        Me.lblAccAffectStk.Name = "lblAccAffectStk"
        Me.lblAccAffectStk.Size = New System.Drawing.Size(110, 16)
        Me.lblAccAffectStk.TabIndex = 15128
        Me.lblAccAffectStk.Text = "Affect Accounting"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.txtCGinInternChallan)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtCGinSProd)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtCGinSJrnl)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtCGinSale)
        Me.TabPage1.Controls.Add(Me.txtCGinPurc)
        Me.TabPage1.Controls.Add(Me.txtCGinSTrans)
        Me.TabPage1.Controls.Add(Me.txtCGinMI)
        Me.TabPage1.Controls.Add(Me.txtCGinMR)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1077, 363)
        Me.TabPage1.TabIndex = 5
        Me.TabPage1.Text = "Cost Effect on Items"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 189)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(260, 16)
        Me.Label16.TabIndex = 15202
        Me.Label16.Text = "Effect the cost of goods in Internal Challans"
        '
        'txtCGinInternChallan
        '
        Me.txtCGinInternChallan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGinInternChallan.Location = New System.Drawing.Point(310, 187)
        Me.txtCGinInternChallan.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCGinInternChallan.Name = "txtCGinInternChallan"
        Me.txtCGinInternChallan.Size = New System.Drawing.Size(38, 22)
        Me.txtCGinInternChallan.TabIndex = 14
        Me.txtCGinInternChallan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGinInternChallan.TextControl = "N"
        Me.txtCGinInternChallan.TextDecimalLen = 2
        Me.txtCGinInternChallan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGinInternChallan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGinInternChallan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGinInternChallan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGinInternChallan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCGinInternChallan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGinInternChallan.TextMaxLength = 0
        Me.txtCGinInternChallan.TextPasswordChar = Nothing
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 163)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(228, 16)
        Me.Label13.TabIndex = 15200
        Me.Label13.Text = "Effect the cost of Goods in Production"
        '
        'txtCGinSProd
        '
        Me.txtCGinSProd.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGinSProd.Location = New System.Drawing.Point(310, 161)
        Me.txtCGinSProd.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCGinSProd.Name = "txtCGinSProd"
        Me.txtCGinSProd.Size = New System.Drawing.Size(38, 22)
        Me.txtCGinSProd.TabIndex = 13
        Me.txtCGinSProd.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGinSProd.TextControl = "N"
        Me.txtCGinSProd.TextDecimalLen = 2
        Me.txtCGinSProd.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGinSProd.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGinSProd.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGinSProd.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGinSProd.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCGinSProd.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGinSProd.TextMaxLength = 0
        Me.txtCGinSProd.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(245, 16)
        Me.Label4.TabIndex = 15198
        Me.Label4.Text = "Effect the cost of Goods in Stock Journal"
        '
        'txtCGinSJrnl
        '
        Me.txtCGinSJrnl.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGinSJrnl.Location = New System.Drawing.Point(310, 135)
        Me.txtCGinSJrnl.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCGinSJrnl.Name = "txtCGinSJrnl"
        Me.txtCGinSJrnl.Size = New System.Drawing.Size(38, 22)
        Me.txtCGinSJrnl.TabIndex = 12
        Me.txtCGinSJrnl.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGinSJrnl.TextControl = "N"
        Me.txtCGinSJrnl.TextDecimalLen = 2
        Me.txtCGinSJrnl.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGinSJrnl.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGinSJrnl.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGinSJrnl.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGinSJrnl.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCGinSJrnl.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGinSJrnl.TextMaxLength = 0
        Me.txtCGinSJrnl.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(194, 16)
        Me.Label9.TabIndex = 15190
        Me.Label9.Text = "Effect the Cost of Goods in Sale"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 37)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(223, 16)
        Me.Label10.TabIndex = 15191
        Me.Label10.Text = "Effect the Cost of Goods in Purchase"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(248, 16)
        Me.Label12.TabIndex = 15192
        Me.Label12.Text = "Effect the Cost of Goods in Delivery Note"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(253, 16)
        Me.Label14.TabIndex = 15194
        Me.Label14.Text = "Effect the Cost of Goods in Stock Transfer"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(296, 16)
        Me.Label11.TabIndex = 15193
        Me.Label11.Text = "Effect the Cost of Goods in Material Receipt Note"
        '
        'txtCGinSale
        '
        Me.txtCGinSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGinSale.Location = New System.Drawing.Point(310, 10)
        Me.txtCGinSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCGinSale.Name = "txtCGinSale"
        Me.txtCGinSale.Size = New System.Drawing.Size(38, 22)
        Me.txtCGinSale.TabIndex = 7
        Me.txtCGinSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGinSale.TextControl = "N"
        Me.txtCGinSale.TextDecimalLen = 2
        Me.txtCGinSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGinSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGinSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGinSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGinSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCGinSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGinSale.TextMaxLength = 0
        Me.txtCGinSale.TextPasswordChar = Nothing
        '
        'txtCGinPurc
        '
        Me.txtCGinPurc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGinPurc.Location = New System.Drawing.Point(310, 35)
        Me.txtCGinPurc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCGinPurc.Name = "txtCGinPurc"
        Me.txtCGinPurc.Size = New System.Drawing.Size(38, 22)
        Me.txtCGinPurc.TabIndex = 8
        Me.txtCGinPurc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGinPurc.TextControl = "N"
        Me.txtCGinPurc.TextDecimalLen = 2
        Me.txtCGinPurc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGinPurc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGinPurc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGinPurc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGinPurc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCGinPurc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGinPurc.TextMaxLength = 0
        Me.txtCGinPurc.TextPasswordChar = Nothing
        '
        'txtCGinSTrans
        '
        Me.txtCGinSTrans.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGinSTrans.Location = New System.Drawing.Point(310, 110)
        Me.txtCGinSTrans.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCGinSTrans.Name = "txtCGinSTrans"
        Me.txtCGinSTrans.Size = New System.Drawing.Size(38, 22)
        Me.txtCGinSTrans.TabIndex = 11
        Me.txtCGinSTrans.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGinSTrans.TextControl = "N"
        Me.txtCGinSTrans.TextDecimalLen = 2
        Me.txtCGinSTrans.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGinSTrans.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGinSTrans.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGinSTrans.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGinSTrans.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCGinSTrans.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGinSTrans.TextMaxLength = 0
        Me.txtCGinSTrans.TextPasswordChar = Nothing
        '
        'txtCGinMI
        '
        Me.txtCGinMI.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGinMI.Location = New System.Drawing.Point(310, 60)
        Me.txtCGinMI.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCGinMI.Name = "txtCGinMI"
        Me.txtCGinMI.Size = New System.Drawing.Size(38, 22)
        Me.txtCGinMI.TabIndex = 9
        Me.txtCGinMI.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGinMI.TextControl = "N"
        Me.txtCGinMI.TextDecimalLen = 2
        Me.txtCGinMI.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGinMI.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGinMI.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGinMI.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGinMI.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCGinMI.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGinMI.TextMaxLength = 0
        Me.txtCGinMI.TextPasswordChar = Nothing
        '
        'txtCGinMR
        '
        Me.txtCGinMR.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGinMR.Location = New System.Drawing.Point(310, 85)
        Me.txtCGinMR.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCGinMR.Name = "txtCGinMR"
        Me.txtCGinMR.Size = New System.Drawing.Size(38, 22)
        Me.txtCGinMR.TabIndex = 10
        Me.txtCGinMR.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGinMR.TextControl = "N"
        Me.txtCGinMR.TextDecimalLen = 2
        Me.txtCGinMR.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGinMR.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGinMR.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGinMR.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGinMR.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCGinMR.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGinMR.TextMaxLength = 0
        Me.txtCGinMR.TextPasswordChar = Nothing
        '
        'TabStk
        '
        Me.TabStk.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabStk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabStk.Controls.Add(Me.txtOtherStk)
        Me.TabStk.Controls.Add(Me.txtAccPostOtherStk)
        Me.TabStk.Controls.Add(Me.txtSpcHereStk)
        Me.TabStk.Controls.Add(Me.txtSpcAccHeadStk)
        Me.TabStk.Controls.Add(Me.txtAdjPartyStk)
        Me.TabStk.Controls.Add(Me.txtAccAffectStk)
        Me.TabStk.Controls.Add(Me.Button6)
        Me.TabStk.Controls.Add(Me.cmdNextStk)
        Me.TabStk.Controls.Add(Me.lblSpcHereStk)
        Me.TabStk.Controls.Add(Me.lblSpcAccHeadStk)
        Me.TabStk.Controls.Add(Me.lblAdjPartyStk)
        Me.TabStk.Controls.Add(Me.lblAccPostOtherStk)
        Me.TabStk.Controls.Add(Me.lblOtherStk)
        Me.TabStk.Controls.Add(Me.lblAccAffectStk)
        Me.TabStk.Location = New System.Drawing.Point(4, 22)
        Me.TabStk.Name = "TabStk"
        Me.TabStk.Size = New System.Drawing.Size(1077, 363)
        Me.TabStk.TabIndex = 4
        Me.TabStk.Text = "Accounting in Internal Inventory Vouchers"
        '
        'txtOtherStk
        '
        Me.txtOtherStk.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherStk.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtOtherStk.Location = New System.Drawing.Point(187, 35)
        Me.txtOtherStk.Name = "txtOtherStk"
        Me.txtOtherStk.Size = New System.Drawing.Size(350, 22)
        Me.txtOtherStk.TabIndex = 59
        Me.txtOtherStk.TextControl = ""
        Me.txtOtherStk.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtOtherStk.TextListHeight = 114
        Me.txtOtherStk.Visible = False
        '
        'txtAccPostOtherStk
        '
        Me.txtAccPostOtherStk.BlockMasterType_CodeAllocate = 0R
        Me.txtAccPostOtherStk.ListBinMC_CodeAllocate = 201R
        Me.txtAccPostOtherStk.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccPostOtherStk.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccPostOtherStk.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccPostOtherStk.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccPostOtherStk.Location = New System.Drawing.Point(187, 64)
        Me.txtAccPostOtherStk.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccPostOtherStk.Name = "txtAccPostOtherStk"
        Me.txtAccPostOtherStk.Size = New System.Drawing.Size(350, 22)
        Me.txtAccPostOtherStk.TabIndex = 60
        Me.txtAccPostOtherStk.TextControl = ""
        Me.txtAccPostOtherStk.TextGridListName = ""
        Me.txtAccPostOtherStk.TextListBefore = ""
        Me.txtAccPostOtherStk.TextListHeight = 114
        Me.txtAccPostOtherStk.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccPostOtherStk.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccPostOtherStk.Visible = False
        '
        'txtSpcHereStk
        '
        Me.txtSpcHereStk.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpcHereStk.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtSpcHereStk.Location = New System.Drawing.Point(780, 35)
        Me.txtSpcHereStk.Name = "txtSpcHereStk"
        Me.txtSpcHereStk.Size = New System.Drawing.Size(236, 23)
        Me.txtSpcHereStk.TabIndex = 62
        Me.txtSpcHereStk.TextControl = ""
        Me.txtSpcHereStk.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSpcHereStk.TextListHeight = 114
        Me.txtSpcHereStk.Visible = False
        '
        'txtSpcAccHeadStk
        '
        Me.txtSpcAccHeadStk.BlockMasterType_CodeAllocate = 0R
        Me.txtSpcAccHeadStk.ListBinMC_CodeAllocate = 201R
        Me.txtSpcAccHeadStk.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSpcAccHeadStk.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtSpcAccHeadStk.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSpcAccHeadStk.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSpcAccHeadStk.Location = New System.Drawing.Point(780, 64)
        Me.txtSpcAccHeadStk.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcAccHeadStk.Name = "txtSpcAccHeadStk"
        Me.txtSpcAccHeadStk.Size = New System.Drawing.Size(236, 24)
        Me.txtSpcAccHeadStk.TabIndex = 63
        Me.txtSpcAccHeadStk.TextControl = ""
        Me.txtSpcAccHeadStk.TextGridListName = ""
        Me.txtSpcAccHeadStk.TextListBefore = ""
        Me.txtSpcAccHeadStk.TextListHeight = 114
        Me.txtSpcAccHeadStk.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcAccHeadStk.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSpcAccHeadStk.Visible = False
        '
        'txtAdjPartyStk
        '
        Me.txtAdjPartyStk.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdjPartyStk.Location = New System.Drawing.Point(780, 10)
        Me.txtAdjPartyStk.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdjPartyStk.Name = "txtAdjPartyStk"
        Me.txtAdjPartyStk.Size = New System.Drawing.Size(38, 22)
        Me.txtAdjPartyStk.TabIndex = 61
        Me.txtAdjPartyStk.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdjPartyStk.TextControl = "N"
        Me.txtAdjPartyStk.TextDecimalLen = 2
        Me.txtAdjPartyStk.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdjPartyStk.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdjPartyStk.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdjPartyStk.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdjPartyStk.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAdjPartyStk.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdjPartyStk.TextMaxLength = 0
        Me.txtAdjPartyStk.TextPasswordChar = Nothing
        Me.txtAdjPartyStk.Visible = False
        '
        'txtAccAffectStk
        '
        Me.txtAccAffectStk.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAccAffectStk.Location = New System.Drawing.Point(187, 10)
        Me.txtAccAffectStk.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccAffectStk.Name = "txtAccAffectStk"
        Me.txtAccAffectStk.Size = New System.Drawing.Size(38, 22)
        Me.txtAccAffectStk.TabIndex = 58
        Me.txtAccAffectStk.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAccAffectStk.TextControl = "N"
        Me.txtAccAffectStk.TextDecimalLen = 2
        Me.txtAccAffectStk.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccAffectStk.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAccAffectStk.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccAffectStk.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAccAffectStk.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAccAffectStk.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAccAffectStk.TextMaxLength = 0
        Me.txtAccAffectStk.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(540, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(114, 16)
        Me.Label6.TabIndex = 15204
        Me.Label6.Text = "Bill Sundry Nature"
        '
        'TabAccAffect
        '
        Me.TabAccAffect.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabAccAffect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabAccAffect.Controls.Add(Me.txtAffPurc)
        Me.TabAccAffect.Controls.Add(Me.txtAdjPurcAmt)
        Me.TabAccAffect.Controls.Add(Me.txtSpcPurcAcc)
        Me.TabAccAffect.Controls.Add(Me.txtPurcHeadPost)
        Me.TabAccAffect.Controls.Add(Me.txtAdjPartyPurc)
        Me.TabAccAffect.Controls.Add(Me.txtSpcPartyPurcHere)
        Me.TabAccAffect.Controls.Add(Me.txtPartyHeadPurPost)
        Me.TabAccAffect.Controls.Add(Me.txtPostOverPurc)
        Me.TabAccAffect.Controls.Add(Me.txtAffSale)
        Me.TabAccAffect.Controls.Add(Me.txtAdjSaleAmt)
        Me.TabAccAffect.Controls.Add(Me.txtSpcSaleAcc)
        Me.TabAccAffect.Controls.Add(Me.txtSaleHeadPost)
        Me.TabAccAffect.Controls.Add(Me.txtAdjPartySale)
        Me.TabAccAffect.Controls.Add(Me.txtSpcPartyHere)
        Me.TabAccAffect.Controls.Add(Me.txtPartyHeadPost)
        Me.TabAccAffect.Controls.Add(Me.txtPostOverSale)
        Me.TabAccAffect.Controls.Add(Me.Button3)
        Me.TabAccAffect.Controls.Add(Me.cmdNext)
        Me.TabAccAffect.Controls.Add(Me.Label22)
        Me.TabAccAffect.Controls.Add(Me.lblPurAccPost)
        Me.TabAccAffect.Controls.Add(Me.lblPurPartyAcc)
        Me.TabAccAffect.Controls.Add(Me.lblAdjPurParty)
        Me.TabAccAffect.Controls.Add(Me.lblAccHeadPur)
        Me.TabAccAffect.Controls.Add(Me.lblSpcAccPurc)
        Me.TabAccAffect.Controls.Add(Me.lblAdjPur)
        Me.TabAccAffect.Controls.Add(Me.Label29)
        Me.TabAccAffect.Controls.Add(Me.lblPostSaleOver)
        Me.TabAccAffect.Controls.Add(Me.lblSaleAccPost)
        Me.TabAccAffect.Controls.Add(Me.lblSalePartyAcc)
        Me.TabAccAffect.Controls.Add(Me.lblAdjSaleParty)
        Me.TabAccAffect.Controls.Add(Me.lblAccHeadSale)
        Me.TabAccAffect.Controls.Add(Me.lblSpcAccSale)
        Me.TabAccAffect.Controls.Add(Me.lblAdjSale)
        Me.TabAccAffect.Controls.Add(Me.Label15)
        Me.TabAccAffect.Controls.Add(Me.KpGroup3)
        Me.TabAccAffect.Controls.Add(Me.KpGroup2)
        Me.TabAccAffect.Location = New System.Drawing.Point(4, 22)
        Me.TabAccAffect.Name = "TabAccAffect"
        Me.TabAccAffect.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAccAffect.Size = New System.Drawing.Size(1077, 363)
        Me.TabAccAffect.TabIndex = 0
        Me.TabAccAffect.Text = "Accounting Affects"
        '
        'txtAffPurc
        '
        Me.txtAffPurc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAffPurc.Location = New System.Drawing.Point(592, 25)
        Me.txtAffPurc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAffPurc.Name = "txtAffPurc"
        Me.txtAffPurc.Size = New System.Drawing.Size(38, 22)
        Me.txtAffPurc.TabIndex = 27
        Me.txtAffPurc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAffPurc.TextControl = "Y"
        Me.txtAffPurc.TextDecimalLen = 2
        Me.txtAffPurc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAffPurc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAffPurc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAffPurc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAffPurc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAffPurc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAffPurc.TextMaxLength = 0
        Me.txtAffPurc.TextPasswordChar = Nothing
        '
        'txtAdjPurcAmt
        '
        Me.txtAdjPurcAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdjPurcAmt.Location = New System.Drawing.Point(593, 50)
        Me.txtAdjPurcAmt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdjPurcAmt.Name = "txtAdjPurcAmt"
        Me.txtAdjPurcAmt.Size = New System.Drawing.Size(38, 22)
        Me.txtAdjPurcAmt.TabIndex = 28
        Me.txtAdjPurcAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdjPurcAmt.TextControl = "Y"
        Me.txtAdjPurcAmt.TextDecimalLen = 2
        Me.txtAdjPurcAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdjPurcAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdjPurcAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdjPurcAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdjPurcAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAdjPurcAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdjPurcAmt.TextMaxLength = 0
        Me.txtAdjPurcAmt.TextPasswordChar = Nothing
        Me.txtAdjPurcAmt.Visible = False
        '
        'txtSpcPurcAcc
        '
        Me.txtSpcPurcAcc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcPurcAcc.Location = New System.Drawing.Point(789, 50)
        Me.txtSpcPurcAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcPurcAcc.Name = "txtSpcPurcAcc"
        Me.txtSpcPurcAcc.Size = New System.Drawing.Size(38, 22)
        Me.txtSpcPurcAcc.TabIndex = 29
        Me.txtSpcPurcAcc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcPurcAcc.TextControl = "N"
        Me.txtSpcPurcAcc.TextDecimalLen = 2
        Me.txtSpcPurcAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcPurcAcc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcPurcAcc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcPurcAcc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcPurcAcc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcPurcAcc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcPurcAcc.TextMaxLength = 0
        Me.txtSpcPurcAcc.TextPasswordChar = Nothing
        '
        'txtPurcHeadPost
        '
        Me.txtPurcHeadPost.BlockMasterType_CodeAllocate = 0R
        Me.txtPurcHeadPost.ListBinMC_CodeAllocate = 201R
        Me.txtPurcHeadPost.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtPurcHeadPost.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtPurcHeadPost.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPurcHeadPost.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPurcHeadPost.Location = New System.Drawing.Point(592, 75)
        Me.txtPurcHeadPost.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurcHeadPost.Name = "txtPurcHeadPost"
        Me.txtPurcHeadPost.Size = New System.Drawing.Size(234, 24)
        Me.txtPurcHeadPost.TabIndex = 30
        Me.txtPurcHeadPost.TextControl = ""
        Me.txtPurcHeadPost.TextGridListName = ""
        Me.txtPurcHeadPost.TextListBefore = ""
        Me.txtPurcHeadPost.TextListHeight = 114
        Me.txtPurcHeadPost.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurcHeadPost.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAdjPartyPurc
        '
        Me.txtAdjPartyPurc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdjPartyPurc.Location = New System.Drawing.Point(593, 100)
        Me.txtAdjPartyPurc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdjPartyPurc.Name = "txtAdjPartyPurc"
        Me.txtAdjPartyPurc.Size = New System.Drawing.Size(38, 22)
        Me.txtAdjPartyPurc.TabIndex = 31
        Me.txtAdjPartyPurc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdjPartyPurc.TextControl = "Y"
        Me.txtAdjPartyPurc.TextDecimalLen = 2
        Me.txtAdjPartyPurc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdjPartyPurc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdjPartyPurc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdjPartyPurc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdjPartyPurc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAdjPartyPurc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdjPartyPurc.TextMaxLength = 0
        Me.txtAdjPartyPurc.TextPasswordChar = Nothing
        Me.txtAdjPartyPurc.Visible = False
        '
        'txtSpcPartyPurcHere
        '
        Me.txtSpcPartyPurcHere.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcPartyPurcHere.Location = New System.Drawing.Point(789, 100)
        Me.txtSpcPartyPurcHere.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcPartyPurcHere.Name = "txtSpcPartyPurcHere"
        Me.txtSpcPartyPurcHere.Size = New System.Drawing.Size(38, 22)
        Me.txtSpcPartyPurcHere.TabIndex = 32
        Me.txtSpcPartyPurcHere.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcPartyPurcHere.TextControl = "N"
        Me.txtSpcPartyPurcHere.TextDecimalLen = 2
        Me.txtSpcPartyPurcHere.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcPartyPurcHere.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcPartyPurcHere.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcPartyPurcHere.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcPartyPurcHere.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcPartyPurcHere.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcPartyPurcHere.TextMaxLength = 0
        Me.txtSpcPartyPurcHere.TextPasswordChar = Nothing
        Me.txtSpcPartyPurcHere.Visible = False
        '
        'txtPartyHeadPurPost
        '
        Me.txtPartyHeadPurPost.BlockMasterType_CodeAllocate = 0R
        Me.txtPartyHeadPurPost.ListBinMC_CodeAllocate = 201R
        Me.txtPartyHeadPurPost.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtPartyHeadPurPost.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtPartyHeadPurPost.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPartyHeadPurPost.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPartyHeadPurPost.Location = New System.Drawing.Point(593, 125)
        Me.txtPartyHeadPurPost.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPartyHeadPurPost.Name = "txtPartyHeadPurPost"
        Me.txtPartyHeadPurPost.Size = New System.Drawing.Size(235, 24)
        Me.txtPartyHeadPurPost.TabIndex = 33
        Me.txtPartyHeadPurPost.TextControl = ""
        Me.txtPartyHeadPurPost.TextGridListName = ""
        Me.txtPartyHeadPurPost.TextListBefore = ""
        Me.txtPartyHeadPurPost.TextListHeight = 114
        Me.txtPartyHeadPurPost.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPartyHeadPurPost.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtPostOverPurc
        '
        Me.txtPostOverPurc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPostOverPurc.Location = New System.Drawing.Point(593, 150)
        Me.txtPostOverPurc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPostOverPurc.Name = "txtPostOverPurc"
        Me.txtPostOverPurc.Size = New System.Drawing.Size(38, 22)
        Me.txtPostOverPurc.TabIndex = 34
        Me.txtPostOverPurc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPostOverPurc.TextControl = "N"
        Me.txtPostOverPurc.TextDecimalLen = 2
        Me.txtPostOverPurc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPostOverPurc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPostOverPurc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPostOverPurc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPostOverPurc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPostOverPurc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPostOverPurc.TextMaxLength = 0
        Me.txtPostOverPurc.TextPasswordChar = Nothing
        Me.txtPostOverPurc.Visible = False
        '
        'txtAffSale
        '
        Me.txtAffSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAffSale.Location = New System.Drawing.Point(179, 25)
        Me.txtAffSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAffSale.Name = "txtAffSale"
        Me.txtAffSale.Size = New System.Drawing.Size(38, 22)
        Me.txtAffSale.TabIndex = 19
        Me.txtAffSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAffSale.TextControl = "Y"
        Me.txtAffSale.TextDecimalLen = 2
        Me.txtAffSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAffSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAffSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAffSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAffSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAffSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAffSale.TextMaxLength = 0
        Me.txtAffSale.TextPasswordChar = Nothing
        '
        'txtAdjSaleAmt
        '
        Me.txtAdjSaleAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdjSaleAmt.Location = New System.Drawing.Point(179, 50)
        Me.txtAdjSaleAmt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdjSaleAmt.Name = "txtAdjSaleAmt"
        Me.txtAdjSaleAmt.Size = New System.Drawing.Size(38, 22)
        Me.txtAdjSaleAmt.TabIndex = 20
        Me.txtAdjSaleAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdjSaleAmt.TextControl = "Y"
        Me.txtAdjSaleAmt.TextDecimalLen = 2
        Me.txtAdjSaleAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdjSaleAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdjSaleAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdjSaleAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdjSaleAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAdjSaleAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdjSaleAmt.TextMaxLength = 0
        Me.txtAdjSaleAmt.TextPasswordChar = Nothing
        Me.txtAdjSaleAmt.Visible = False
        '
        'txtSpcSaleAcc
        '
        Me.txtSpcSaleAcc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcSaleAcc.Location = New System.Drawing.Point(373, 50)
        Me.txtSpcSaleAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcSaleAcc.Name = "txtSpcSaleAcc"
        Me.txtSpcSaleAcc.Size = New System.Drawing.Size(38, 22)
        Me.txtSpcSaleAcc.TabIndex = 21
        Me.txtSpcSaleAcc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcSaleAcc.TextControl = "N"
        Me.txtSpcSaleAcc.TextDecimalLen = 2
        Me.txtSpcSaleAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSaleAcc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcSaleAcc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSaleAcc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcSaleAcc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSaleAcc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSaleAcc.TextMaxLength = 0
        Me.txtSpcSaleAcc.TextPasswordChar = Nothing
        '
        'txtSaleHeadPost
        '
        Me.txtSaleHeadPost.BlockMasterType_CodeAllocate = 0R
        Me.txtSaleHeadPost.ListBinMC_CodeAllocate = 201R
        Me.txtSaleHeadPost.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSaleHeadPost.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtSaleHeadPost.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleHeadPost.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleHeadPost.Location = New System.Drawing.Point(179, 75)
        Me.txtSaleHeadPost.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleHeadPost.Name = "txtSaleHeadPost"
        Me.txtSaleHeadPost.Size = New System.Drawing.Size(231, 24)
        Me.txtSaleHeadPost.TabIndex = 22
        Me.txtSaleHeadPost.TextControl = ""
        Me.txtSaleHeadPost.TextGridListName = ""
        Me.txtSaleHeadPost.TextListBefore = ""
        Me.txtSaleHeadPost.TextListHeight = 114
        Me.txtSaleHeadPost.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleHeadPost.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAdjPartySale
        '
        Me.txtAdjPartySale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdjPartySale.Location = New System.Drawing.Point(180, 100)
        Me.txtAdjPartySale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdjPartySale.Name = "txtAdjPartySale"
        Me.txtAdjPartySale.Size = New System.Drawing.Size(38, 22)
        Me.txtAdjPartySale.TabIndex = 23
        Me.txtAdjPartySale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdjPartySale.TextControl = "Y"
        Me.txtAdjPartySale.TextDecimalLen = 2
        Me.txtAdjPartySale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdjPartySale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdjPartySale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdjPartySale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdjPartySale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAdjPartySale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdjPartySale.TextMaxLength = 0
        Me.txtAdjPartySale.TextPasswordChar = Nothing
        Me.txtAdjPartySale.Visible = False
        '
        'txtSpcPartyHere
        '
        Me.txtSpcPartyHere.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcPartyHere.Location = New System.Drawing.Point(373, 100)
        Me.txtSpcPartyHere.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcPartyHere.Name = "txtSpcPartyHere"
        Me.txtSpcPartyHere.Size = New System.Drawing.Size(38, 22)
        Me.txtSpcPartyHere.TabIndex = 24
        Me.txtSpcPartyHere.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcPartyHere.TextControl = "N"
        Me.txtSpcPartyHere.TextDecimalLen = 2
        Me.txtSpcPartyHere.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcPartyHere.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcPartyHere.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcPartyHere.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcPartyHere.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcPartyHere.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcPartyHere.TextMaxLength = 0
        Me.txtSpcPartyHere.TextPasswordChar = Nothing
        '
        'txtPartyHeadPost
        '
        Me.txtPartyHeadPost.BlockMasterType_CodeAllocate = 0R
        Me.txtPartyHeadPost.ListBinMC_CodeAllocate = 201R
        Me.txtPartyHeadPost.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtPartyHeadPost.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtPartyHeadPost.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPartyHeadPost.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPartyHeadPost.Location = New System.Drawing.Point(179, 125)
        Me.txtPartyHeadPost.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPartyHeadPost.Name = "txtPartyHeadPost"
        Me.txtPartyHeadPost.Size = New System.Drawing.Size(231, 24)
        Me.txtPartyHeadPost.TabIndex = 25
        Me.txtPartyHeadPost.TextControl = ""
        Me.txtPartyHeadPost.TextGridListName = ""
        Me.txtPartyHeadPost.TextListBefore = ""
        Me.txtPartyHeadPost.TextListHeight = 114
        Me.txtPartyHeadPost.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPartyHeadPost.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPartyHeadPost.Visible = False
        '
        'txtPostOverSale
        '
        Me.txtPostOverSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPostOverSale.Location = New System.Drawing.Point(180, 150)
        Me.txtPostOverSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPostOverSale.Name = "txtPostOverSale"
        Me.txtPostOverSale.Size = New System.Drawing.Size(38, 22)
        Me.txtPostOverSale.TabIndex = 26
        Me.txtPostOverSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPostOverSale.TextControl = "N"
        Me.txtPostOverSale.TextDecimalLen = 2
        Me.txtPostOverSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPostOverSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPostOverSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPostOverSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPostOverSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPostOverSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPostOverSale.TextMaxLength = 0
        Me.txtPostOverSale.TextPasswordChar = Nothing
        Me.txtPostOverSale.Visible = False
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(10, 334)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "<<= F1 - Back"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNext.Location = New System.Drawing.Point(978, 335)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 35
        Me.cmdNext.Text = "Next - F2 =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(437, 152)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(136, 16)
        Me.Label22.TabIndex = 15118
        Me.Label22.Text = "Post Over and Above"
        Me.Label22.Visible = False
        '
        'lblPurAccPost
        '
        Me.lblPurAccPost.AutoSize = True
        Me.lblPurAccPost.Enabled = False
        Me.lblPurAccPost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurAccPost.Location = New System.Drawing.Point(435, 127)
        Me.lblPurAccPost.Name = "lblPurAccPost"
        Me.lblPurAccPost.Size = New System.Drawing.Size(137, 16)
        Me.lblPurAccPost.TabIndex = 15117
        Me.lblPurAccPost.Text = "Account Head to Post"
        '
        'lblPurPartyAcc
        '
        Me.lblPurPartyAcc.AutoSize = True
        Me.lblPurPartyAcc.Enabled = False
        Me.lblPurPartyAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurPartyAcc.Location = New System.Drawing.Point(633, 102)
        Me.lblPurPartyAcc.Name = "lblPurPartyAcc"
        Me.lblPurPartyAcc.Size = New System.Drawing.Size(137, 16)
        Me.lblPurPartyAcc.TabIndex = 15116
        Me.lblPurPartyAcc.Text = "Specify Account Here"
        '
        'lblAdjPurParty
        '
        Me.lblAdjPurParty.AutoSize = True
        Me.lblAdjPurParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjPurParty.Location = New System.Drawing.Point(437, 102)
        Me.lblAdjPurParty.Name = "lblAdjPurParty"
        Me.lblAdjPurParty.Size = New System.Drawing.Size(140, 16)
        Me.lblAdjPurParty.TabIndex = 15115
        Me.lblAdjPurParty.Text = "Adjust In Party Amount"
        '
        'lblAccHeadPur
        '
        Me.lblAccHeadPur.AutoSize = True
        Me.lblAccHeadPur.Enabled = False
        Me.lblAccHeadPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccHeadPur.Location = New System.Drawing.Point(436, 77)
        Me.lblAccHeadPur.Name = "lblAccHeadPur"
        Me.lblAccHeadPur.Size = New System.Drawing.Size(137, 16)
        Me.lblAccHeadPur.TabIndex = 15114
        Me.lblAccHeadPur.Text = "Account Head to Post"
        '
        'lblSpcAccPurc
        '
        Me.lblSpcAccPurc.AutoSize = True
        Me.lblSpcAccPurc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcAccPurc.Location = New System.Drawing.Point(633, 52)
        Me.lblSpcAccPurc.Name = "lblSpcAccPurc"
        Me.lblSpcAccPurc.Size = New System.Drawing.Size(137, 16)
        Me.lblSpcAccPurc.TabIndex = 15113
        Me.lblSpcAccPurc.Text = "Specify Account Here"
        '
        'lblAdjPur
        '
        Me.lblAdjPur.AutoSize = True
        Me.lblAdjPur.Enabled = False
        Me.lblAdjPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjPur.Location = New System.Drawing.Point(437, 52)
        Me.lblAdjPur.Name = "lblAdjPur"
        Me.lblAdjPur.Size = New System.Drawing.Size(139, 16)
        Me.lblAdjPur.TabIndex = 15112
        Me.lblAdjPur.Text = "Adjust In Purc. Amount"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(436, 27)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(117, 16)
        Me.Label29.TabIndex = 15111
        Me.Label29.Text = "Affects Accounting"
        '
        'lblPostSaleOver
        '
        Me.lblPostSaleOver.AutoSize = True
        Me.lblPostSaleOver.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostSaleOver.Location = New System.Drawing.Point(24, 152)
        Me.lblPostSaleOver.Name = "lblPostSaleOver"
        Me.lblPostSaleOver.Size = New System.Drawing.Size(136, 16)
        Me.lblPostSaleOver.TabIndex = 15109
        Me.lblPostSaleOver.Text = "Post Over and Above"
        Me.lblPostSaleOver.Visible = False
        '
        'lblSaleAccPost
        '
        Me.lblSaleAccPost.AutoSize = True
        Me.lblSaleAccPost.Enabled = False
        Me.lblSaleAccPost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleAccPost.Location = New System.Drawing.Point(23, 127)
        Me.lblSaleAccPost.Name = "lblSaleAccPost"
        Me.lblSaleAccPost.Size = New System.Drawing.Size(137, 16)
        Me.lblSaleAccPost.TabIndex = 15108
        Me.lblSaleAccPost.Text = "Account Head to Post"
        '
        'lblSalePartyAcc
        '
        Me.lblSalePartyAcc.AutoSize = True
        Me.lblSalePartyAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePartyAcc.Location = New System.Drawing.Point(217, 102)
        Me.lblSalePartyAcc.Name = "lblSalePartyAcc"
        Me.lblSalePartyAcc.Size = New System.Drawing.Size(137, 16)
        Me.lblSalePartyAcc.TabIndex = 15107
        Me.lblSalePartyAcc.Text = "Specify Account Here"
        '
        'lblAdjSaleParty
        '
        Me.lblAdjSaleParty.AutoSize = True
        Me.lblAdjSaleParty.Enabled = False
        Me.lblAdjSaleParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjSaleParty.Location = New System.Drawing.Point(24, 102)
        Me.lblAdjSaleParty.Name = "lblAdjSaleParty"
        Me.lblAdjSaleParty.Size = New System.Drawing.Size(140, 16)
        Me.lblAdjSaleParty.TabIndex = 15106
        Me.lblAdjSaleParty.Text = "Adjust In Party Amount"
        '
        'lblAccHeadSale
        '
        Me.lblAccHeadSale.AutoSize = True
        Me.lblAccHeadSale.Enabled = False
        Me.lblAccHeadSale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccHeadSale.Location = New System.Drawing.Point(23, 77)
        Me.lblAccHeadSale.Name = "lblAccHeadSale"
        Me.lblAccHeadSale.Size = New System.Drawing.Size(137, 16)
        Me.lblAccHeadSale.TabIndex = 15105
        Me.lblAccHeadSale.Text = "Account Head to Post"
        '
        'lblSpcAccSale
        '
        Me.lblSpcAccSale.AutoSize = True
        Me.lblSpcAccSale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcAccSale.Location = New System.Drawing.Point(217, 52)
        Me.lblSpcAccSale.Name = "lblSpcAccSale"
        Me.lblSpcAccSale.Size = New System.Drawing.Size(137, 16)
        Me.lblSpcAccSale.TabIndex = 15104
        Me.lblSpcAccSale.Text = "Specify Account Here"
        '
        'lblAdjSale
        '
        Me.lblAdjSale.AutoSize = True
        Me.lblAdjSale.Enabled = False
        Me.lblAdjSale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjSale.Location = New System.Drawing.Point(24, 52)
        Me.lblAdjSale.Name = "lblAdjSale"
        Me.lblAdjSale.Size = New System.Drawing.Size(137, 16)
        Me.lblAdjSale.TabIndex = 15103
        Me.lblAdjSale.Text = "Adjust In Sale Amount"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(23, 27)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(117, 16)
        Me.Label15.TabIndex = 15102
        Me.Label15.Text = "Affects Accounting"
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(423, 6)
        Me.KpGroup3.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(420, 179)
        Me.KpGroup3.TabIndex = 15110
        Me.KpGroup3.TextControl = "Accounting In Purchase"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(12, 6)
        Me.KpGroup2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(407, 178)
        Me.KpGroup2.TabIndex = 15101
        Me.KpGroup2.TextControl = "Accounting In Sale"
        '
        'lblRoffType
        '
        Me.lblRoffType.AutoSize = True
        Me.lblRoffType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoffType.Location = New System.Drawing.Point(454, 87)
        Me.lblRoffType.Name = "lblRoffType"
        Me.lblRoffType.Size = New System.Drawing.Size(166, 16)
        Me.lblRoffType.TabIndex = 15189
        Me.lblRoffType.Text = "Round off Bill Sundry Type"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 15188
        Me.Label7.Text = "Default Value"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(978, 335)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 33
        Me.Button1.Text = "Next - F2 =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblBSNerTo
        '
        Me.lblBSNerTo.AutoSize = True
        Me.lblBSNerTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBSNerTo.Location = New System.Drawing.Point(454, 112)
        Me.lblBSNerTo.Name = "lblBSNerTo"
        Me.lblBSNerTo.Size = New System.Drawing.Size(136, 16)
        Me.lblBSNerTo.TabIndex = 15117
        Me.lblBSNerTo.Text = "Bill Sundry Nearest to"
        '
        'lblBSCalAcc
        '
        Me.lblBSCalAcc.AutoSize = True
        Me.lblBSCalAcc.Enabled = False
        Me.lblBSCalAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBSCalAcc.ForeColor = System.Drawing.Color.Black
        Me.lblBSCalAcc.Location = New System.Drawing.Point(12, 137)
        Me.lblBSCalAcc.Name = "lblBSCalAcc"
        Me.lblBSCalAcc.Size = New System.Drawing.Size(189, 16)
        Me.lblBSCalAcc.TabIndex = 15112
        Me.lblBSCalAcc.Text = "Bill Sundry Calculated Account"
        '
        'lblBSCalOn
        '
        Me.lblBSCalOn.AutoSize = True
        Me.lblBSCalOn.Enabled = False
        Me.lblBSCalOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBSCalOn.ForeColor = System.Drawing.Color.Black
        Me.lblBSCalOn.Location = New System.Drawing.Point(12, 112)
        Me.lblBSCalOn.Name = "lblBSCalOn"
        Me.lblBSCalOn.Size = New System.Drawing.Size(191, 16)
        Me.lblBSCalOn.TabIndex = 15110
        Me.lblBSCalOn.Text = "Bill Sundry to be Calculated On"
        '
        'lblPrvBS
        '
        Me.lblPrvBS.AutoSize = True
        Me.lblPrvBS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrvBS.ForeColor = System.Drawing.Color.Black
        Me.lblPrvBS.Location = New System.Drawing.Point(454, 12)
        Me.lblPrvBS.Name = "lblPrvBS"
        Me.lblPrvBS.Size = New System.Drawing.Size(165, 16)
        Me.lblPrvBS.TabIndex = 15108
        Me.lblPrvBS.Text = "No. of Previous Bill Sundry"
        '
        'lblConsBSAmt
        '
        Me.lblConsBSAmt.AutoSize = True
        Me.lblConsBSAmt.Enabled = False
        Me.lblConsBSAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsBSAmt.ForeColor = System.Drawing.Color.Black
        Me.lblConsBSAmt.Location = New System.Drawing.Point(454, 37)
        Me.lblConsBSAmt.Name = "lblConsBSAmt"
        Me.lblConsBSAmt.Size = New System.Drawing.Size(186, 16)
        Me.lblConsBSAmt.TabIndex = 15101
        Me.lblConsBSAmt.Text = "Consolidate Bill Sundries Amt."
        '
        'lblPer
        '
        Me.lblPer.AutoSize = True
        Me.lblPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPer.ForeColor = System.Drawing.Color.Black
        Me.lblPer.Location = New System.Drawing.Point(289, 63)
        Me.lblPer.Name = "lblPer"
        Me.lblPer.Size = New System.Drawing.Size(20, 16)
        Me.lblPer.TabIndex = 15106
        Me.lblPer.Text = "%"
        '
        'lblPerAppOn
        '
        Me.lblPerAppOn.AutoSize = True
        Me.lblPerAppOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerAppOn.ForeColor = System.Drawing.Color.Black
        Me.lblPerAppOn.Location = New System.Drawing.Point(12, 87)
        Me.lblPerAppOn.Name = "lblPerAppOn"
        Me.lblPerAppOn.Size = New System.Drawing.Size(148, 16)
        Me.lblPerAppOn.TabIndex = 15104
        Me.lblPerAppOn.Text = "Percentage Applied On"
        '
        'lblPerOf
        '
        Me.lblPerOf.AutoSize = True
        Me.lblPerOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerOf.ForeColor = System.Drawing.Color.Black
        Me.lblPerOf.Location = New System.Drawing.Point(12, 62)
        Me.lblPerOf.Name = "lblPerOf"
        Me.lblPerOf.Size = New System.Drawing.Size(95, 16)
        Me.lblPerOf.TabIndex = 15103
        Me.lblPerOf.Text = "Percentage of "
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(12, 37)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(99, 16)
        Me.Label34.TabIndex = 15101
        Me.Label34.Text = "Amount Fed As"
        '
        'TabAmtFedAs
        '
        Me.TabAmtFedAs.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabAmtFedAs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabAmtFedAs.Controls.Add(Me.txtDefValue)
        Me.TabAmtFedAs.Controls.Add(Me.txtAmtFedAs)
        Me.TabAmtFedAs.Controls.Add(Me.txtPerOf)
        Me.TabAmtFedAs.Controls.Add(Me.txtPerAppOn)
        Me.TabAmtFedAs.Controls.Add(Me.txtBSCaluOn)
        Me.TabAmtFedAs.Controls.Add(Me.txtAccCalOn)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelMarkAmt4)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelMarkAmt5)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelNotionalAmt)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelSurAmt)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelAcessAmt)
        Me.TabAmtFedAs.Controls.Add(Me.Label26)
        Me.TabAmtFedAs.Controls.Add(Me.Label27)
        Me.TabAmtFedAs.Controls.Add(Me.Label28)
        Me.TabAmtFedAs.Controls.Add(Me.Label30)
        Me.TabAmtFedAs.Controls.Add(Me.Label35)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelDiscAmt3)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelDiscAmt4)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelDiscAmt5)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelMarkAmt1)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelMarkAmt2)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelMarkAmt3)
        Me.TabAmtFedAs.Controls.Add(Me.Label37)
        Me.TabAmtFedAs.Controls.Add(Me.Label25)
        Me.TabAmtFedAs.Controls.Add(Me.Label33)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelDiscAmt1)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelDiscAmt2)
        Me.TabAmtFedAs.Controls.Add(Me.Label31)
        Me.TabAmtFedAs.Controls.Add(Me.Label24)
        Me.TabAmtFedAs.Controls.Add(Me.Label23)
        Me.TabAmtFedAs.Controls.Add(Me.Label21)
        Me.TabAmtFedAs.Controls.Add(Me.Label20)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelItmMrp)
        Me.TabAmtFedAs.Controls.Add(Me.Label19)
        Me.TabAmtFedAs.Controls.Add(Me.Label18)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelTaxAmt)
        Me.TabAmtFedAs.Controls.Add(Me.Label17)
        Me.TabAmtFedAs.Controls.Add(Me.TxtSelListAmt)
        Me.TabAmtFedAs.Controls.Add(Me.KpGroup1)
        Me.TabAmtFedAs.Controls.Add(Me.txtRoffLimit)
        Me.TabAmtFedAs.Controls.Add(Me.lblRoffType)
        Me.TabAmtFedAs.Controls.Add(Me.Label7)
        Me.TabAmtFedAs.Controls.Add(Me.Button1)
        Me.TabAmtFedAs.Controls.Add(Me.lblBSNerTo)
        Me.TabAmtFedAs.Controls.Add(Me.Label32)
        Me.TabAmtFedAs.Controls.Add(Me.lblBSCalAcc)
        Me.TabAmtFedAs.Controls.Add(Me.lblBSCalOn)
        Me.TabAmtFedAs.Controls.Add(Me.lblPrvBS)
        Me.TabAmtFedAs.Controls.Add(Me.lblConsBSAmt)
        Me.TabAmtFedAs.Controls.Add(Me.lblPer)
        Me.TabAmtFedAs.Controls.Add(Me.lblPerAppOn)
        Me.TabAmtFedAs.Controls.Add(Me.lblPerOf)
        Me.TabAmtFedAs.Controls.Add(Me.Label34)
        Me.TabAmtFedAs.Controls.Add(Me.txtPrvBSNo)
        Me.TabAmtFedAs.Controls.Add(Me.txtConsBSAmt)
        Me.TabAmtFedAs.Controls.Add(Me.txtBSRoffAmt)
        Me.TabAmtFedAs.Controls.Add(Me.txtBSRoffNear)
        Me.TabAmtFedAs.Location = New System.Drawing.Point(4, 22)
        Me.TabAmtFedAs.Name = "TabAmtFedAs"
        Me.TabAmtFedAs.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAmtFedAs.Size = New System.Drawing.Size(1077, 363)
        Me.TabAmtFedAs.TabIndex = 1
        Me.TabAmtFedAs.Text = "Calculation Method"
        '
        'txtDefValue
        '
        Me.txtDefValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDefValue.Location = New System.Drawing.Point(211, 10)
        Me.txtDefValue.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDefValue.Name = "txtDefValue"
        Me.txtDefValue.Size = New System.Drawing.Size(209, 22)
        Me.txtDefValue.TabIndex = 6
        Me.txtDefValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDefValue.TextControl = "0.00"
        Me.txtDefValue.TextDecimalLen = 2
        Me.txtDefValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDefValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDefValue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtDefValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefValue.TextMaxLength = 16
        Me.txtDefValue.TextPasswordChar = Nothing
        '
        'txtAmtFedAs
        '
        Me.txtAmtFedAs.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmtFedAs.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtAmtFedAs.Location = New System.Drawing.Point(211, 35)
        Me.txtAmtFedAs.Name = "txtAmtFedAs"
        Me.txtAmtFedAs.Size = New System.Drawing.Size(209, 22)
        Me.txtAmtFedAs.TabIndex = 7
        Me.txtAmtFedAs.TextControl = ""
        Me.txtAmtFedAs.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtAmtFedAs.TextListHeight = 114
        '
        'txtPerOf
        '
        Me.txtPerOf.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPerOf.Location = New System.Drawing.Point(211, 61)
        Me.txtPerOf.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPerOf.Name = "txtPerOf"
        Me.txtPerOf.Size = New System.Drawing.Size(72, 22)
        Me.txtPerOf.TabIndex = 8
        Me.txtPerOf.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPerOf.TextControl = "100.00"
        Me.txtPerOf.TextDecimalLen = 2
        Me.txtPerOf.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPerOf.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPerOf.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPerOf.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPerOf.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPerOf.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPerOf.TextMaxLength = 0
        Me.txtPerOf.TextPasswordChar = Nothing
        '
        'txtPerAppOn
        '
        Me.txtPerAppOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerAppOn.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtPerAppOn.Location = New System.Drawing.Point(211, 86)
        Me.txtPerAppOn.Name = "txtPerAppOn"
        Me.txtPerAppOn.Size = New System.Drawing.Size(209, 22)
        Me.txtPerAppOn.TabIndex = 9
        Me.txtPerAppOn.TextControl = ""
        Me.txtPerAppOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPerAppOn.TextListHeight = 114
        '
        'txtBSCaluOn
        '
        Me.txtBSCaluOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBSCaluOn.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtBSCaluOn.Location = New System.Drawing.Point(211, 111)
        Me.txtBSCaluOn.Name = "txtBSCaluOn"
        Me.txtBSCaluOn.Size = New System.Drawing.Size(209, 22)
        Me.txtBSCaluOn.TabIndex = 10
        Me.txtBSCaluOn.TextControl = ""
        Me.txtBSCaluOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBSCaluOn.TextListHeight = 114
        Me.txtBSCaluOn.Visible = False
        '
        'txtAccCalOn
        '
        Me.txtAccCalOn.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCalOn.ListBinMC_CodeAllocate = 201R
        Me.txtAccCalOn.ListLoadType = CybeVia.ListLoadType.BSundry
        Me.txtAccCalOn.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCalOn.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCalOn.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCalOn.Location = New System.Drawing.Point(211, 136)
        Me.txtAccCalOn.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccCalOn.Name = "txtAccCalOn"
        Me.txtAccCalOn.Size = New System.Drawing.Size(209, 22)
        Me.txtAccCalOn.TabIndex = 11
        Me.txtAccCalOn.TextControl = ""
        Me.txtAccCalOn.TextGridListName = ""
        Me.txtAccCalOn.TextListBefore = ""
        Me.txtAccCalOn.TextListHeight = 114
        Me.txtAccCalOn.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCalOn.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCalOn.Visible = False
        '
        'TxtSelMarkAmt4
        '
        Me.TxtSelMarkAmt4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelMarkAmt4.Location = New System.Drawing.Point(357, 318)
        Me.TxtSelMarkAmt4.Name = "TxtSelMarkAmt4"
        Me.TxtSelMarkAmt4.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelMarkAmt4.TabIndex = 23
        Me.TxtSelMarkAmt4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelMarkAmt4.TextControl = "N"
        Me.TxtSelMarkAmt4.TextDecimalLen = 2
        Me.TxtSelMarkAmt4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelMarkAmt4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelMarkAmt4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelMarkAmt4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelMarkAmt4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelMarkAmt4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelMarkAmt4.TextMaxLength = 0
        Me.TxtSelMarkAmt4.TextPasswordChar = Nothing
        Me.TxtSelMarkAmt4.Visible = False
        '
        'TxtSelMarkAmt5
        '
        Me.TxtSelMarkAmt5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelMarkAmt5.Location = New System.Drawing.Point(560, 188)
        Me.TxtSelMarkAmt5.Name = "TxtSelMarkAmt5"
        Me.TxtSelMarkAmt5.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelMarkAmt5.TabIndex = 24
        Me.TxtSelMarkAmt5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelMarkAmt5.TextControl = "N"
        Me.TxtSelMarkAmt5.TextDecimalLen = 2
        Me.TxtSelMarkAmt5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelMarkAmt5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelMarkAmt5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelMarkAmt5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelMarkAmt5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelMarkAmt5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelMarkAmt5.TextMaxLength = 0
        Me.TxtSelMarkAmt5.TextPasswordChar = Nothing
        Me.TxtSelMarkAmt5.Visible = False
        '
        'TxtSelNotionalAmt
        '
        Me.TxtSelNotionalAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelNotionalAmt.Location = New System.Drawing.Point(560, 215)
        Me.TxtSelNotionalAmt.Name = "TxtSelNotionalAmt"
        Me.TxtSelNotionalAmt.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelNotionalAmt.TabIndex = 25
        Me.TxtSelNotionalAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelNotionalAmt.TextControl = "N"
        Me.TxtSelNotionalAmt.TextDecimalLen = 2
        Me.TxtSelNotionalAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelNotionalAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelNotionalAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelNotionalAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelNotionalAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelNotionalAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelNotionalAmt.TextMaxLength = 0
        Me.TxtSelNotionalAmt.TextPasswordChar = Nothing
        Me.TxtSelNotionalAmt.Visible = False
        '
        'TxtSelSurAmt
        '
        Me.TxtSelSurAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelSurAmt.Location = New System.Drawing.Point(560, 240)
        Me.TxtSelSurAmt.Name = "TxtSelSurAmt"
        Me.TxtSelSurAmt.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelSurAmt.TabIndex = 26
        Me.TxtSelSurAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelSurAmt.TextControl = "N"
        Me.TxtSelSurAmt.TextDecimalLen = 2
        Me.TxtSelSurAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelSurAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelSurAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelSurAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelSurAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelSurAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelSurAmt.TextMaxLength = 0
        Me.TxtSelSurAmt.TextPasswordChar = Nothing
        Me.TxtSelSurAmt.Visible = False
        '
        'TxtSelAcessAmt
        '
        Me.TxtSelAcessAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelAcessAmt.Location = New System.Drawing.Point(560, 266)
        Me.TxtSelAcessAmt.Name = "TxtSelAcessAmt"
        Me.TxtSelAcessAmt.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelAcessAmt.TabIndex = 27
        Me.TxtSelAcessAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelAcessAmt.TextControl = "N"
        Me.TxtSelAcessAmt.TextDecimalLen = 2
        Me.TxtSelAcessAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelAcessAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelAcessAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelAcessAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelAcessAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelAcessAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelAcessAmt.TextMaxLength = 0
        Me.TxtSelAcessAmt.TextPasswordChar = Nothing
        Me.TxtSelAcessAmt.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(220, 321)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(111, 16)
        Me.Label26.TabIndex = 15262
        Me.Label26.Text = "Markup Amount 4"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(421, 191)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(111, 16)
        Me.Label27.TabIndex = 15264
        Me.Label27.Text = "Markup Amount 5"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(421, 218)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(106, 16)
        Me.Label28.TabIndex = 15266
        Me.Label28.Text = "Notional Amount"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(421, 243)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(118, 16)
        Me.Label30.TabIndex = 15268
        Me.Label30.Text = "Surcharge Amount"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(421, 269)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(94, 16)
        Me.Label35.TabIndex = 15274
        Me.Label35.Text = "Acess Amount"
        '
        'TxtSelDiscAmt3
        '
        Me.TxtSelDiscAmt3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelDiscAmt3.Location = New System.Drawing.Point(160, 318)
        Me.TxtSelDiscAmt3.Name = "TxtSelDiscAmt3"
        Me.TxtSelDiscAmt3.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelDiscAmt3.TabIndex = 17
        Me.TxtSelDiscAmt3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelDiscAmt3.TextControl = "N"
        Me.TxtSelDiscAmt3.TextDecimalLen = 2
        Me.TxtSelDiscAmt3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelDiscAmt3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelDiscAmt3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelDiscAmt3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelDiscAmt3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelDiscAmt3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelDiscAmt3.TextMaxLength = 0
        Me.TxtSelDiscAmt3.TextPasswordChar = Nothing
        Me.TxtSelDiscAmt3.Visible = False
        '
        'TxtSelDiscAmt4
        '
        Me.TxtSelDiscAmt4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelDiscAmt4.Location = New System.Drawing.Point(357, 188)
        Me.TxtSelDiscAmt4.Name = "TxtSelDiscAmt4"
        Me.TxtSelDiscAmt4.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelDiscAmt4.TabIndex = 18
        Me.TxtSelDiscAmt4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelDiscAmt4.TextControl = "N"
        Me.TxtSelDiscAmt4.TextDecimalLen = 2
        Me.TxtSelDiscAmt4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelDiscAmt4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelDiscAmt4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelDiscAmt4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelDiscAmt4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelDiscAmt4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelDiscAmt4.TextMaxLength = 0
        Me.TxtSelDiscAmt4.TextPasswordChar = Nothing
        Me.TxtSelDiscAmt4.Visible = False
        '
        'TxtSelDiscAmt5
        '
        Me.TxtSelDiscAmt5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelDiscAmt5.Location = New System.Drawing.Point(357, 215)
        Me.TxtSelDiscAmt5.Name = "TxtSelDiscAmt5"
        Me.TxtSelDiscAmt5.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelDiscAmt5.TabIndex = 19
        Me.TxtSelDiscAmt5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelDiscAmt5.TextControl = "N"
        Me.TxtSelDiscAmt5.TextDecimalLen = 2
        Me.TxtSelDiscAmt5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelDiscAmt5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelDiscAmt5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelDiscAmt5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelDiscAmt5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelDiscAmt5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelDiscAmt5.TextMaxLength = 0
        Me.TxtSelDiscAmt5.TextPasswordChar = Nothing
        Me.TxtSelDiscAmt5.Visible = False
        '
        'TxtSelMarkAmt1
        '
        Me.TxtSelMarkAmt1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelMarkAmt1.Location = New System.Drawing.Point(357, 240)
        Me.TxtSelMarkAmt1.Name = "TxtSelMarkAmt1"
        Me.TxtSelMarkAmt1.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelMarkAmt1.TabIndex = 20
        Me.TxtSelMarkAmt1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelMarkAmt1.TextControl = "N"
        Me.TxtSelMarkAmt1.TextDecimalLen = 2
        Me.TxtSelMarkAmt1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelMarkAmt1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelMarkAmt1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelMarkAmt1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelMarkAmt1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelMarkAmt1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelMarkAmt1.TextMaxLength = 0
        Me.TxtSelMarkAmt1.TextPasswordChar = Nothing
        Me.TxtSelMarkAmt1.Visible = False
        '
        'TxtSelMarkAmt2
        '
        Me.TxtSelMarkAmt2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelMarkAmt2.Location = New System.Drawing.Point(357, 266)
        Me.TxtSelMarkAmt2.Name = "TxtSelMarkAmt2"
        Me.TxtSelMarkAmt2.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelMarkAmt2.TabIndex = 21
        Me.TxtSelMarkAmt2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelMarkAmt2.TextControl = "N"
        Me.TxtSelMarkAmt2.TextDecimalLen = 2
        Me.TxtSelMarkAmt2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelMarkAmt2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelMarkAmt2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelMarkAmt2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelMarkAmt2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelMarkAmt2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelMarkAmt2.TextMaxLength = 0
        Me.TxtSelMarkAmt2.TextPasswordChar = Nothing
        Me.TxtSelMarkAmt2.Visible = False
        '
        'TxtSelMarkAmt3
        '
        Me.TxtSelMarkAmt3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelMarkAmt3.Location = New System.Drawing.Point(357, 292)
        Me.TxtSelMarkAmt3.Name = "TxtSelMarkAmt3"
        Me.TxtSelMarkAmt3.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelMarkAmt3.TabIndex = 22
        Me.TxtSelMarkAmt3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelMarkAmt3.TextControl = "N"
        Me.TxtSelMarkAmt3.TextDecimalLen = 2
        Me.TxtSelMarkAmt3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelMarkAmt3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelMarkAmt3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelMarkAmt3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelMarkAmt3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelMarkAmt3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelMarkAmt3.TextMaxLength = 0
        Me.TxtSelMarkAmt3.TextPasswordChar = Nothing
        Me.TxtSelMarkAmt3.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(220, 295)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(111, 16)
        Me.Label37.TabIndex = 15276
        Me.Label37.Text = "Markup Amount 3"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(220, 243)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(111, 16)
        Me.Label25.TabIndex = 15260
        Me.Label25.Text = "Markup Amount 1"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(220, 269)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(111, 16)
        Me.Label33.TabIndex = 15272
        Me.Label33.Text = "Markup Amount 2"
        '
        'TxtSelDiscAmt1
        '
        Me.TxtSelDiscAmt1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelDiscAmt1.Location = New System.Drawing.Point(160, 266)
        Me.TxtSelDiscAmt1.Name = "TxtSelDiscAmt1"
        Me.TxtSelDiscAmt1.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelDiscAmt1.TabIndex = 15
        Me.TxtSelDiscAmt1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelDiscAmt1.TextControl = "N"
        Me.TxtSelDiscAmt1.TextDecimalLen = 2
        Me.TxtSelDiscAmt1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelDiscAmt1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelDiscAmt1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelDiscAmt1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelDiscAmt1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelDiscAmt1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelDiscAmt1.TextMaxLength = 0
        Me.TxtSelDiscAmt1.TextPasswordChar = Nothing
        Me.TxtSelDiscAmt1.Visible = False
        '
        'TxtSelDiscAmt2
        '
        Me.TxtSelDiscAmt2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelDiscAmt2.Location = New System.Drawing.Point(160, 292)
        Me.TxtSelDiscAmt2.Name = "TxtSelDiscAmt2"
        Me.TxtSelDiscAmt2.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelDiscAmt2.TabIndex = 16
        Me.TxtSelDiscAmt2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelDiscAmt2.TextControl = "N"
        Me.TxtSelDiscAmt2.TextDecimalLen = 2
        Me.TxtSelDiscAmt2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelDiscAmt2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelDiscAmt2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelDiscAmt2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelDiscAmt2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelDiscAmt2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelDiscAmt2.TextMaxLength = 0
        Me.TxtSelDiscAmt2.TextPasswordChar = Nothing
        Me.TxtSelDiscAmt2.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(20, 295)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(118, 16)
        Me.Label31.TabIndex = 15270
        Me.Label31.Text = "Discount Amount 2"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(20, 269)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(118, 16)
        Me.Label24.TabIndex = 15258
        Me.Label24.Text = "Discount Amount 1"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(20, 321)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(118, 16)
        Me.Label23.TabIndex = 15256
        Me.Label23.Text = "Discount Amount 3"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(220, 191)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(118, 16)
        Me.Label21.TabIndex = 15254
        Me.Label21.Text = "Discount Amount 4"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(220, 218)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(118, 16)
        Me.Label20.TabIndex = 15252
        Me.Label20.Text = "Discount Amount 5"
        '
        'TxtSelItmMrp
        '
        Me.TxtSelItmMrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelItmMrp.Location = New System.Drawing.Point(160, 240)
        Me.TxtSelItmMrp.Name = "TxtSelItmMrp"
        Me.TxtSelItmMrp.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelItmMrp.TabIndex = 14
        Me.TxtSelItmMrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelItmMrp.TextControl = "N"
        Me.TxtSelItmMrp.TextDecimalLen = 2
        Me.TxtSelItmMrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelItmMrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelItmMrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelItmMrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelItmMrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelItmMrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelItmMrp.TextMaxLength = 0
        Me.TxtSelItmMrp.TextPasswordChar = Nothing
        Me.TxtSelItmMrp.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(20, 243)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 16)
        Me.Label19.TabIndex = 15250
        Me.Label19.Text = "Item MRP"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(20, 218)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 16)
        Me.Label18.TabIndex = 15248
        Me.Label18.Text = "Tax Amount"
        '
        'TxtSelTaxAmt
        '
        Me.TxtSelTaxAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelTaxAmt.Location = New System.Drawing.Point(160, 215)
        Me.TxtSelTaxAmt.Name = "TxtSelTaxAmt"
        Me.TxtSelTaxAmt.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelTaxAmt.TabIndex = 13
        Me.TxtSelTaxAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelTaxAmt.TextControl = "N"
        Me.TxtSelTaxAmt.TextDecimalLen = 2
        Me.TxtSelTaxAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelTaxAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelTaxAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelTaxAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelTaxAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelTaxAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelTaxAmt.TextMaxLength = 0
        Me.TxtSelTaxAmt.TextPasswordChar = Nothing
        Me.TxtSelTaxAmt.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(20, 191)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 16)
        Me.Label17.TabIndex = 15246
        Me.Label17.Text = "List Amount"
        '
        'TxtSelListAmt
        '
        Me.TxtSelListAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtSelListAmt.Location = New System.Drawing.Point(160, 188)
        Me.TxtSelListAmt.Name = "TxtSelListAmt"
        Me.TxtSelListAmt.Size = New System.Drawing.Size(22, 22)
        Me.TxtSelListAmt.TabIndex = 12
        Me.TxtSelListAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtSelListAmt.TextControl = "N"
        Me.TxtSelListAmt.TextDecimalLen = 2
        Me.TxtSelListAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtSelListAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtSelListAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtSelListAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtSelListAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.TxtSelListAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtSelListAmt.TextMaxLength = 0
        Me.TxtSelListAmt.TextPasswordChar = Nothing
        Me.TxtSelListAmt.Visible = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(8, 162)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(582, 191)
        Me.KpGroup1.TabIndex = 15277
        Me.KpGroup1.TextControl = "Selective Totals"
        '
        'txtRoffLimit
        '
        Me.txtRoffLimit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoffLimit.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtRoffLimit.Location = New System.Drawing.Point(662, 85)
        Me.txtRoffLimit.Name = "txtRoffLimit"
        Me.txtRoffLimit.Size = New System.Drawing.Size(116, 22)
        Me.txtRoffLimit.TabIndex = 31
        Me.txtRoffLimit.TextControl = ""
        Me.txtRoffLimit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRoffLimit.TextListHeight = 114
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(454, 62)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(179, 16)
        Me.Label32.TabIndex = 15116
        Me.Label32.Text = "Round off Bill Sundry Amount"
        '
        'txtPrvBSNo
        '
        Me.txtPrvBSNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrvBSNo.Location = New System.Drawing.Point(662, 10)
        Me.txtPrvBSNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrvBSNo.Name = "txtPrvBSNo"
        Me.txtPrvBSNo.Size = New System.Drawing.Size(38, 25)
        Me.txtPrvBSNo.TabIndex = 28
        Me.txtPrvBSNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrvBSNo.TextControl = "1"
        Me.txtPrvBSNo.TextDecimalLen = 2
        Me.txtPrvBSNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrvBSNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrvBSNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrvBSNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrvBSNo.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtPrvBSNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrvBSNo.TextMaxLength = 0
        Me.txtPrvBSNo.TextPasswordChar = Nothing
        Me.txtPrvBSNo.Visible = False
        '
        'txtConsBSAmt
        '
        Me.txtConsBSAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConsBSAmt.Location = New System.Drawing.Point(662, 35)
        Me.txtConsBSAmt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtConsBSAmt.Name = "txtConsBSAmt"
        Me.txtConsBSAmt.Size = New System.Drawing.Size(38, 22)
        Me.txtConsBSAmt.TabIndex = 29
        Me.txtConsBSAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConsBSAmt.TextControl = "N"
        Me.txtConsBSAmt.TextDecimalLen = 2
        Me.txtConsBSAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConsBSAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConsBSAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConsBSAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConsBSAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtConsBSAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConsBSAmt.TextMaxLength = 0
        Me.txtConsBSAmt.TextPasswordChar = Nothing
        Me.txtConsBSAmt.Visible = False
        '
        'txtBSRoffAmt
        '
        Me.txtBSRoffAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBSRoffAmt.Location = New System.Drawing.Point(662, 60)
        Me.txtBSRoffAmt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBSRoffAmt.Name = "txtBSRoffAmt"
        Me.txtBSRoffAmt.Size = New System.Drawing.Size(38, 22)
        Me.txtBSRoffAmt.TabIndex = 30
        Me.txtBSRoffAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBSRoffAmt.TextControl = "N"
        Me.txtBSRoffAmt.TextDecimalLen = 2
        Me.txtBSRoffAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBSRoffAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBSRoffAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBSRoffAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBSRoffAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBSRoffAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBSRoffAmt.TextMaxLength = 0
        Me.txtBSRoffAmt.TextPasswordChar = Nothing
        '
        'txtBSRoffNear
        '
        Me.txtBSRoffNear.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBSRoffNear.Location = New System.Drawing.Point(662, 110)
        Me.txtBSRoffNear.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBSRoffNear.Name = "txtBSRoffNear"
        Me.txtBSRoffNear.Size = New System.Drawing.Size(74, 22)
        Me.txtBSRoffNear.TabIndex = 32
        Me.txtBSRoffNear.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBSRoffNear.TextControl = "1"
        Me.txtBSRoffNear.TextDecimalLen = 2
        Me.txtBSRoffNear.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBSRoffNear.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBSRoffNear.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBSRoffNear.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBSRoffNear.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtBSRoffNear.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBSRoffNear.TextMaxLength = 3
        Me.txtBSRoffNear.TextPasswordChar = Nothing
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabAmtFedAs)
        Me.TabControl1.Controls.Add(Me.TabAccAffect)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabMi)
        Me.TabControl1.Controls.Add(Me.TabRec)
        Me.TabControl1.Controls.Add(Me.TabStk)
        Me.TabControl1.Location = New System.Drawing.Point(12, 115)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1085, 389)
        Me.TabControl1.TabIndex = 15196
        Me.TabControl1.TabStop = False
        '
        'cmdQuit
        '
        Me.cmdQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQuit.Location = New System.Drawing.Point(996, 508)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15198
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Location = New System.Drawing.Point(897, 510)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15197
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(134, 60)
        Me.txtAlias.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(400, 22)
        Me.txtAlias.TabIndex = 15191
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtBSType
        '
        Me.txtBSType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBSType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtBSType.Location = New System.Drawing.Point(664, 35)
        Me.txtBSType.Name = "txtBSType"
        Me.txtBSType.Size = New System.Drawing.Size(209, 22)
        Me.txtBSType.TabIndex = 15193
        Me.txtBSType.TextControl = ""
        Me.txtBSType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBSType.TextListHeight = 114
        '
        'txtBSNature
        '
        Me.txtBSNature.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBSNature.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtBSNature.Location = New System.Drawing.Point(664, 60)
        Me.txtBSNature.Name = "txtBSNature"
        Me.txtBSNature.Size = New System.Drawing.Size(209, 22)
        Me.txtBSNature.TabIndex = 15194
        Me.txtBSNature.TextControl = ""
        Me.txtBSNature.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBSNature.TextListHeight = 114
        '
        'txtSubTotalHeading
        '
        Me.txtSubTotalHeading.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubTotalHeading.Location = New System.Drawing.Point(664, 85)
        Me.txtSubTotalHeading.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubTotalHeading.Name = "txtSubTotalHeading"
        Me.txtSubTotalHeading.Size = New System.Drawing.Size(206, 22)
        Me.txtSubTotalHeading.TabIndex = 15195
        Me.txtSubTotalHeading.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubTotalHeading.TextControl = "Total"
        Me.txtSubTotalHeading.TextDecimalLen = 2
        Me.txtSubTotalHeading.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubTotalHeading.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubTotalHeading.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubTotalHeading.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubTotalHeading.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSubTotalHeading.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubTotalHeading.TextMaxLength = 0
        Me.txtSubTotalHeading.TextPasswordChar = Nothing
        '
        'txtPrintName
        '
        Me.txtPrintName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintName.Location = New System.Drawing.Point(135, 85)
        Me.txtPrintName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrintName.Name = "txtPrintName"
        Me.txtPrintName.Size = New System.Drawing.Size(399, 22)
        Me.txtPrintName.TabIndex = 15192
        Me.txtPrintName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintName.TextControl = ""
        Me.txtPrintName.TextDecimalLen = 2
        Me.txtPrintName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrintName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintName.TextMaxLength = 100
        Me.txtPrintName.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(134, 35)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(400, 22)
        Me.txtName.TabIndex = 15190
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, -2)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15199
        Me.KpBackScreen1.TabStop = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(7, 606)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(1097, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmBSundry2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1142, 640)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtBSType)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBSNature)
        Me.Controls.Add(Me.txtSubTotalHeading)
        Me.Controls.Add(Me.txtPrintName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmBSundry2"
        Me.ShowInTaskbar = False
        Me.Text = "frmBSundry2"
        Me.TabRec.ResumeLayout(False)
        Me.TabRec.PerformLayout()
        Me.TabMi.ResumeLayout(False)
        Me.TabMi.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabStk.ResumeLayout(False)
        Me.TabStk.PerformLayout()
        Me.TabAccAffect.ResumeLayout(False)
        Me.TabAccAffect.PerformLayout()
        Me.TabAmtFedAs.ResumeLayout(False)
        Me.TabAmtFedAs.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
