Partial Class frmItmGrp
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPurAcc = New System.Windows.Forms.Label
        Me.lblSaleAcc = New System.Windows.Forms.Label
        Me.lblStkAcc = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTaxCate = New System.Windows.Forms.Label
        Me.lblHsnCode = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtTaxCategory = New CybeVia.KPListBox
        Me.txtBillRefGrp = New CybeVia.KPListBox
        Me.lblCrDPur = New System.Windows.Forms.Label
        Me.lblCrDsale = New System.Windows.Forms.Label
        Me.txtCrSaleDays = New CybeVia.KPTextBox
        Me.txtCrDaysPur = New CybeVia.KPTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSpcBillRefGrp = New CybeVia.KPTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtHSNCode = New CybeVia.KPTextBox
        Me.txtSpcTaxCat = New CybeVia.KPTextBox
        Me.txtSpcHSN = New CybeVia.KPTextBox
        Me.KpGroup2 = New CybeVia.KPGroup
        Me.KpGroup3 = New CybeVia.KPGroup
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ListYesNo = New CybeVia.KPListDefault
        Me.ListType = New CybeVia.KPListDefault
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.txtNameGrid = New CybeVia.KPTextBox
        Me.txtOptFldConfig = New CybeVia.KPListDefault
        Me.txtAccount = New CybeVia.KPTextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.RBP5 = New System.Windows.Forms.RadioButton
        Me.RBP4 = New System.Windows.Forms.RadioButton
        Me.RBP3 = New System.Windows.Forms.RadioButton
        Me.RBP2 = New System.Windows.Forms.RadioButton
        Me.RBP1 = New System.Windows.Forms.RadioButton
        Me.txtUBCBatch = New CybeVia.KPListDefault
        Me.txtEnableBCN = New CybeVia.KPTextBox
        Me.txtParaConfig = New CybeVia.KPListDefault
        Me.txtNoOfParameter = New CybeVia.KPTextBox
        Me.txtParameter1 = New CybeVia.KPTextBox
        Me.txtMaxChar1 = New CybeVia.KPTextBox
        Me.txtEntryType1 = New CybeVia.KPListDefault
        Me.txtPredefine1 = New CybeVia.KPListBox
        Me.txtParameter2 = New CybeVia.KPTextBox
        Me.txtMaxChar2 = New CybeVia.KPTextBox
        Me.txtEntryType2 = New CybeVia.KPListDefault
        Me.txtPredefine2 = New CybeVia.KPListBox
        Me.txtParameter3 = New CybeVia.KPTextBox
        Me.txtMaxChar3 = New CybeVia.KPTextBox
        Me.txtEntryType3 = New CybeVia.KPListDefault
        Me.txtPredefine3 = New CybeVia.KPListBox
        Me.txtParameter4 = New CybeVia.KPTextBox
        Me.txtMaxChar4 = New CybeVia.KPTextBox
        Me.txtEntryType4 = New CybeVia.KPListDefault
        Me.txtPredefine4 = New CybeVia.KPListBox
        Me.txtParameter5 = New CybeVia.KPTextBox
        Me.txtMaxChar5 = New CybeVia.KPTextBox
        Me.txtEntryType5 = New CybeVia.KPListDefault
        Me.txtPredefine5 = New CybeVia.KPListBox
        Me.TxtParamterConfig = New CybeVia.KPListDefault
        Me.cmdParaConfig = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblPar5 = New System.Windows.Forms.Label
        Me.lblPar4 = New System.Windows.Forms.Label
        Me.lblPar3 = New System.Windows.Forms.Label
        Me.lblPar2 = New System.Windows.Forms.Label
        Me.lblPar1 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.ApplicableAllSubGrp = New CybeVia.KPTextBox
        Me.txtEnableAutoAlias = New CybeVia.KPTextBox
        Me.txtPadChr = New CybeVia.KPTextBox
        Me.txtTotalLength = New CybeVia.KPTextBox
        Me.txtFixLength = New CybeVia.KPTextBox
        Me.txtStartingNumber = New CybeVia.KPTextBox
        Me.txtSuffix = New CybeVia.KPTextBox
        Me.txtPrefix = New CybeVia.KPTextBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.txtSPCalConfig = New CybeVia.KPTextBox
        Me.txtProfitBasis = New CybeVia.KPListDefault
        Me.txtcalType = New CybeVia.KPListDefault
        Me.txtFormula2 = New CybeVia.KPTextBox
        Me.txtFormula1 = New CybeVia.KPTextBox
        Me.txtFormula = New CybeVia.KPTextBox
        Me.txtValues3 = New CybeVia.KPTextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.txtValues2 = New CybeVia.KPTextBox
        Me.txtValues = New CybeVia.KPTextBox
        Me.txtPurcPriceBasis = New CybeVia.KPListDefault
        Me.txtRoundOff = New CybeVia.KPListDefault
        Me.txtRoundOffNear = New CybeVia.KPTextBox
        Me.LblCheckListDetail = New System.Windows.Forms.Label
        Me.txtUnderGrp = New CybeVia.KPListBox
        Me.txtStkAccount = New CybeVia.KPListBox
        Me.txtSaleAccount = New CybeVia.KPListBox
        Me.txtPurAccount = New CybeVia.KPListBox
        Me.txtName = New CybeVia.KPTextBox
        Me.txtAlias = New CybeVia.KPTextBox
        Me.txtPrimary = New CybeVia.KPTextBox
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.RBImage5 = New System.Windows.Forms.RadioButton
        Me.RBImage4 = New System.Windows.Forms.RadioButton
        Me.RBImage3 = New System.Windows.Forms.RadioButton
        Me.RBImage2 = New System.Windows.Forms.RadioButton
        Me.RBImage1 = New System.Windows.Forms.RadioButton
        Dim pnlImage As New System.Windows.Forms.Panel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPurAcc
        '
        Me.lblPurAcc.AutoSize = True
        Me.lblPurAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurAcc.Location = New System.Drawing.Point(15, 191)
        Me.lblPurAcc.Name = "lblPurAcc"
        Me.lblPurAcc.Size = New System.Drawing.Size(116, 16)
        Me.lblPurAcc.TabIndex = 15020
        Me.lblPurAcc.Text = "Purchase Account"
        '
        'lblSaleAcc
        '
        Me.lblSaleAcc.AutoSize = True
        Me.lblSaleAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleAcc.Location = New System.Drawing.Point(15, 166)
        Me.lblSaleAcc.Name = "lblSaleAcc"
        Me.lblSaleAcc.Size = New System.Drawing.Size(94, 16)
        Me.lblSaleAcc.TabIndex = 15019
        Me.lblSaleAcc.Text = "Sales Account"
        '
        'lblStkAcc
        '
        Me.lblStkAcc.AutoSize = True
        Me.lblStkAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStkAcc.Location = New System.Drawing.Point(15, 140)
        Me.lblStkAcc.Name = "lblStkAcc"
        Me.lblStkAcc.Size = New System.Drawing.Size(93, 16)
        Me.lblStkAcc.TabIndex = 15018
        Me.lblStkAcc.Text = "Stock Account"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 16)
        Me.Label5.TabIndex = 15017
        Me.Label5.Text = "Under Group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 15016
        Me.Label3.Text = "Primary Group (Y/N)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15015
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15014
        Me.Label1.Text = "Group"
        '
        'lblTaxCate
        '
        Me.lblTaxCate.AutoSize = True
        Me.lblTaxCate.Enabled = False
        Me.lblTaxCate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxCate.Location = New System.Drawing.Point(265, 77)
        Me.lblTaxCate.Name = "lblTaxCate"
        Me.lblTaxCate.Size = New System.Drawing.Size(89, 16)
        Me.lblTaxCate.TabIndex = 15025
        Me.lblTaxCate.Text = "Tax Category"
        '
        'lblHsnCode
        '
        Me.lblHsnCode.AutoSize = True
        Me.lblHsnCode.Enabled = False
        Me.lblHsnCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHsnCode.Location = New System.Drawing.Point(265, 53)
        Me.lblHsnCode.Name = "lblHsnCode"
        Me.lblHsnCode.Size = New System.Drawing.Size(73, 16)
        Me.lblHsnCode.TabIndex = 15024
        Me.lblHsnCode.Text = "HSN Code"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(30, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(137, 16)
        Me.Label7.TabIndex = 15023
        Me.Label7.Text = "Specify Tax Category"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(30, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 16)
        Me.Label6.TabIndex = 15022
        Me.Label6.Text = "Specify HSN Code"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(486, 587)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 70
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(585, 585)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 71
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(223, 16)
        Me.Label8.TabIndex = 15303
        Me.Label8.Text = "Account Optional Field Configuration"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(399, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 16)
        Me.Label4.TabIndex = 15302
        Me.Label4.Text = "No. Of  Opt. Fields Required"
        Me.Label4.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(18, 217)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(816, 365)
        Me.TabControl1.TabIndex = 7
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.txtTaxCategory)
        Me.TabPage1.Controls.Add(Me.txtBillRefGrp)
        Me.TabPage1.Controls.Add(Me.lblCrDPur)
        Me.TabPage1.Controls.Add(Me.lblCrDsale)
        Me.TabPage1.Controls.Add(Me.txtCrSaleDays)
        Me.TabPage1.Controls.Add(Me.txtCrDaysPur)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtSpcBillRefGrp)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.lblHsnCode)
        Me.TabPage1.Controls.Add(Me.lblTaxCate)
        Me.TabPage1.Controls.Add(Me.txtHSNCode)
        Me.TabPage1.Controls.Add(Me.txtSpcTaxCat)
        Me.TabPage1.Controls.Add(Me.txtSpcHSN)
        Me.TabPage1.Controls.Add(Me.KpGroup2)
        Me.TabPage1.Controls.Add(Me.KpGroup3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(652, 339)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Update Tax Details"
        '
        'txtTaxCategory
        '
        Me.txtTaxCategory.BlockMasterType_CodeAllocate = 0
        Me.txtTaxCategory.ListBinMC_CodeAllocate = 201
        Me.txtTaxCategory.ListLoadType = CybeVia.ListLoadType.TaxCategory
        Me.txtTaxCategory.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTaxCategory.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTaxCategory.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTaxCategory.Location = New System.Drawing.Point(363, 78)
        Me.txtTaxCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxCategory.Name = "txtTaxCategory"
        Me.txtTaxCategory.Size = New System.Drawing.Size(144, 26)
        Me.txtTaxCategory.TabIndex = 10
        Me.txtTaxCategory.TextControl = ""
        Me.txtTaxCategory.TextGridListName = ""
        Me.txtTaxCategory.TextListBefore = ""
        Me.txtTaxCategory.TextListHeight = 114
        Me.txtTaxCategory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxCategory.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTaxCategory.Visible = False
        '
        'txtBillRefGrp
        '
        Me.txtBillRefGrp.BlockMasterType_CodeAllocate = 0
        Me.txtBillRefGrp.ListBinMC_CodeAllocate = 201
        Me.txtBillRefGrp.ListLoadType = CybeVia.ListLoadType.RefGrp
        Me.txtBillRefGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtBillRefGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtBillRefGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtBillRefGrp.Location = New System.Drawing.Point(216, 216)
        Me.txtBillRefGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBillRefGrp.Name = "txtBillRefGrp"
        Me.txtBillRefGrp.Size = New System.Drawing.Size(291, 24)
        Me.txtBillRefGrp.TabIndex = 14
        Me.txtBillRefGrp.TextControl = ""
        Me.txtBillRefGrp.TextGridListName = ""
        Me.txtBillRefGrp.TextListBefore = ""
        Me.txtBillRefGrp.TextListHeight = 90
        Me.txtBillRefGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBillRefGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtBillRefGrp.Visible = False
        '
        'lblCrDPur
        '
        Me.lblCrDPur.AutoSize = True
        Me.lblCrDPur.Enabled = False
        Me.lblCrDPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDPur.Location = New System.Drawing.Point(296, 254)
        Me.lblCrDPur.Name = "lblCrDPur"
        Me.lblCrDPur.Size = New System.Drawing.Size(129, 16)
        Me.lblCrDPur.TabIndex = 15148
        Me.lblCrDPur.Text = "Credit Days for Purc."
        '
        'lblCrDsale
        '
        Me.lblCrDsale.AutoSize = True
        Me.lblCrDsale.Enabled = False
        Me.lblCrDsale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDsale.Location = New System.Drawing.Point(30, 254)
        Me.lblCrDsale.Name = "lblCrDsale"
        Me.lblCrDsale.Size = New System.Drawing.Size(127, 16)
        Me.lblCrDsale.TabIndex = 15147
        Me.lblCrDsale.Text = "Credit Days for Sale"
        '
        'txtCrSaleDays
        '
        Me.txtCrSaleDays.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCrSaleDays.Location = New System.Drawing.Point(216, 253)
        Me.txtCrSaleDays.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCrSaleDays.Name = "txtCrSaleDays"
        Me.txtCrSaleDays.Size = New System.Drawing.Size(33, 22)
        Me.txtCrSaleDays.TabIndex = 15
        Me.txtCrSaleDays.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCrSaleDays.TextControl = "0"
        Me.txtCrSaleDays.TextDecimalLen = 2
        Me.txtCrSaleDays.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtCrSaleDays.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCrSaleDays.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCrSaleDays.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCrSaleDays.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCrSaleDays.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCrSaleDays.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCrSaleDays.TextMaxLength = 3
        Me.txtCrSaleDays.TextPasswordChar = Nothing
        Me.txtCrSaleDays.Visible = False
        '
        'txtCrDaysPur
        '
        Me.txtCrDaysPur.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCrDaysPur.Location = New System.Drawing.Point(475, 254)
        Me.txtCrDaysPur.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCrDaysPur.Name = "txtCrDaysPur"
        Me.txtCrDaysPur.Size = New System.Drawing.Size(32, 22)
        Me.txtCrDaysPur.TabIndex = 16
        Me.txtCrDaysPur.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCrDaysPur.TextControl = "0"
        Me.txtCrDaysPur.TextDecimalLen = 2
        Me.txtCrDaysPur.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtCrDaysPur.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCrDaysPur.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCrDaysPur.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCrDaysPur.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCrDaysPur.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCrDaysPur.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCrDaysPur.TextMaxLength = 3
        Me.txtCrDaysPur.TextPasswordChar = Nothing
        Me.txtCrDaysPur.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(30, 216)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(132, 16)
        Me.Label10.TabIndex = 15144
        Me.Label10.Text = "Bill Reference Group"
        '
        'txtSpcBillRefGrp
        '
        Me.txtSpcBillRefGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcBillRefGrp.Location = New System.Drawing.Point(216, 184)
        Me.txtSpcBillRefGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcBillRefGrp.Name = "txtSpcBillRefGrp"
        Me.txtSpcBillRefGrp.Size = New System.Drawing.Size(32, 26)
        Me.txtSpcBillRefGrp.TabIndex = 13
        Me.txtSpcBillRefGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcBillRefGrp.TextControl = "N"
        Me.txtSpcBillRefGrp.TextDecimalLen = 2
        Me.txtSpcBillRefGrp.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSpcBillRefGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcBillRefGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcBillRefGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcBillRefGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcBillRefGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcBillRefGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcBillRefGrp.TextMaxLength = 0
        Me.txtSpcBillRefGrp.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(30, 186)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(180, 16)
        Me.Label9.TabIndex = 15142
        Me.Label9.Text = "Specify Bill Reference Group"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(544, 300)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "Next - F2 =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtHSNCode
        '
        Me.txtHSNCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHSNCode.Location = New System.Drawing.Point(363, 53)
        Me.txtHSNCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHSNCode.Name = "txtHSNCode"
        Me.txtHSNCode.Size = New System.Drawing.Size(144, 26)
        Me.txtHSNCode.TabIndex = 8
        Me.txtHSNCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHSNCode.TextControl = ""
        Me.txtHSNCode.TextDecimalLen = 2
        Me.txtHSNCode.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtHSNCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHSNCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHSNCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHSNCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHSNCode.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtHSNCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHSNCode.TextMaxLength = 0
        Me.txtHSNCode.TextPasswordChar = Nothing
        Me.txtHSNCode.Visible = False
        '
        'txtSpcTaxCat
        '
        Me.txtSpcTaxCat.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcTaxCat.Location = New System.Drawing.Point(216, 78)
        Me.txtSpcTaxCat.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcTaxCat.Name = "txtSpcTaxCat"
        Me.txtSpcTaxCat.Size = New System.Drawing.Size(32, 26)
        Me.txtSpcTaxCat.TabIndex = 9
        Me.txtSpcTaxCat.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcTaxCat.TextControl = "N"
        Me.txtSpcTaxCat.TextDecimalLen = 2
        Me.txtSpcTaxCat.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSpcTaxCat.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcTaxCat.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcTaxCat.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcTaxCat.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcTaxCat.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcTaxCat.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcTaxCat.TextMaxLength = 0
        Me.txtSpcTaxCat.TextPasswordChar = Nothing
        '
        'txtSpcHSN
        '
        Me.txtSpcHSN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcHSN.Location = New System.Drawing.Point(216, 53)
        Me.txtSpcHSN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcHSN.Name = "txtSpcHSN"
        Me.txtSpcHSN.Size = New System.Drawing.Size(32, 26)
        Me.txtSpcHSN.TabIndex = 7
        Me.txtSpcHSN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcHSN.TextControl = "N"
        Me.txtSpcHSN.TextDecimalLen = 2
        Me.txtSpcHSN.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSpcHSN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcHSN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcHSN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcHSN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcHSN.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcHSN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcHSN.TextMaxLength = 0
        Me.txtSpcHSN.TextPasswordChar = Nothing
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(19, 20)
        Me.KpGroup2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(519, 97)
        Me.KpGroup2.TabIndex = 15149
        Me.KpGroup2.TextControl = "Update Tax Details"
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(19, 162)
        Me.KpGroup3.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(519, 132)
        Me.KpGroup3.TabIndex = 15150
        Me.KpGroup3.TextControl = "Tag Bill Reference Group"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.ListYesNo)
        Me.TabPage2.Controls.Add(Me.ListType)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.KpGridW1)
        Me.TabPage2.Controls.Add(Me.txtNameGrid)
        Me.TabPage2.Controls.Add(Me.txtOptFldConfig)
        Me.TabPage2.Controls.Add(Me.txtAccount)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(652, 339)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Optional Fields"
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(402, 227)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo.TabIndex = 21
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'ListType
        '
        Me.ListType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListType.Location = New System.Drawing.Point(402, 195)
        Me.ListType.Name = "ListType"
        Me.ListType.Size = New System.Drawing.Size(161, 26)
        Me.ListType.TabIndex = 20
        Me.ListType.TextControl = ""
        Me.ListType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListType.TextListHeight = 114
        Me.ListType.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(509, 295)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "Next - F2 =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(9, 295)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 15304
        Me.Button12.Text = "<<= F1 - Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(3, 56)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(621, 233)
        Me.KpGridW1.TabIndex = 18
        '
        'txtNameGrid
        '
        Me.txtNameGrid.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNameGrid.Location = New System.Drawing.Point(402, 137)
        Me.txtNameGrid.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNameGrid.Name = "txtNameGrid"
        Me.txtNameGrid.Size = New System.Drawing.Size(143, 22)
        Me.txtNameGrid.TabIndex = 19
        Me.txtNameGrid.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNameGrid.TextControl = ""
        Me.txtNameGrid.TextDecimalLen = 2
        Me.txtNameGrid.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNameGrid.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNameGrid.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNameGrid.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNameGrid.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNameGrid.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNameGrid.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNameGrid.TextMaxLength = 0
        Me.txtNameGrid.TextPasswordChar = Nothing
        Me.txtNameGrid.Visible = False
        '
        'txtOptFldConfig
        '
        Me.txtOptFldConfig.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOptFldConfig.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtOptFldConfig.Location = New System.Drawing.Point(235, 8)
        Me.txtOptFldConfig.Name = "txtOptFldConfig"
        Me.txtOptFldConfig.Size = New System.Drawing.Size(159, 27)
        Me.txtOptFldConfig.TabIndex = 16
        Me.txtOptFldConfig.TextControl = ""
        Me.txtOptFldConfig.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtOptFldConfig.TextListHeight = 114
        '
        'txtAccount
        '
        Me.txtAccount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAccount.Location = New System.Drawing.Point(579, 9)
        Me.txtAccount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(23, 26)
        Me.txtAccount.TabIndex = 17
        Me.txtAccount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAccount.TextControl = "0"
        Me.txtAccount.TextDecimalLen = 2
        Me.txtAccount.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAccount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAccount.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtAccount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAccount.TextMaxLength = 0
        Me.txtAccount.TextPasswordChar = Nothing
        Me.txtAccount.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        pnlImage.Location = New System.Drawing.Point(487, 133)
        pnlImage.Size = New System.Drawing.Size(54, 124)
        pnlImage.TabIndex = 15489
        pnlImage.Controls.Add(Me.RBImage5)
        pnlImage.Controls.Add(Me.RBImage4)
        pnlImage.Controls.Add(Me.RBImage3)
        pnlImage.Controls.Add(Me.RBImage2)
        pnlImage.Controls.Add(Me.RBImage1)
        Me.TabPage3.Controls.Add(pnlImage)
        Me.TabPage3.Controls.Add(Me.RBP5)
        Me.TabPage3.Controls.Add(Me.RBP4)
        Me.TabPage3.Controls.Add(Me.RBP3)
        Me.TabPage3.Controls.Add(Me.RBP2)
        Me.TabPage3.Controls.Add(Me.RBP1)
        Me.TabPage3.Controls.Add(Me.txtUBCBatch)
        Me.TabPage3.Controls.Add(Me.txtEnableBCN)
        Me.TabPage3.Controls.Add(Me.txtParaConfig)
        Me.TabPage3.Controls.Add(Me.txtNoOfParameter)
        Me.TabPage3.Controls.Add(Me.txtParameter1)
        Me.TabPage3.Controls.Add(Me.txtMaxChar1)
        Me.TabPage3.Controls.Add(Me.txtEntryType1)
        Me.TabPage3.Controls.Add(Me.txtPredefine1)
        Me.TabPage3.Controls.Add(Me.txtParameter2)
        Me.TabPage3.Controls.Add(Me.txtMaxChar2)
        Me.TabPage3.Controls.Add(Me.txtEntryType2)
        Me.TabPage3.Controls.Add(Me.txtPredefine2)
        Me.TabPage3.Controls.Add(Me.txtParameter3)
        Me.TabPage3.Controls.Add(Me.txtMaxChar3)
        Me.TabPage3.Controls.Add(Me.txtEntryType3)
        Me.TabPage3.Controls.Add(Me.txtPredefine3)
        Me.TabPage3.Controls.Add(Me.txtParameter4)
        Me.TabPage3.Controls.Add(Me.txtMaxChar4)
        Me.TabPage3.Controls.Add(Me.txtEntryType4)
        Me.TabPage3.Controls.Add(Me.txtPredefine4)
        Me.TabPage3.Controls.Add(Me.txtParameter5)
        Me.TabPage3.Controls.Add(Me.txtMaxChar5)
        Me.TabPage3.Controls.Add(Me.txtEntryType5)
        Me.TabPage3.Controls.Add(Me.txtPredefine5)
        Me.TabPage3.Controls.Add(Me.TxtParamterConfig)
        Me.TabPage3.Controls.Add(Me.cmdParaConfig)
        Me.TabPage3.Controls.Add(Me.Label38)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.lblPar5)
        Me.TabPage3.Controls.Add(Me.lblPar4)
        Me.TabPage3.Controls.Add(Me.lblPar3)
        Me.TabPage3.Controls.Add(Me.lblPar2)
        Me.TabPage3.Controls.Add(Me.lblPar1)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(808, 339)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Parameter"
        '
        'RBP5
        '
        Me.RBP5.AutoSize = True
        Me.RBP5.Location = New System.Drawing.Point(430, 240)
        Me.RBP5.Name = "RBP5"
        Me.RBP5.Size = New System.Drawing.Size(48, 17)
        Me.RBP5.TabIndex = 15488
        Me.RBP5.TabStop = True
        Me.RBP5.Text = "HSN"
        Me.RBP5.UseVisualStyleBackColor = True
        '
        'RBP4
        '
        Me.RBP4.AutoSize = True
        Me.RBP4.Location = New System.Drawing.Point(430, 214)
        Me.RBP4.Name = "RBP4"
        Me.RBP4.Size = New System.Drawing.Size(48, 17)
        Me.RBP4.TabIndex = 15487
        Me.RBP4.TabStop = True
        Me.RBP4.Text = "HSN"
        Me.RBP4.UseVisualStyleBackColor = True
        '
        'RBP3
        '
        Me.RBP3.AutoSize = True
        Me.RBP3.Location = New System.Drawing.Point(430, 186)
        Me.RBP3.Name = "RBP3"
        Me.RBP3.Size = New System.Drawing.Size(48, 17)
        Me.RBP3.TabIndex = 15486
        Me.RBP3.TabStop = True
        Me.RBP3.Text = "HSN"
        Me.RBP3.UseVisualStyleBackColor = True
        '
        'RBP2
        '
        Me.RBP2.AutoSize = True
        Me.RBP2.Location = New System.Drawing.Point(430, 160)
        Me.RBP2.Name = "RBP2"
        Me.RBP2.Size = New System.Drawing.Size(48, 17)
        Me.RBP2.TabIndex = 15485
        Me.RBP2.TabStop = True
        Me.RBP2.Text = "HSN"
        Me.RBP2.UseVisualStyleBackColor = True
        '
        'RBP1
        '
        Me.RBP1.AutoSize = True
        Me.RBP1.Location = New System.Drawing.Point(430, 133)
        Me.RBP1.Name = "RBP1"
        Me.RBP1.Size = New System.Drawing.Size(48, 17)
        Me.RBP1.TabIndex = 15484
        Me.RBP1.TabStop = True
        Me.RBP1.Text = "HSN"
        Me.RBP1.UseVisualStyleBackColor = True
        '
        'txtUBCBatch
        '
        Me.txtUBCBatch.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUBCBatch.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtUBCBatch.Location = New System.Drawing.Point(268, 6)
        Me.txtUBCBatch.Name = "txtUBCBatch"
        Me.txtUBCBatch.Size = New System.Drawing.Size(209, 22)
        Me.txtUBCBatch.TabIndex = 22
        Me.txtUBCBatch.TextControl = ""
        Me.txtUBCBatch.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtUBCBatch.TextListHeight = 114
        Me.txtUBCBatch.Visible = False
        '
        'txtEnableBCN
        '
        Me.txtEnableBCN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableBCN.Location = New System.Drawing.Point(240, 6)
        Me.txtEnableBCN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBCN.Name = "txtEnableBCN"
        Me.txtEnableBCN.Size = New System.Drawing.Size(22, 23)
        Me.txtEnableBCN.TabIndex = 21
        Me.txtEnableBCN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableBCN.TextControl = "Y"
        Me.txtEnableBCN.TextDecimalLen = 2
        Me.txtEnableBCN.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableBCN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableBCN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableBCN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBCN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableBCN.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableBCN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableBCN.TextMaxLength = 0
        Me.txtEnableBCN.TextPasswordChar = Nothing
        Me.txtEnableBCN.Visible = False
        '
        'txtParaConfig
        '
        Me.txtParaConfig.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaConfig.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParaConfig.Location = New System.Drawing.Point(240, 33)
        Me.txtParaConfig.Name = "txtParaConfig"
        Me.txtParaConfig.Size = New System.Drawing.Size(237, 22)
        Me.txtParaConfig.TabIndex = 23
        Me.txtParaConfig.TextControl = ""
        Me.txtParaConfig.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtParaConfig.TextListHeight = 114
        '
        'txtNoOfParameter
        '
        Me.txtNoOfParameter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoOfParameter.Location = New System.Drawing.Point(240, 60)
        Me.txtNoOfParameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNoOfParameter.Name = "txtNoOfParameter"
        Me.txtNoOfParameter.Size = New System.Drawing.Size(22, 22)
        Me.txtNoOfParameter.TabIndex = 24
        Me.txtNoOfParameter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoOfParameter.TextControl = "1"
        Me.txtNoOfParameter.TextDecimalLen = 2
        Me.txtNoOfParameter.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNoOfParameter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoOfParameter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoOfParameter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoOfParameter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoOfParameter.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoOfParameter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoOfParameter.TextMaxLength = 0
        Me.txtNoOfParameter.TextPasswordChar = Nothing
        Me.txtNoOfParameter.Visible = False
        '
        'txtParameter1
        '
        Me.txtParameter1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter1.Location = New System.Drawing.Point(95, 133)
        Me.txtParameter1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParameter1.Name = "txtParameter1"
        Me.txtParameter1.Size = New System.Drawing.Size(138, 22)
        Me.txtParameter1.TabIndex = 30
        Me.txtParameter1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter1.TextControl = ""
        Me.txtParameter1.TextDecimalLen = 2
        Me.txtParameter1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter1.TextMaxLength = 0
        Me.txtParameter1.TextPasswordChar = Nothing
        Me.txtParameter1.Visible = False
        '
        'txtMaxChar1
        '
        Me.txtMaxChar1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar1.Location = New System.Drawing.Point(243, 133)
        Me.txtMaxChar1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxChar1.Name = "txtMaxChar1"
        Me.txtMaxChar1.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar1.TabIndex = 31
        Me.txtMaxChar1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar1.TextControl = "10"
        Me.txtMaxChar1.TextDecimalLen = 2
        Me.txtMaxChar1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar1.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar1.TextMaxLength = 0
        Me.txtMaxChar1.TextPasswordChar = Nothing
        Me.txtMaxChar1.Visible = False
        '
        'txtEntryType1
        '
        Me.txtEntryType1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType1.Location = New System.Drawing.Point(286, 133)
        Me.txtEntryType1.Name = "txtEntryType1"
        Me.txtEntryType1.Size = New System.Drawing.Size(138, 22)
        Me.txtEntryType1.TabIndex = 32
        Me.txtEntryType1.TextControl = ""
        Me.txtEntryType1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType1.TextListHeight = 114
        Me.txtEntryType1.Visible = False
        '
        'txtPredefine1
        '
        Me.txtPredefine1.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine1.ListBinMC_CodeAllocate = 201
        Me.txtPredefine1.ListLoadType = CybeVia.ListLoadType.Parameter1
        Me.txtPredefine1.ListParameterGrpCode_CodeAllocate = -1
        Me.txtPredefine1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine1.Location = New System.Drawing.Point(552, 133)
        Me.txtPredefine1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPredefine1.Name = "txtPredefine1"
        Me.txtPredefine1.Size = New System.Drawing.Size(138, 22)
        Me.txtPredefine1.TabIndex = 33
        Me.txtPredefine1.TextControl = ""
        Me.txtPredefine1.TextGridListName = ""
        Me.txtPredefine1.TextListBefore = ""
        Me.txtPredefine1.TextListHeight = 114
        Me.txtPredefine1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine1.Visible = False
        '
        'txtParameter2
        '
        Me.txtParameter2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter2.Location = New System.Drawing.Point(95, 158)
        Me.txtParameter2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParameter2.Name = "txtParameter2"
        Me.txtParameter2.Size = New System.Drawing.Size(138, 22)
        Me.txtParameter2.TabIndex = 34
        Me.txtParameter2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter2.TextControl = ""
        Me.txtParameter2.TextDecimalLen = 2
        Me.txtParameter2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter2.TextMaxLength = 0
        Me.txtParameter2.TextPasswordChar = Nothing
        Me.txtParameter2.Visible = False
        '
        'txtMaxChar2
        '
        Me.txtMaxChar2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar2.Location = New System.Drawing.Point(243, 158)
        Me.txtMaxChar2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxChar2.Name = "txtMaxChar2"
        Me.txtMaxChar2.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar2.TabIndex = 35
        Me.txtMaxChar2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar2.TextControl = "10"
        Me.txtMaxChar2.TextDecimalLen = 2
        Me.txtMaxChar2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar2.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar2.TextMaxLength = 0
        Me.txtMaxChar2.TextPasswordChar = Nothing
        Me.txtMaxChar2.Visible = False
        '
        'txtEntryType2
        '
        Me.txtEntryType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType2.Location = New System.Drawing.Point(286, 158)
        Me.txtEntryType2.Name = "txtEntryType2"
        Me.txtEntryType2.Size = New System.Drawing.Size(138, 22)
        Me.txtEntryType2.TabIndex = 36
        Me.txtEntryType2.TextControl = ""
        Me.txtEntryType2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType2.TextListHeight = 114
        Me.txtEntryType2.Visible = False
        '
        'txtPredefine2
        '
        Me.txtPredefine2.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine2.ListBinMC_CodeAllocate = 201
        Me.txtPredefine2.ListLoadType = CybeVia.ListLoadType.Parameter2
        Me.txtPredefine2.ListParameterGrpCode_CodeAllocate = -1
        Me.txtPredefine2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine2.Location = New System.Drawing.Point(552, 158)
        Me.txtPredefine2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPredefine2.Name = "txtPredefine2"
        Me.txtPredefine2.Size = New System.Drawing.Size(138, 22)
        Me.txtPredefine2.TabIndex = 37
        Me.txtPredefine2.TextControl = ""
        Me.txtPredefine2.TextGridListName = ""
        Me.txtPredefine2.TextListBefore = ""
        Me.txtPredefine2.TextListHeight = 114
        Me.txtPredefine2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine2.Visible = False
        '
        'txtParameter3
        '
        Me.txtParameter3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter3.Location = New System.Drawing.Point(96, 184)
        Me.txtParameter3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParameter3.Name = "txtParameter3"
        Me.txtParameter3.Size = New System.Drawing.Size(138, 22)
        Me.txtParameter3.TabIndex = 38
        Me.txtParameter3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter3.TextControl = ""
        Me.txtParameter3.TextDecimalLen = 2
        Me.txtParameter3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter3.TextMaxLength = 0
        Me.txtParameter3.TextPasswordChar = Nothing
        Me.txtParameter3.Visible = False
        '
        'txtMaxChar3
        '
        Me.txtMaxChar3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar3.Location = New System.Drawing.Point(244, 184)
        Me.txtMaxChar3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxChar3.Name = "txtMaxChar3"
        Me.txtMaxChar3.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar3.TabIndex = 39
        Me.txtMaxChar3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar3.TextControl = "10"
        Me.txtMaxChar3.TextDecimalLen = 2
        Me.txtMaxChar3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar3.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar3.TextMaxLength = 0
        Me.txtMaxChar3.TextPasswordChar = Nothing
        Me.txtMaxChar3.Visible = False
        '
        'txtEntryType3
        '
        Me.txtEntryType3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType3.Location = New System.Drawing.Point(287, 184)
        Me.txtEntryType3.Name = "txtEntryType3"
        Me.txtEntryType3.Size = New System.Drawing.Size(138, 22)
        Me.txtEntryType3.TabIndex = 40
        Me.txtEntryType3.TextControl = ""
        Me.txtEntryType3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType3.TextListHeight = 114
        Me.txtEntryType3.Visible = False
        '
        'txtPredefine3
        '
        Me.txtPredefine3.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine3.ListBinMC_CodeAllocate = 201
        Me.txtPredefine3.ListLoadType = CybeVia.ListLoadType.Parameter3
        Me.txtPredefine3.ListParameterGrpCode_CodeAllocate = -1
        Me.txtPredefine3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine3.Location = New System.Drawing.Point(552, 184)
        Me.txtPredefine3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPredefine3.Name = "txtPredefine3"
        Me.txtPredefine3.Size = New System.Drawing.Size(138, 22)
        Me.txtPredefine3.TabIndex = 41
        Me.txtPredefine3.TextControl = ""
        Me.txtPredefine3.TextGridListName = ""
        Me.txtPredefine3.TextListBefore = ""
        Me.txtPredefine3.TextListHeight = 114
        Me.txtPredefine3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine3.Visible = False
        '
        'txtParameter4
        '
        Me.txtParameter4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter4.Location = New System.Drawing.Point(96, 210)
        Me.txtParameter4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParameter4.Name = "txtParameter4"
        Me.txtParameter4.Size = New System.Drawing.Size(138, 22)
        Me.txtParameter4.TabIndex = 42
        Me.txtParameter4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter4.TextControl = ""
        Me.txtParameter4.TextDecimalLen = 2
        Me.txtParameter4.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter4.TextMaxLength = 0
        Me.txtParameter4.TextPasswordChar = Nothing
        Me.txtParameter4.Visible = False
        '
        'txtMaxChar4
        '
        Me.txtMaxChar4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar4.Location = New System.Drawing.Point(244, 210)
        Me.txtMaxChar4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxChar4.Name = "txtMaxChar4"
        Me.txtMaxChar4.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar4.TabIndex = 43
        Me.txtMaxChar4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar4.TextControl = "10"
        Me.txtMaxChar4.TextDecimalLen = 2
        Me.txtMaxChar4.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar4.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar4.TextMaxLength = 0
        Me.txtMaxChar4.TextPasswordChar = Nothing
        Me.txtMaxChar4.Visible = False
        '
        'txtEntryType4
        '
        Me.txtEntryType4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType4.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType4.Location = New System.Drawing.Point(287, 210)
        Me.txtEntryType4.Name = "txtEntryType4"
        Me.txtEntryType4.Size = New System.Drawing.Size(138, 22)
        Me.txtEntryType4.TabIndex = 44
        Me.txtEntryType4.TextControl = ""
        Me.txtEntryType4.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType4.TextListHeight = 114
        Me.txtEntryType4.Visible = False
        '
        'txtPredefine4
        '
        Me.txtPredefine4.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine4.ListBinMC_CodeAllocate = 201
        Me.txtPredefine4.ListLoadType = CybeVia.ListLoadType.Parameter4
        Me.txtPredefine4.ListParameterGrpCode_CodeAllocate = -1
        Me.txtPredefine4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine4.Location = New System.Drawing.Point(552, 210)
        Me.txtPredefine4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPredefine4.Name = "txtPredefine4"
        Me.txtPredefine4.Size = New System.Drawing.Size(138, 22)
        Me.txtPredefine4.TabIndex = 45
        Me.txtPredefine4.TextControl = ""
        Me.txtPredefine4.TextGridListName = ""
        Me.txtPredefine4.TextListBefore = ""
        Me.txtPredefine4.TextListHeight = 114
        Me.txtPredefine4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine4.Visible = False
        '
        'txtParameter5
        '
        Me.txtParameter5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter5.Location = New System.Drawing.Point(96, 236)
        Me.txtParameter5.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParameter5.Name = "txtParameter5"
        Me.txtParameter5.Size = New System.Drawing.Size(138, 22)
        Me.txtParameter5.TabIndex = 46
        Me.txtParameter5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter5.TextControl = ""
        Me.txtParameter5.TextDecimalLen = 2
        Me.txtParameter5.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter5.TextMaxLength = 0
        Me.txtParameter5.TextPasswordChar = Nothing
        Me.txtParameter5.Visible = False
        '
        'txtMaxChar5
        '
        Me.txtMaxChar5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar5.Location = New System.Drawing.Point(244, 236)
        Me.txtMaxChar5.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxChar5.Name = "txtMaxChar5"
        Me.txtMaxChar5.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar5.TabIndex = 47
        Me.txtMaxChar5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar5.TextControl = "10"
        Me.txtMaxChar5.TextDecimalLen = 2
        Me.txtMaxChar5.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar5.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar5.TextMaxLength = 0
        Me.txtMaxChar5.TextPasswordChar = Nothing
        Me.txtMaxChar5.Visible = False
        '
        'txtEntryType5
        '
        Me.txtEntryType5.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType5.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType5.Location = New System.Drawing.Point(287, 236)
        Me.txtEntryType5.Name = "txtEntryType5"
        Me.txtEntryType5.Size = New System.Drawing.Size(138, 22)
        Me.txtEntryType5.TabIndex = 48
        Me.txtEntryType5.TextControl = ""
        Me.txtEntryType5.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType5.TextListHeight = 114
        Me.txtEntryType5.Visible = False
        '
        'txtPredefine5
        '
        Me.txtPredefine5.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine5.ListBinMC_CodeAllocate = 201
        Me.txtPredefine5.ListLoadType = CybeVia.ListLoadType.Parameter5
        Me.txtPredefine5.ListParameterGrpCode_CodeAllocate = -1
        Me.txtPredefine5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine5.Location = New System.Drawing.Point(552, 236)
        Me.txtPredefine5.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPredefine5.Name = "txtPredefine5"
        Me.txtPredefine5.Size = New System.Drawing.Size(138, 22)
        Me.txtPredefine5.TabIndex = 49
        Me.txtPredefine5.TextControl = ""
        Me.txtPredefine5.TextGridListName = ""
        Me.txtPredefine5.TextListBefore = ""
        Me.txtPredefine5.TextListHeight = 114
        Me.txtPredefine5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine5.Visible = False
        '
        'TxtParamterConfig
        '
        Me.TxtParamterConfig.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtParamterConfig.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.TxtParamterConfig.Location = New System.Drawing.Point(363, 263)
        Me.TxtParamterConfig.Name = "TxtParamterConfig"
        Me.TxtParamterConfig.Size = New System.Drawing.Size(138, 24)
        Me.TxtParamterConfig.TabIndex = 50
        Me.TxtParamterConfig.TextControl = ""
        Me.TxtParamterConfig.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.TxtParamterConfig.TextListHeight = 114
        Me.TxtParamterConfig.Visible = False
        '
        'cmdParaConfig
        '
        Me.cmdParaConfig.Location = New System.Drawing.Point(507, 263)
        Me.cmdParaConfig.Name = "cmdParaConfig"
        Me.cmdParaConfig.Size = New System.Drawing.Size(70, 23)
        Me.cmdParaConfig.TabIndex = 51
        Me.cmdParaConfig.Text = "Configure"
        Me.cmdParaConfig.UseVisualStyleBackColor = True
        Me.cmdParaConfig.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(13, 265)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(236, 16)
        Me.Label38.TabIndex = 15483
        Me.Label38.Text = "Configure the Parameter Entry Window"
        Me.Label38.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(7, 9)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(181, 16)
        Me.Label18.TabIndex = 15480
        Me.Label18.Text = "Maintain BCN For This Group"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(8, 288)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(556, 16)
        Me.Label17.TabIndex = 15460
        Me.Label17.Text = "Recommended to Configure First Those Parameters, Which are Common With Other Group" & _
            "s."
        Me.Label17.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(543, 310)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 52
        Me.Button3.Text = "Next - F2 =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(16, 310)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 20
        Me.Button4.Text = "<<= F1 - Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(229, 113)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 16)
        Me.Label14.TabIndex = 15459
        Me.Label14.Text = "(Max. 40)"
        Me.Label14.Visible = False
        '
        'lblPar5
        '
        Me.lblPar5.AutoSize = True
        Me.lblPar5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5.Location = New System.Drawing.Point(8, 239)
        Me.lblPar5.Name = "lblPar5"
        Me.lblPar5.Size = New System.Drawing.Size(81, 16)
        Me.lblPar5.TabIndex = 15458
        Me.lblPar5.Text = "Parameter 5"
        Me.lblPar5.Visible = False
        '
        'lblPar4
        '
        Me.lblPar4.AutoSize = True
        Me.lblPar4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar4.Location = New System.Drawing.Point(8, 213)
        Me.lblPar4.Name = "lblPar4"
        Me.lblPar4.Size = New System.Drawing.Size(81, 16)
        Me.lblPar4.TabIndex = 15457
        Me.lblPar4.Text = "Parameter 4"
        Me.lblPar4.Visible = False
        '
        'lblPar3
        '
        Me.lblPar3.AutoSize = True
        Me.lblPar3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar3.Location = New System.Drawing.Point(8, 187)
        Me.lblPar3.Name = "lblPar3"
        Me.lblPar3.Size = New System.Drawing.Size(81, 16)
        Me.lblPar3.TabIndex = 15456
        Me.lblPar3.Text = "Parameter 3"
        Me.lblPar3.Visible = False
        '
        'lblPar2
        '
        Me.lblPar2.AutoSize = True
        Me.lblPar2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar2.Location = New System.Drawing.Point(7, 161)
        Me.lblPar2.Name = "lblPar2"
        Me.lblPar2.Size = New System.Drawing.Size(81, 16)
        Me.lblPar2.TabIndex = 15455
        Me.lblPar2.Text = "Parameter 2"
        Me.lblPar2.Visible = False
        '
        'lblPar1
        '
        Me.lblPar1.AutoSize = True
        Me.lblPar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar1.Location = New System.Drawing.Point(7, 136)
        Me.lblPar1.Name = "lblPar1"
        Me.lblPar1.Size = New System.Drawing.Size(81, 16)
        Me.lblPar1.TabIndex = 15454
        Me.lblPar1.Text = "Parameter 1"
        Me.lblPar1.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(552, 91)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(143, 18)
        Me.Label20.TabIndex = 15453
        Me.Label20.Text = "Predefined Values"
        Me.Label20.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(318, 91)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(88, 18)
        Me.Label21.TabIndex = 15452
        Me.Label21.Text = "Entry Type"
        Me.Label21.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(213, 91)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(103, 18)
        Me.Label22.TabIndex = 15451
        Me.Label22.Text = "Param Char."
        Me.Label22.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(142, 91)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(52, 18)
        Me.Label23.TabIndex = 15450
        Me.Label23.Text = "Name"
        Me.Label23.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(271, 63)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 16)
        Me.Label12.TabIndex = 15399
        Me.Label12.Text = "(Max. 5)"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(7, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(195, 16)
        Me.Label13.TabIndex = 15398
        Me.Label13.Text = "Number of Parameter Required"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(7, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 16)
        Me.Label11.TabIndex = 15021
        Me.Label11.Text = "Parameter Configuration"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.Button5)
        Me.TabPage4.Controls.Add(Me.Button6)
        Me.TabPage4.Controls.Add(Me.ApplicableAllSubGrp)
        Me.TabPage4.Controls.Add(Me.txtEnableAutoAlias)
        Me.TabPage4.Controls.Add(Me.txtPadChr)
        Me.TabPage4.Controls.Add(Me.txtTotalLength)
        Me.TabPage4.Controls.Add(Me.txtFixLength)
        Me.TabPage4.Controls.Add(Me.txtStartingNumber)
        Me.TabPage4.Controls.Add(Me.txtSuffix)
        Me.TabPage4.Controls.Add(Me.txtPrefix)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(652, 339)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Auto Alias"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 166)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(183, 16)
        Me.Label16.TabIndex = 15478
        Me.Label16.Text = "Applicable on All Sub Groups"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Enabled = False
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(114, 16)
        Me.Label15.TabIndex = 15476
        Me.Label15.Text = "Enable Auto Alias"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Enabled = False
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 140)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(82, 16)
        Me.Label24.TabIndex = 15474
        Me.Label24.Text = "Pading Char"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Enabled = False
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(6, 114)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(82, 16)
        Me.Label25.TabIndex = 15473
        Me.Label25.Text = "Total Length"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Enabled = False
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 88)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(68, 16)
        Me.Label26.TabIndex = 15472
        Me.Label26.Text = "Fix Length"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Enabled = False
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 61)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(104, 16)
        Me.Label27.TabIndex = 15471
        Me.Label27.Text = "Starting Number"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Enabled = False
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(237, 35)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 16)
        Me.Label28.TabIndex = 15470
        Me.Label28.Text = "Suffix"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Enabled = False
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 35)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(41, 16)
        Me.Label29.TabIndex = 15469
        Me.Label29.Text = "Prefix"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(543, 294)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 58
        Me.Button5.Text = "Next - F2 =>>"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(16, 294)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 49
        Me.Button6.Text = "<<= F1 - Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'ApplicableAllSubGrp
        '
        Me.ApplicableAllSubGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.ApplicableAllSubGrp.Location = New System.Drawing.Point(196, 163)
        Me.ApplicableAllSubGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.ApplicableAllSubGrp.Name = "ApplicableAllSubGrp"
        Me.ApplicableAllSubGrp.Size = New System.Drawing.Size(22, 23)
        Me.ApplicableAllSubGrp.TabIndex = 57
        Me.ApplicableAllSubGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.ApplicableAllSubGrp.TextControl = "N"
        Me.ApplicableAllSubGrp.TextDecimalLen = 2
        Me.ApplicableAllSubGrp.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.ApplicableAllSubGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ApplicableAllSubGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.ApplicableAllSubGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.ApplicableAllSubGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.ApplicableAllSubGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.ApplicableAllSubGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.ApplicableAllSubGrp.TextMaxLength = 0
        Me.ApplicableAllSubGrp.TextPasswordChar = Nothing
        Me.ApplicableAllSubGrp.Visible = False
        '
        'txtEnableAutoAlias
        '
        Me.txtEnableAutoAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAutoAlias.Location = New System.Drawing.Point(131, 6)
        Me.txtEnableAutoAlias.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAutoAlias.Name = "txtEnableAutoAlias"
        Me.txtEnableAutoAlias.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAutoAlias.TabIndex = 50
        Me.txtEnableAutoAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAutoAlias.TextControl = "N"
        Me.txtEnableAutoAlias.TextDecimalLen = 2
        Me.txtEnableAutoAlias.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableAutoAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAutoAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAutoAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAutoAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAutoAlias.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAutoAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAutoAlias.TextMaxLength = 0
        Me.txtEnableAutoAlias.TextPasswordChar = Nothing
        Me.txtEnableAutoAlias.Visible = False
        '
        'txtPadChr
        '
        Me.txtPadChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPadChr.Location = New System.Drawing.Point(131, 137)
        Me.txtPadChr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPadChr.Name = "txtPadChr"
        Me.txtPadChr.Size = New System.Drawing.Size(88, 23)
        Me.txtPadChr.TabIndex = 56
        Me.txtPadChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPadChr.TextControl = "0"
        Me.txtPadChr.TextDecimalLen = 2
        Me.txtPadChr.TextFromGrid = CybeVia.TextFromGrid.NormalText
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
        'txtTotalLength
        '
        Me.txtTotalLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTotalLength.Location = New System.Drawing.Point(131, 111)
        Me.txtTotalLength.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTotalLength.Name = "txtTotalLength"
        Me.txtTotalLength.Size = New System.Drawing.Size(88, 23)
        Me.txtTotalLength.TabIndex = 55
        Me.txtTotalLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTotalLength.TextControl = "4"
        Me.txtTotalLength.TextDecimalLen = 2
        Me.txtTotalLength.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtTotalLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTotalLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTotalLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTotalLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTotalLength.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtTotalLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTotalLength.TextMaxLength = 0
        Me.txtTotalLength.TextPasswordChar = Nothing
        Me.txtTotalLength.Visible = False
        '
        'txtFixLength
        '
        Me.txtFixLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFixLength.Location = New System.Drawing.Point(131, 85)
        Me.txtFixLength.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFixLength.Name = "txtFixLength"
        Me.txtFixLength.Size = New System.Drawing.Size(22, 23)
        Me.txtFixLength.TabIndex = 54
        Me.txtFixLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFixLength.TextControl = "N"
        Me.txtFixLength.TextDecimalLen = 2
        Me.txtFixLength.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtFixLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFixLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFixLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFixLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFixLength.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFixLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFixLength.TextMaxLength = 0
        Me.txtFixLength.TextPasswordChar = Nothing
        Me.txtFixLength.Visible = False
        '
        'txtStartingNumber
        '
        Me.txtStartingNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStartingNumber.Location = New System.Drawing.Point(131, 58)
        Me.txtStartingNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStartingNumber.Name = "txtStartingNumber"
        Me.txtStartingNumber.Size = New System.Drawing.Size(88, 23)
        Me.txtStartingNumber.TabIndex = 53
        Me.txtStartingNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStartingNumber.TextControl = "1"
        Me.txtStartingNumber.TextDecimalLen = 2
        Me.txtStartingNumber.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtStartingNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStartingNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStartingNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStartingNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStartingNumber.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtStartingNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStartingNumber.TextMaxLength = 0
        Me.txtStartingNumber.TextPasswordChar = Nothing
        Me.txtStartingNumber.Visible = False
        '
        'txtSuffix
        '
        Me.txtSuffix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSuffix.Location = New System.Drawing.Point(298, 32)
        Me.txtSuffix.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(88, 23)
        Me.txtSuffix.TabIndex = 52
        Me.txtSuffix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSuffix.TextControl = ""
        Me.txtSuffix.TextDecimalLen = 2
        Me.txtSuffix.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSuffix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSuffix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSuffix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSuffix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSuffix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSuffix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSuffix.TextMaxLength = 0
        Me.txtSuffix.TextPasswordChar = Nothing
        Me.txtSuffix.Visible = False
        '
        'txtPrefix
        '
        Me.txtPrefix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrefix.Location = New System.Drawing.Point(131, 32)
        Me.txtPrefix.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(88, 23)
        Me.txtPrefix.TabIndex = 51
        Me.txtPrefix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrefix.TextControl = ""
        Me.txtPrefix.TextDecimalLen = 2
        Me.txtPrefix.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPrefix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrefix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrefix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrefix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrefix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrefix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrefix.TextMaxLength = 0
        Me.txtPrefix.TextPasswordChar = Nothing
        Me.txtPrefix.Visible = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.txtSPCalConfig)
        Me.TabPage5.Controls.Add(Me.txtProfitBasis)
        Me.TabPage5.Controls.Add(Me.txtcalType)
        Me.TabPage5.Controls.Add(Me.txtFormula2)
        Me.TabPage5.Controls.Add(Me.txtFormula1)
        Me.TabPage5.Controls.Add(Me.txtFormula)
        Me.TabPage5.Controls.Add(Me.txtValues3)
        Me.TabPage5.Controls.Add(Me.Label37)
        Me.TabPage5.Controls.Add(Me.Label19)
        Me.TabPage5.Controls.Add(Me.Label36)
        Me.TabPage5.Controls.Add(Me.Label35)
        Me.TabPage5.Controls.Add(Me.Label34)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.Label32)
        Me.TabPage5.Controls.Add(Me.Label31)
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Controls.Add(Me.Button7)
        Me.TabPage5.Controls.Add(Me.Button8)
        Me.TabPage5.Controls.Add(Me.txtValues2)
        Me.TabPage5.Controls.Add(Me.txtValues)
        Me.TabPage5.Controls.Add(Me.txtPurcPriceBasis)
        Me.TabPage5.Controls.Add(Me.txtRoundOff)
        Me.TabPage5.Controls.Add(Me.txtRoundOffNear)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(652, 339)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Sale Price Calculation"
        '
        'txtSPCalConfig
        '
        Me.txtSPCalConfig.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSPCalConfig.Location = New System.Drawing.Point(230, 6)
        Me.txtSPCalConfig.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSPCalConfig.Name = "txtSPCalConfig"
        Me.txtSPCalConfig.Size = New System.Drawing.Size(22, 22)
        Me.txtSPCalConfig.TabIndex = 60
        Me.txtSPCalConfig.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSPCalConfig.TextControl = "N"
        Me.txtSPCalConfig.TextDecimalLen = 2
        Me.txtSPCalConfig.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSPCalConfig.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSPCalConfig.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSPCalConfig.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSPCalConfig.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSPCalConfig.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSPCalConfig.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSPCalConfig.TextMaxLength = 0
        Me.txtSPCalConfig.TextPasswordChar = Nothing
        '
        'txtProfitBasis
        '
        Me.txtProfitBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProfitBasis.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProfitBasis.Location = New System.Drawing.Point(230, 31)
        Me.txtProfitBasis.Name = "txtProfitBasis"
        Me.txtProfitBasis.Size = New System.Drawing.Size(209, 24)
        Me.txtProfitBasis.TabIndex = 61
        Me.txtProfitBasis.TextControl = ""
        Me.txtProfitBasis.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProfitBasis.TextListHeight = 114
        Me.txtProfitBasis.Visible = False
        '
        'txtcalType
        '
        Me.txtcalType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcalType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtcalType.Location = New System.Drawing.Point(230, 57)
        Me.txtcalType.Name = "txtcalType"
        Me.txtcalType.Size = New System.Drawing.Size(209, 24)
        Me.txtcalType.TabIndex = 62
        Me.txtcalType.TextControl = ""
        Me.txtcalType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtcalType.TextListHeight = 114
        Me.txtcalType.Visible = False
        '
        'txtFormula2
        '
        Me.txtFormula2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFormula2.Location = New System.Drawing.Point(230, 138)
        Me.txtFormula2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFormula2.Name = "txtFormula2"
        Me.txtFormula2.Size = New System.Drawing.Size(209, 22)
        Me.txtFormula2.TabIndex = 65
        Me.txtFormula2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFormula2.TextControl = ""
        Me.txtFormula2.TextDecimalLen = 2
        Me.txtFormula2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtFormula2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormula2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFormula2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFormula2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFormula2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFormula2.TextMaxLength = 0
        Me.txtFormula2.TextPasswordChar = Nothing
        Me.txtFormula2.Visible = False
        '
        'txtFormula1
        '
        Me.txtFormula1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFormula1.Location = New System.Drawing.Point(230, 111)
        Me.txtFormula1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFormula1.Name = "txtFormula1"
        Me.txtFormula1.Size = New System.Drawing.Size(209, 22)
        Me.txtFormula1.TabIndex = 64
        Me.txtFormula1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFormula1.TextControl = ""
        Me.txtFormula1.TextDecimalLen = 2
        Me.txtFormula1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtFormula1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormula1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFormula1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFormula1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFormula1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFormula1.TextMaxLength = 0
        Me.txtFormula1.TextPasswordChar = Nothing
        Me.txtFormula1.Visible = False
        '
        'txtFormula
        '
        Me.txtFormula.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFormula.Location = New System.Drawing.Point(230, 84)
        Me.txtFormula.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(209, 22)
        Me.txtFormula.TabIndex = 63
        Me.txtFormula.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFormula.TextControl = ""
        Me.txtFormula.TextDecimalLen = 2
        Me.txtFormula.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtFormula.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormula.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFormula.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFormula.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtFormula.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFormula.TextMaxLength = 0
        Me.txtFormula.TextPasswordChar = Nothing
        Me.txtFormula.Visible = False
        '
        'txtValues3
        '
        Me.txtValues3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtValues3.Location = New System.Drawing.Point(230, 138)
        Me.txtValues3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtValues3.Name = "txtValues3"
        Me.txtValues3.Size = New System.Drawing.Size(209, 22)
        Me.txtValues3.TabIndex = 65
        Me.txtValues3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtValues3.TextControl = "0.00"
        Me.txtValues3.TextDecimalLen = 2
        Me.txtValues3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtValues3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValues3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtValues3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValues3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtValues3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtValues3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValues3.TextMaxLength = 0
        Me.txtValues3.TextPasswordChar = Nothing
        Me.txtValues3.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Enabled = False
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(6, 141)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(136, 16)
        Me.Label37.TabIndex = 15488
        Me.Label37.Text = "Value for Sale Price 3"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Enabled = False
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 114)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(136, 16)
        Me.Label19.TabIndex = 15486
        Me.Label19.Text = "Value for Sale Price 2"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(6, 9)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(220, 16)
        Me.Label36.TabIndex = 15484
        Me.Label36.Text = "Sale Price Calculation Configuration"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Enabled = False
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 60)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(125, 16)
        Me.Label35.TabIndex = 15483
        Me.Label35.Text = "Type Of Calculation"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Enabled = False
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(6, 34)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(75, 16)
        Me.Label34.TabIndex = 15482
        Me.Label34.Text = "Profit Basis"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Enabled = False
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(6, 87)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(136, 16)
        Me.Label33.TabIndex = 15481
        Me.Label33.Text = "Value for Sale Price 1"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Enabled = False
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 167)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(136, 16)
        Me.Label32.TabIndex = 15480
        Me.Label32.Text = "Purchase Price Basis"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(6, 194)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(83, 16)
        Me.Label31.TabIndex = 15479
        Me.Label31.Text = "Rounded Off"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(6, 221)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(132, 16)
        Me.Label30.TabIndex = 15478
        Me.Label30.Text = "Round Off to Nearest"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(540, 300)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 70
        Me.Button7.Text = "Next - F2 =>>"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(13, 300)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 59
        Me.Button8.Text = "<<= F1 - Back"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'txtValues2
        '
        Me.txtValues2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtValues2.Location = New System.Drawing.Point(230, 111)
        Me.txtValues2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtValues2.Name = "txtValues2"
        Me.txtValues2.Size = New System.Drawing.Size(209, 22)
        Me.txtValues2.TabIndex = 64
        Me.txtValues2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtValues2.TextControl = "0.00"
        Me.txtValues2.TextDecimalLen = 2
        Me.txtValues2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtValues2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValues2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtValues2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValues2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtValues2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtValues2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValues2.TextMaxLength = 0
        Me.txtValues2.TextPasswordChar = Nothing
        Me.txtValues2.Visible = False
        '
        'txtValues
        '
        Me.txtValues.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtValues.Location = New System.Drawing.Point(230, 84)
        Me.txtValues.Margin = New System.Windows.Forms.Padding(4)
        Me.txtValues.Name = "txtValues"
        Me.txtValues.Size = New System.Drawing.Size(209, 22)
        Me.txtValues.TabIndex = 63
        Me.txtValues.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtValues.TextControl = "0.00"
        Me.txtValues.TextDecimalLen = 2
        Me.txtValues.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtValues.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValues.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtValues.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValues.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtValues.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtValues.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValues.TextMaxLength = 0
        Me.txtValues.TextPasswordChar = Nothing
        Me.txtValues.Visible = False
        '
        'txtPurcPriceBasis
        '
        Me.txtPurcPriceBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurcPriceBasis.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPurcPriceBasis.Location = New System.Drawing.Point(230, 164)
        Me.txtPurcPriceBasis.Name = "txtPurcPriceBasis"
        Me.txtPurcPriceBasis.Size = New System.Drawing.Size(209, 24)
        Me.txtPurcPriceBasis.TabIndex = 66
        Me.txtPurcPriceBasis.TextControl = ""
        Me.txtPurcPriceBasis.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPurcPriceBasis.TextListHeight = 114
        Me.txtPurcPriceBasis.Visible = False
        '
        'txtRoundOff
        '
        Me.txtRoundOff.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoundOff.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRoundOff.Location = New System.Drawing.Point(230, 191)
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(209, 24)
        Me.txtRoundOff.TabIndex = 67
        Me.txtRoundOff.TextControl = ""
        Me.txtRoundOff.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRoundOff.TextListHeight = 114
        Me.txtRoundOff.Visible = False
        '
        'txtRoundOffNear
        '
        Me.txtRoundOffNear.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRoundOffNear.Location = New System.Drawing.Point(230, 221)
        Me.txtRoundOffNear.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRoundOffNear.Name = "txtRoundOffNear"
        Me.txtRoundOffNear.Size = New System.Drawing.Size(209, 22)
        Me.txtRoundOffNear.TabIndex = 68
        Me.txtRoundOffNear.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRoundOffNear.TextControl = "0.00"
        Me.txtRoundOffNear.TextDecimalLen = 2
        Me.txtRoundOffNear.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtRoundOffNear.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRoundOffNear.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRoundOffNear.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRoundOffNear.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtRoundOffNear.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtRoundOffNear.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRoundOffNear.TextMaxLength = 0
        Me.txtRoundOffNear.TextPasswordChar = Nothing
        Me.txtRoundOffNear.Visible = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(12, 611)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(669, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'txtUnderGrp
        '
        Me.txtUnderGrp.BlockMasterType_CodeAllocate = 0
        Me.txtUnderGrp.ListBinMC_CodeAllocate = 201
        Me.txtUnderGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtUnderGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtUnderGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnderGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnderGrp.Location = New System.Drawing.Point(172, 113)
        Me.txtUnderGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUnderGrp.Name = "txtUnderGrp"
        Me.txtUnderGrp.Size = New System.Drawing.Size(357, 22)
        Me.txtUnderGrp.TabIndex = 3
        Me.txtUnderGrp.TextControl = ""
        Me.txtUnderGrp.TextGridListName = ""
        Me.txtUnderGrp.TextListBefore = ""
        Me.txtUnderGrp.TextListHeight = 114
        Me.txtUnderGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnderGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtStkAccount
        '
        Me.txtStkAccount.BlockMasterType_CodeAllocate = 0
        Me.txtStkAccount.ListBinMC_CodeAllocate = 201
        Me.txtStkAccount.ListLoadType = CybeVia.ListLoadType.AccUdrStkGrp
        Me.txtStkAccount.ListParameterGrpCode_CodeAllocate = -1
        Me.txtStkAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtStkAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtStkAccount.Location = New System.Drawing.Point(172, 138)
        Me.txtStkAccount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStkAccount.Name = "txtStkAccount"
        Me.txtStkAccount.Size = New System.Drawing.Size(357, 25)
        Me.txtStkAccount.TabIndex = 4
        Me.txtStkAccount.TextControl = "Stock"
        Me.txtStkAccount.TextGridListName = ""
        Me.txtStkAccount.TextListBefore = ""
        Me.txtStkAccount.TextListHeight = 114
        Me.txtStkAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStkAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSaleAccount
        '
        Me.txtSaleAccount.BlockMasterType_CodeAllocate = 0
        Me.txtSaleAccount.ListBinMC_CodeAllocate = 201
        Me.txtSaleAccount.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSaleAccount.ListParameterGrpCode_CodeAllocate = -1
        Me.txtSaleAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleAccount.Location = New System.Drawing.Point(172, 164)
        Me.txtSaleAccount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleAccount.Name = "txtSaleAccount"
        Me.txtSaleAccount.Size = New System.Drawing.Size(357, 23)
        Me.txtSaleAccount.TabIndex = 5
        Me.txtSaleAccount.TextControl = "Sales"
        Me.txtSaleAccount.TextGridListName = ""
        Me.txtSaleAccount.TextListBefore = ""
        Me.txtSaleAccount.TextListHeight = 114
        Me.txtSaleAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtPurAccount
        '
        Me.txtPurAccount.BlockMasterType_CodeAllocate = 0
        Me.txtPurAccount.ListBinMC_CodeAllocate = 201
        Me.txtPurAccount.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtPurAccount.ListParameterGrpCode_CodeAllocate = -1
        Me.txtPurAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPurAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPurAccount.Location = New System.Drawing.Point(172, 189)
        Me.txtPurAccount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurAccount.Name = "txtPurAccount"
        Me.txtPurAccount.Size = New System.Drawing.Size(357, 26)
        Me.txtPurAccount.TabIndex = 6
        Me.txtPurAccount.TextControl = "Purchase"
        Me.txtPurAccount.TextGridListName = ""
        Me.txtPurAccount.TextListBefore = ""
        Me.txtPurAccount.TextListHeight = 114
        Me.txtPurAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(172, 37)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(172, 63)
        Me.txtAlias.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 26)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtPrimary
        '
        Me.txtPrimary.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrimary.Location = New System.Drawing.Point(172, 89)
        Me.txtPrimary.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrimary.Name = "txtPrimary"
        Me.txtPrimary.Size = New System.Drawing.Size(22, 22)
        Me.txtPrimary.TabIndex = 2
        Me.txtPrimary.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrimary.TextControl = "N"
        Me.txtPrimary.TextDecimalLen = 2
        Me.txtPrimary.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPrimary.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrimary.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrimary.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrimary.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrimary.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrimary.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrimary.TextMaxLength = 0
        Me.txtPrimary.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 27)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(892, 610)
        Me.KpGroup1.TabIndex = 1112
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'RBImage5
        '
        Me.RBImage5.AutoSize = True
        Me.RBImage5.Location = New System.Drawing.Point(0, 107)
        Me.RBImage5.Name = "RBImage5"
        Me.RBImage5.Size = New System.Drawing.Size(54, 17)
        Me.RBImage5.TabIndex = 15493
        Me.RBImage5.TabStop = True
        Me.RBImage5.Text = "Image"
        Me.RBImage5.UseVisualStyleBackColor = True
        '
        'RBImage4
        '
        Me.RBImage4.AutoSize = True
        Me.RBImage4.Location = New System.Drawing.Point(0, 81)
        Me.RBImage4.Name = "RBImage4"
        Me.RBImage4.Size = New System.Drawing.Size(54, 17)
        Me.RBImage4.TabIndex = 15492
        Me.RBImage4.TabStop = True
        Me.RBImage4.Text = "Image"
        Me.RBImage4.UseVisualStyleBackColor = True
        '
        'RBImage3
        '
        Me.RBImage3.AutoSize = True
        Me.RBImage3.Location = New System.Drawing.Point(0, 53)
        Me.RBImage3.Name = "RBImage3"
        Me.RBImage3.Size = New System.Drawing.Size(54, 17)
        Me.RBImage3.TabIndex = 15491
        Me.RBImage3.TabStop = True
        Me.RBImage3.Text = "Image"
        Me.RBImage3.UseVisualStyleBackColor = True
        '
        'RBImage2
        '
        Me.RBImage2.AutoSize = True
        Me.RBImage2.Location = New System.Drawing.Point(0, 27)
        Me.RBImage2.Name = "RBImage2"
        Me.RBImage2.Size = New System.Drawing.Size(54, 17)
        Me.RBImage2.TabIndex = 15490
        Me.RBImage2.TabStop = True
        Me.RBImage2.Text = "Image"
        Me.RBImage2.UseVisualStyleBackColor = True
        '
        'RBImage1
        '
        Me.RBImage1.AutoSize = True
        Me.RBImage1.Location = New System.Drawing.Point(0, 0)
        Me.RBImage1.Name = "RBImage1"
        Me.RBImage1.Size = New System.Drawing.Size(54, 17)
        Me.RBImage1.TabIndex = 15489
        Me.RBImage1.TabStop = True
        Me.RBImage1.Text = "Image"
        Me.RBImage1.UseVisualStyleBackColor = True
        '
        'frmItmGrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1040, 640)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtUnderGrp)
        Me.Controls.Add(Me.txtStkAccount)
        Me.Controls.Add(Me.txtSaleAccount)
        Me.Controls.Add(Me.txtPurAccount)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtPrimary)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblPurAcc)
        Me.Controls.Add(Me.lblSaleAcc)
        Me.Controls.Add(Me.lblStkAcc)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItmGrp"
        Me.ShowInTaskbar = False
        Me.Text = "frmItmGrp"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
