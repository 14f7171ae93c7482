Partial Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPartyWiseSaleDiscMark))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtTab1Party = New CybeVia.KPListBox
        Me.txtListItemPer = New CybeVia.KPListDefault
        Me.txtPIWItemGrp = New CybeVia.KPListBox
        Me.txtTab1Item = New CybeVia.KPListBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblLastSave1 = New System.Windows.Forms.Label
        Me.txtTab1SubPrice = New CybeVia.KPTextBox
        Me.lblSubPrice1 = New System.Windows.Forms.Label
        Me.txtTab1AltPrice = New CybeVia.KPTextBox
        Me.lblAltPrice1 = New System.Windows.Forms.Label
        Me.txtTab1Discount = New CybeVia.KPTextBox
        Me.txtTab1Markup = New CybeVia.KPTextBox
        Me.txtTab1Notional = New CybeVia.KPTextBox
        Me.cmdTab1Down = New System.Windows.Forms.Button
        Me.Label30 = New System.Windows.Forms.Label
        Me.lblNotional1 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtTab1Date = New CybeVia.KPTextBox
        Me.txtTab1MRP = New CybeVia.KPTextBox
        Me.txtTab1SalePrice = New CybeVia.KPTextBox
        Me.lblMarkup1 = New System.Windows.Forms.Label
        Me.lblMrp1 = New System.Windows.Forms.Label
        Me.lblMainPrice1 = New System.Windows.Forms.Label
        Me.lblCompDisc1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtTab2Party = New CybeVia.KPListBox
        Me.lblLastSave2 = New System.Windows.Forms.Label
        Me.lblSubPrice2 = New System.Windows.Forms.Label
        Me.lblAltPrice2 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.lblNotional2 = New System.Windows.Forms.Label
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.lblMarkup2 = New System.Windows.Forms.Label
        Me.lblMrp2 = New System.Windows.Forms.Label
        Me.lblMainPrice2 = New System.Windows.Forms.Label
        Me.lblCompDisc2 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTab2SubPrice = New CybeVia.KPTextBox
        Me.txtTab2AltPrice = New CybeVia.KPTextBox
        Me.txtTab2ItemGrp = New CybeVia.KPListBox
        Me.txtTab2Notional = New CybeVia.KPTextBox
        Me.txtTab2Date = New CybeVia.KPTextBox
        Me.txtTab2MRP = New CybeVia.KPTextBox
        Me.txtTab2SalePrice = New CybeVia.KPTextBox
        Me.txtTab2Discount = New CybeVia.KPTextBox
        Me.txtTab2Markup = New CybeVia.KPTextBox
        Me.KpGridW2 = New CybeVia.KPGridW
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txtTab3ItemGrp = New CybeVia.KPListBox
        Me.txtTab3ListPer = New CybeVia.KPListDefault
        Me.txtTab3Party = New CybeVia.KPListBox
        Me.lblLastSave3 = New System.Windows.Forms.Label
        Me.lblSubPrice3 = New System.Windows.Forms.Label
        Me.lblAltPrice3 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.lblNotional3 = New System.Windows.Forms.Label
        Me.lblMarkup3 = New System.Windows.Forms.Label
        Me.lblMrp3 = New System.Windows.Forms.Label
        Me.lblMainPrice3 = New System.Windows.Forms.Label
        Me.lblCompDisc3 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.txtTab3SubPrice = New CybeVia.KPTextBox
        Me.txtTab3AltPrice = New CybeVia.KPTextBox
        Me.txtTab3Items = New CybeVia.KPListBox
        Me.txtTab3Discount = New CybeVia.KPTextBox
        Me.txtTab3Markup = New CybeVia.KPTextBox
        Me.txtTab3Notional = New CybeVia.KPTextBox
        Me.txtTab3MRP = New CybeVia.KPTextBox
        Me.txtTab3SalePrice = New CybeVia.KPTextBox
        Me.txtTab3Date = New CybeVia.KPTextBox
        Me.KpGridW3 = New CybeVia.KPGridW
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtTab4PartyGrp = New CybeVia.KPListBox
        Me.lblLastSave4 = New System.Windows.Forms.Label
        Me.lblSubPrice4 = New System.Windows.Forms.Label
        Me.lblAltPrice4 = New System.Windows.Forms.Label
        Me.Button8 = New System.Windows.Forms.Button
        Me.lblNotional4 = New System.Windows.Forms.Label
        Me.lblMarkup4 = New System.Windows.Forms.Label
        Me.lblMrp4 = New System.Windows.Forms.Label
        Me.lblMainPrice4 = New System.Windows.Forms.Label
        Me.lblCompDisc4 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTab4SubPrice = New CybeVia.KPTextBox
        Me.txtTab4AltPrice = New CybeVia.KPTextBox
        Me.txtTab4ItemGrp = New CybeVia.KPListBox
        Me.txtTab4Discount = New CybeVia.KPTextBox
        Me.txtTab4Markup = New CybeVia.KPTextBox
        Me.txtTab4Notional = New CybeVia.KPTextBox
        Me.txtTab4MRP = New CybeVia.KPTextBox
        Me.txtTab4SalePrice = New CybeVia.KPTextBox
        Me.txtTab4Date = New CybeVia.KPTextBox
        Me.KpGridW4 = New CybeVia.KPGridW
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.txtTab5Party = New CybeVia.KPListBox
        Me.txtApplyOn1 = New CybeVia.KPListDefault
        Me.txtPara5Predine4 = New CybeVia.KPListBox
        Me.txtPara5Predine3 = New CybeVia.KPListBox
        Me.txtPara5Predine5 = New CybeVia.KPListBox
        Me.txtPara5Predine2 = New CybeVia.KPListBox
        Me.txtPara5Predine1 = New CybeVia.KPListBox
        Me.lblLastSave5 = New System.Windows.Forms.Label
        Me.txtTab5Item = New CybeVia.KPListBox
        Me.txtTab5ItemGrp = New CybeVia.KPListBox
        Me.txtTab5ListPer = New CybeVia.KPListDefault
        Me.txtTab5MRP = New CybeVia.KPTextBox
        Me.txtTab5SalePrice = New CybeVia.KPTextBox
        Me.txtTab5Discount = New CybeVia.KPTextBox
        Me.txtTab5Markup = New CybeVia.KPTextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblMainPrice5 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtPara5Open5 = New CybeVia.KPTextBox
        Me.txtPara5Open4 = New CybeVia.KPTextBox
        Me.txtPara5Open3 = New CybeVia.KPTextBox
        Me.txtPara5Open2 = New CybeVia.KPTextBox
        Me.txtPara5Open1 = New CybeVia.KPTextBox
        Me.lblPar5App5 = New System.Windows.Forms.Label
        Me.lblPar5App4 = New System.Windows.Forms.Label
        Me.lblPar5App3 = New System.Windows.Forms.Label
        Me.lblPar5App2 = New System.Windows.Forms.Label
        Me.lblPar5App1 = New System.Windows.Forms.Label
        Me.txtTab5Date = New CybeVia.KPTextBox
        Me.KpGridW5 = New CybeVia.KPGridW
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.txtPara6Predine4 = New CybeVia.KPListBox
        Me.txtPara6Predine3 = New CybeVia.KPListBox
        Me.txtPara6Predine5 = New CybeVia.KPListBox
        Me.txtPara6Predine2 = New CybeVia.KPListBox
        Me.txtPara6Predine1 = New CybeVia.KPListBox
        Me.lblLastSave6 = New System.Windows.Forms.Label
        Me.txtTab6Date = New CybeVia.KPTextBox
        Me.txtTab6PartyGrp = New CybeVia.KPListBox
        Me.txtItemParGrpParameter = New CybeVia.KPListBox
        Me.txtApplyOn2 = New CybeVia.KPListDefault
        Me.txtPara6Open5 = New CybeVia.KPTextBox
        Me.txtPara6Open4 = New CybeVia.KPTextBox
        Me.txtPara6Open3 = New CybeVia.KPTextBox
        Me.txtPara6Open2 = New CybeVia.KPTextBox
        Me.txtPara6Open1 = New CybeVia.KPTextBox
        Me.txtTab6MRP = New CybeVia.KPTextBox
        Me.txtTab6SalePrice = New CybeVia.KPTextBox
        Me.txtTab6Discount = New CybeVia.KPTextBox
        Me.txtTab6Markup = New CybeVia.KPTextBox
        Me.lblPar6App5 = New System.Windows.Forms.Label
        Me.lblPar6App4 = New System.Windows.Forms.Label
        Me.lblPar6App3 = New System.Windows.Forms.Label
        Me.lblPar6App2 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblPar6App1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblMainPrice6 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtNumber = New CybeVia.KPTextBox
        Me.txtParaPredifine = New CybeVia.KPListBox
        Me.KpGridW6 = New CybeVia.KPGridW
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(3, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1135, 567)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.Controls.Add(Me.txtTab1Party)
        Me.TabPage1.Controls.Add(Me.txtListItemPer)
        Me.TabPage1.Controls.Add(Me.txtPIWItemGrp)
        Me.TabPage1.Controls.Add(Me.txtTab1Item)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.lblLastSave1)
        Me.TabPage1.Controls.Add(Me.txtTab1SubPrice)
        Me.TabPage1.Controls.Add(Me.lblSubPrice1)
        Me.TabPage1.Controls.Add(Me.txtTab1AltPrice)
        Me.TabPage1.Controls.Add(Me.lblAltPrice1)
        Me.TabPage1.Controls.Add(Me.txtTab1Discount)
        Me.TabPage1.Controls.Add(Me.txtTab1Markup)
        Me.TabPage1.Controls.Add(Me.txtTab1Notional)
        Me.TabPage1.Controls.Add(Me.cmdTab1Down)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.lblNotional1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.txtTab1Date)
        Me.TabPage1.Controls.Add(Me.txtTab1MRP)
        Me.TabPage1.Controls.Add(Me.txtTab1SalePrice)
        Me.TabPage1.Controls.Add(Me.lblMarkup1)
        Me.TabPage1.Controls.Add(Me.lblMrp1)
        Me.TabPage1.Controls.Add(Me.lblMainPrice1)
        Me.TabPage1.Controls.Add(Me.lblCompDisc1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.KpGridW1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Party/Item Wise"
        '
        'txtTab1Party
        '
        Me.txtTab1Party.BlockMasterType_CodeAllocate = 0
        Me.txtTab1Party.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab1Party.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtTab1Party.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab1Party.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab1Party.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab1Party.Location = New System.Drawing.Point(179, 16)
        Me.txtTab1Party.Name = "txtTab1Party"
        Me.txtTab1Party.Size = New System.Drawing.Size(295, 22)
        Me.txtTab1Party.TabIndex = 1
        Me.txtTab1Party.TextControl = ""
        Me.txtTab1Party.TextGridListName = ""
        Me.txtTab1Party.TextListBefore = ""
        Me.txtTab1Party.TextListHeight = 114
        Me.txtTab1Party.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Party.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtListItemPer
        '
        Me.txtListItemPer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtListItemPer.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtListItemPer.Location = New System.Drawing.Point(625, 15)
        Me.txtListItemPer.Name = "txtListItemPer"
        Me.txtListItemPer.Size = New System.Drawing.Size(116, 23)
        Me.txtListItemPer.TabIndex = 2
        Me.txtListItemPer.TextControl = "All Items"
        Me.txtListItemPer.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtListItemPer.TextListHeight = 114
        '
        'txtPIWItemGrp
        '
        Me.txtPIWItemGrp.BlockMasterType_CodeAllocate = 0
        Me.txtPIWItemGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPIWItemGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtPIWItemGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPIWItemGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPIWItemGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPIWItemGrp.Location = New System.Drawing.Point(747, 15)
        Me.txtPIWItemGrp.Name = "txtPIWItemGrp"
        Me.txtPIWItemGrp.Size = New System.Drawing.Size(324, 22)
        Me.txtPIWItemGrp.TabIndex = 3
        Me.txtPIWItemGrp.TextControl = ""
        Me.txtPIWItemGrp.TextGridListName = ""
        Me.txtPIWItemGrp.TextListBefore = ""
        Me.txtPIWItemGrp.TextListHeight = 114
        Me.txtPIWItemGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPIWItemGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPIWItemGrp.Visible = False
        '
        'txtTab1Item
        '
        Me.txtTab1Item.BlockMasterType_CodeAllocate = 0
        Me.txtTab1Item.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab1Item.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtTab1Item.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab1Item.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab1Item.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab1Item.Location = New System.Drawing.Point(52, 43)
        Me.txtTab1Item.Name = "txtTab1Item"
        Me.txtTab1Item.Size = New System.Drawing.Size(249, 22)
        Me.txtTab1Item.TabIndex = 4
        Me.txtTab1Item.TextControl = ""
        Me.txtTab1Item.TextGridListName = ""
        Me.txtTab1Item.TextListBefore = ""
        Me.txtTab1Item.TextListHeight = 114
        Me.txtTab1Item.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Item.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(13, 96)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(20, 16)
        Me.Label18.TabIndex = 15393
        Me.Label18.Text = "---"
        '
        'lblLastSave1
        '
        Me.lblLastSave1.AutoSize = True
        Me.lblLastSave1.BackColor = System.Drawing.Color.Transparent
        Me.lblLastSave1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastSave1.ForeColor = System.Drawing.Color.Magenta
        Me.lblLastSave1.Location = New System.Drawing.Point(9, 496)
        Me.lblLastSave1.Name = "lblLastSave1"
        Me.lblLastSave1.Size = New System.Drawing.Size(76, 16)
        Me.lblLastSave1.TabIndex = 15392
        Me.lblLastSave1.Text = "(Last Save)"
        Me.lblLastSave1.Visible = False
        '
        'txtTab1SubPrice
        '
        Me.txtTab1SubPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1SubPrice.Location = New System.Drawing.Point(763, 43)
        Me.txtTab1SubPrice.Name = "txtTab1SubPrice"
        Me.txtTab1SubPrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab1SubPrice.TabIndex = 9
        Me.txtTab1SubPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1SubPrice.TextControl = "0.00"
        Me.txtTab1SubPrice.TextDecimalLen = 2
        Me.txtTab1SubPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1SubPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1SubPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1SubPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1SubPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab1SubPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1SubPrice.TextMaxLength = 0
        Me.txtTab1SubPrice.TextPasswordChar = Nothing
        '
        'lblSubPrice1
        '
        Me.lblSubPrice1.AutoSize = True
        Me.lblSubPrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubPrice1.Location = New System.Drawing.Point(692, 46)
        Me.lblSubPrice1.Name = "lblSubPrice1"
        Me.lblSubPrice1.Size = New System.Drawing.Size(66, 16)
        Me.lblSubPrice1.TabIndex = 15283
        Me.lblSubPrice1.Text = "Sub Price"
        '
        'txtTab1AltPrice
        '
        Me.txtTab1AltPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1AltPrice.Location = New System.Drawing.Point(624, 43)
        Me.txtTab1AltPrice.Name = "txtTab1AltPrice"
        Me.txtTab1AltPrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab1AltPrice.TabIndex = 8
        Me.txtTab1AltPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1AltPrice.TextControl = "0.00"
        Me.txtTab1AltPrice.TextDecimalLen = 2
        Me.txtTab1AltPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1AltPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1AltPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1AltPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1AltPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab1AltPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1AltPrice.TextMaxLength = 0
        Me.txtTab1AltPrice.TextPasswordChar = Nothing
        '
        'lblAltPrice1
        '
        Me.lblAltPrice1.AutoSize = True
        Me.lblAltPrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltPrice1.Location = New System.Drawing.Point(561, 46)
        Me.lblAltPrice1.Name = "lblAltPrice1"
        Me.lblAltPrice1.Size = New System.Drawing.Size(57, 16)
        Me.lblAltPrice1.TabIndex = 15281
        Me.lblAltPrice1.Text = "Alt Price"
        '
        'txtTab1Discount
        '
        Me.txtTab1Discount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1Discount.Location = New System.Drawing.Point(383, 71)
        Me.txtTab1Discount.Name = "txtTab1Discount"
        Me.txtTab1Discount.Size = New System.Drawing.Size(104, 22)
        Me.txtTab1Discount.TabIndex = 10
        Me.txtTab1Discount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1Discount.TextControl = "0+0+0+0+0"
        Me.txtTab1Discount.TextDecimalLen = 2
        Me.txtTab1Discount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Discount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1Discount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1Discount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1Discount.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtTab1Discount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1Discount.TextMaxLength = 0
        Me.txtTab1Discount.TextPasswordChar = Nothing
        '
        'txtTab1Markup
        '
        Me.txtTab1Markup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1Markup.Location = New System.Drawing.Point(595, 71)
        Me.txtTab1Markup.Name = "txtTab1Markup"
        Me.txtTab1Markup.Size = New System.Drawing.Size(104, 22)
        Me.txtTab1Markup.TabIndex = 11
        Me.txtTab1Markup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1Markup.TextControl = "0+0+0+0+0"
        Me.txtTab1Markup.TextDecimalLen = 2
        Me.txtTab1Markup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Markup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1Markup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1Markup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1Markup.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtTab1Markup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1Markup.TextMaxLength = 0
        Me.txtTab1Markup.TextPasswordChar = Nothing
        '
        'txtTab1Notional
        '
        Me.txtTab1Notional.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1Notional.Location = New System.Drawing.Point(763, 71)
        Me.txtTab1Notional.Name = "txtTab1Notional"
        Me.txtTab1Notional.Size = New System.Drawing.Size(62, 22)
        Me.txtTab1Notional.TabIndex = 12
        Me.txtTab1Notional.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1Notional.TextControl = "0.00"
        Me.txtTab1Notional.TextDecimalLen = 2
        Me.txtTab1Notional.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Notional.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1Notional.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1Notional.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1Notional.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab1Notional.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1Notional.TextMaxLength = 0
        Me.txtTab1Notional.TextPasswordChar = Nothing
        '
        'cmdTab1Down
        '
        Me.cmdTab1Down.Image = CType(resources.GetObject("cmdTab1Down.Image"), System.Drawing.Image)
        Me.cmdTab1Down.Location = New System.Drawing.Point(1080, 16)
        Me.cmdTab1Down.Name = "cmdTab1Down"
        Me.cmdTab1Down.Size = New System.Drawing.Size(44, 50)
        Me.cmdTab1Down.TabIndex = 14
        Me.cmdTab1Down.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(480, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(132, 16)
        Me.Label30.TabIndex = 15277
        Me.Label30.Text = "Load Item List as Per"
        '
        'lblNotional1
        '
        Me.lblNotional1.AutoSize = True
        Me.lblNotional1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotional1.Location = New System.Drawing.Point(699, 74)
        Me.lblNotional1.Name = "lblNotional1"
        Me.lblNotional1.Size = New System.Drawing.Size(58, 16)
        Me.lblNotional1.TabIndex = 15276
        Me.lblNotional1.Text = "Notional"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1017, 493)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 16
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtTab1Date
        '
        Me.txtTab1Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1Date.Location = New System.Drawing.Point(52, 15)
        Me.txtTab1Date.Name = "txtTab1Date"
        Me.txtTab1Date.Size = New System.Drawing.Size(84, 22)
        Me.txtTab1Date.TabIndex = 0
        Me.txtTab1Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1Date.TextControl = "03-06-2019"
        Me.txtTab1Date.TextDecimalLen = 2
        Me.txtTab1Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1Date.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtTab1Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1Date.TextMaxLength = 0
        Me.txtTab1Date.TextPasswordChar = Nothing
        '
        'txtTab1MRP
        '
        Me.txtTab1MRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1MRP.Location = New System.Drawing.Point(346, 43)
        Me.txtTab1MRP.Name = "txtTab1MRP"
        Me.txtTab1MRP.Size = New System.Drawing.Size(62, 22)
        Me.txtTab1MRP.TabIndex = 5
        Me.txtTab1MRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1MRP.TextControl = "0.00"
        Me.txtTab1MRP.TextDecimalLen = 2
        Me.txtTab1MRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1MRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1MRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1MRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1MRP.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab1MRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1MRP.TextMaxLength = 0
        Me.txtTab1MRP.TextPasswordChar = Nothing
        '
        'txtTab1SalePrice
        '
        Me.txtTab1SalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1SalePrice.Location = New System.Drawing.Point(493, 43)
        Me.txtTab1SalePrice.Name = "txtTab1SalePrice"
        Me.txtTab1SalePrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab1SalePrice.TabIndex = 6
        Me.txtTab1SalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1SalePrice.TextControl = "0.00"
        Me.txtTab1SalePrice.TextDecimalLen = 2
        Me.txtTab1SalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1SalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1SalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1SalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1SalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab1SalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1SalePrice.TextMaxLength = 0
        Me.txtTab1SalePrice.TextPasswordChar = Nothing
        '
        'lblMarkup1
        '
        Me.lblMarkup1.AutoSize = True
        Me.lblMarkup1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkup1.Location = New System.Drawing.Point(494, 74)
        Me.lblMarkup1.Name = "lblMarkup1"
        Me.lblMarkup1.Size = New System.Drawing.Size(95, 16)
        Me.lblMarkup1.TabIndex = 15269
        Me.lblMarkup1.Text = "Comp. Markup"
        '
        'lblMrp1
        '
        Me.lblMrp1.AutoSize = True
        Me.lblMrp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMrp1.Location = New System.Drawing.Point(302, 46)
        Me.lblMrp1.Name = "lblMrp1"
        Me.lblMrp1.Size = New System.Drawing.Size(38, 16)
        Me.lblMrp1.TabIndex = 15267
        Me.lblMrp1.Text = "MRP"
        '
        'lblMainPrice1
        '
        Me.lblMainPrice1.AutoSize = True
        Me.lblMainPrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice1.Location = New System.Drawing.Point(410, 46)
        Me.lblMainPrice1.Name = "lblMainPrice1"
        Me.lblMainPrice1.Size = New System.Drawing.Size(77, 16)
        Me.lblMainPrice1.TabIndex = 15265
        Me.lblMainPrice1.Text = "Sales Price"
        '
        'lblCompDisc1
        '
        Me.lblCompDisc1.AutoSize = True
        Me.lblCompDisc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompDisc1.Location = New System.Drawing.Point(300, 74)
        Me.lblCompDisc1.Name = "lblCompDisc1"
        Me.lblCompDisc1.Size = New System.Drawing.Size(77, 16)
        Me.lblCompDisc1.TabIndex = 15263
        Me.lblCompDisc1.Text = "Comp. Disc"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 16)
        Me.Label7.TabIndex = 15261
        Me.Label7.Text = "Date"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 15259
        Me.Label6.Text = "Items"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(134, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 16)
        Me.Label2.TabIndex = 15239
        Me.Label2.Text = "Party"
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(9, 116)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1105, 371)
        Me.KpGridW1.TabIndex = 15
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage2.Controls.Add(Me.txtTab2Party)
        Me.TabPage2.Controls.Add(Me.lblLastSave2)
        Me.TabPage2.Controls.Add(Me.lblSubPrice2)
        Me.TabPage2.Controls.Add(Me.lblAltPrice2)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.lblNotional2)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.Button13)
        Me.TabPage2.Controls.Add(Me.lblMarkup2)
        Me.TabPage2.Controls.Add(Me.lblMrp2)
        Me.TabPage2.Controls.Add(Me.lblMainPrice2)
        Me.TabPage2.Controls.Add(Me.lblCompDisc2)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.txtTab2SubPrice)
        Me.TabPage2.Controls.Add(Me.txtTab2AltPrice)
        Me.TabPage2.Controls.Add(Me.txtTab2ItemGrp)
        Me.TabPage2.Controls.Add(Me.txtTab2Notional)
        Me.TabPage2.Controls.Add(Me.txtTab2Date)
        Me.TabPage2.Controls.Add(Me.txtTab2MRP)
        Me.TabPage2.Controls.Add(Me.txtTab2SalePrice)
        Me.TabPage2.Controls.Add(Me.txtTab2Discount)
        Me.TabPage2.Controls.Add(Me.txtTab2Markup)
        Me.TabPage2.Controls.Add(Me.KpGridW2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Party/Item Group Wise"
        '
        'txtTab2Party
        '
        Me.txtTab2Party.BlockMasterType_CodeAllocate = 0
        Me.txtTab2Party.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab2Party.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtTab2Party.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab2Party.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab2Party.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab2Party.Location = New System.Drawing.Point(197, 6)
        Me.txtTab2Party.Name = "txtTab2Party"
        Me.txtTab2Party.Size = New System.Drawing.Size(378, 22)
        Me.txtTab2Party.TabIndex = 1
        Me.txtTab2Party.TextControl = ""
        Me.txtTab2Party.TextGridListName = ""
        Me.txtTab2Party.TextListBefore = ""
        Me.txtTab2Party.TextListHeight = 114
        Me.txtTab2Party.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2Party.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'lblLastSave2
        '
        Me.lblLastSave2.AutoSize = True
        Me.lblLastSave2.BackColor = System.Drawing.Color.Transparent
        Me.lblLastSave2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastSave2.ForeColor = System.Drawing.Color.Magenta
        Me.lblLastSave2.Location = New System.Drawing.Point(8, 481)
        Me.lblLastSave2.Name = "lblLastSave2"
        Me.lblLastSave2.Size = New System.Drawing.Size(76, 16)
        Me.lblLastSave2.TabIndex = 15392
        Me.lblLastSave2.Text = "(Last Save)"
        Me.lblLastSave2.Visible = False
        '
        'lblSubPrice2
        '
        Me.lblSubPrice2.AutoSize = True
        Me.lblSubPrice2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubPrice2.Location = New System.Drawing.Point(713, 34)
        Me.lblSubPrice2.Name = "lblSubPrice2"
        Me.lblSubPrice2.Size = New System.Drawing.Size(92, 16)
        Me.lblSubPrice2.TabIndex = 15320
        Me.lblSubPrice2.Text = "Sub Unit Price"
        '
        'lblAltPrice2
        '
        Me.lblAltPrice2.AutoSize = True
        Me.lblAltPrice2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltPrice2.Location = New System.Drawing.Point(546, 37)
        Me.lblAltPrice2.Name = "lblAltPrice2"
        Me.lblAltPrice2.Size = New System.Drawing.Size(83, 16)
        Me.lblAltPrice2.TabIndex = 15319
        Me.lblAltPrice2.Text = "Alt Unit Price"
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(1072, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(44, 50)
        Me.Button6.TabIndex = 11
        Me.Button6.UseVisualStyleBackColor = True
        '
        'lblNotional2
        '
        Me.lblNotional2.AutoSize = True
        Me.lblNotional2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotional2.Location = New System.Drawing.Point(654, 64)
        Me.lblNotional2.Name = "lblNotional2"
        Me.lblNotional2.Size = New System.Drawing.Size(58, 16)
        Me.lblNotional2.TabIndex = 15314
        Me.lblNotional2.Text = "Notional"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(9, 512)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 15311
        Me.Button12.Text = "<<= Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(963, 512)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(93, 23)
        Me.Button13.TabIndex = 13
        Me.Button13.Text = "Next =>>"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'lblMarkup2
        '
        Me.lblMarkup2.AutoSize = True
        Me.lblMarkup2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkup2.Location = New System.Drawing.Point(443, 64)
        Me.lblMarkup2.Name = "lblMarkup2"
        Me.lblMarkup2.Size = New System.Drawing.Size(95, 16)
        Me.lblMarkup2.TabIndex = 15301
        Me.lblMarkup2.Text = "Comp. Markup"
        '
        'lblMrp2
        '
        Me.lblMrp2.AutoSize = True
        Me.lblMrp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMrp2.Location = New System.Drawing.Point(247, 37)
        Me.lblMrp2.Name = "lblMrp2"
        Me.lblMrp2.Size = New System.Drawing.Size(38, 16)
        Me.lblMrp2.TabIndex = 15299
        Me.lblMrp2.Text = "MRP"
        '
        'lblMainPrice2
        '
        Me.lblMainPrice2.AutoSize = True
        Me.lblMainPrice2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice2.Location = New System.Drawing.Point(371, 37)
        Me.lblMainPrice2.Name = "lblMainPrice2"
        Me.lblMainPrice2.Size = New System.Drawing.Size(77, 16)
        Me.lblMainPrice2.TabIndex = 15297
        Me.lblMainPrice2.Text = "Sales Price"
        '
        'lblCompDisc2
        '
        Me.lblCompDisc2.AutoSize = True
        Me.lblCompDisc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompDisc2.Location = New System.Drawing.Point(250, 66)
        Me.lblCompDisc2.Name = "lblCompDisc2"
        Me.lblCompDisc2.Size = New System.Drawing.Size(77, 16)
        Me.lblCompDisc2.TabIndex = 15295
        Me.lblCompDisc2.Text = "Comp. Disc"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 16)
        Me.Label27.TabIndex = 15293
        Me.Label27.Text = "Date"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(3, 36)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(73, 16)
        Me.Label28.TabIndex = 15291
        Me.Label28.Text = "Item Group"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(152, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 16)
        Me.Label1.TabIndex = 15241
        Me.Label1.Text = "Party"
        '
        'txtTab2SubPrice
        '
        Me.txtTab2SubPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2SubPrice.Location = New System.Drawing.Point(811, 31)
        Me.txtTab2SubPrice.Name = "txtTab2SubPrice"
        Me.txtTab2SubPrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab2SubPrice.TabIndex = 7
        Me.txtTab2SubPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2SubPrice.TextControl = "0.00"
        Me.txtTab2SubPrice.TextDecimalLen = 2
        Me.txtTab2SubPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2SubPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2SubPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2SubPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2SubPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab2SubPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2SubPrice.TextMaxLength = 0
        Me.txtTab2SubPrice.TextPasswordChar = Nothing
        '
        'txtTab2AltPrice
        '
        Me.txtTab2AltPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2AltPrice.Location = New System.Drawing.Point(635, 34)
        Me.txtTab2AltPrice.Name = "txtTab2AltPrice"
        Me.txtTab2AltPrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab2AltPrice.TabIndex = 6
        Me.txtTab2AltPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2AltPrice.TextControl = "0.00"
        Me.txtTab2AltPrice.TextDecimalLen = 2
        Me.txtTab2AltPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2AltPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2AltPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2AltPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2AltPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab2AltPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2AltPrice.TextMaxLength = 0
        Me.txtTab2AltPrice.TextPasswordChar = Nothing
        '
        'txtTab2ItemGrp
        '
        Me.txtTab2ItemGrp.BlockMasterType_CodeAllocate = 0
        Me.txtTab2ItemGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab2ItemGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtTab2ItemGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab2ItemGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab2ItemGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab2ItemGrp.Location = New System.Drawing.Point(78, 34)
        Me.txtTab2ItemGrp.Name = "txtTab2ItemGrp"
        Me.txtTab2ItemGrp.Size = New System.Drawing.Size(163, 22)
        Me.txtTab2ItemGrp.TabIndex = 2
        Me.txtTab2ItemGrp.TextControl = ""
        Me.txtTab2ItemGrp.TextGridListName = ""
        Me.txtTab2ItemGrp.TextListBefore = ""
        Me.txtTab2ItemGrp.TextListHeight = 114
        Me.txtTab2ItemGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2ItemGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab2Notional
        '
        Me.txtTab2Notional.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2Notional.Location = New System.Drawing.Point(718, 61)
        Me.txtTab2Notional.Name = "txtTab2Notional"
        Me.txtTab2Notional.Size = New System.Drawing.Size(62, 22)
        Me.txtTab2Notional.TabIndex = 10
        Me.txtTab2Notional.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2Notional.TextControl = "0.00"
        Me.txtTab2Notional.TextDecimalLen = 2
        Me.txtTab2Notional.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2Notional.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2Notional.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2Notional.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2Notional.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab2Notional.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2Notional.TextMaxLength = 0
        Me.txtTab2Notional.TextPasswordChar = Nothing
        '
        'txtTab2Date
        '
        Me.txtTab2Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2Date.Location = New System.Drawing.Point(53, 6)
        Me.txtTab2Date.Name = "txtTab2Date"
        Me.txtTab2Date.Size = New System.Drawing.Size(93, 22)
        Me.txtTab2Date.TabIndex = 0
        Me.txtTab2Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2Date.TextControl = "03-06-2019"
        Me.txtTab2Date.TextDecimalLen = 2
        Me.txtTab2Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2Date.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtTab2Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2Date.TextMaxLength = 0
        Me.txtTab2Date.TextPasswordChar = Nothing
        '
        'txtTab2MRP
        '
        Me.txtTab2MRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2MRP.Location = New System.Drawing.Point(290, 34)
        Me.txtTab2MRP.Name = "txtTab2MRP"
        Me.txtTab2MRP.Size = New System.Drawing.Size(75, 22)
        Me.txtTab2MRP.TabIndex = 3
        Me.txtTab2MRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2MRP.TextControl = "0.00"
        Me.txtTab2MRP.TextDecimalLen = 2
        Me.txtTab2MRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2MRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2MRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2MRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2MRP.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab2MRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2MRP.TextMaxLength = 0
        Me.txtTab2MRP.TextPasswordChar = Nothing
        '
        'txtTab2SalePrice
        '
        Me.txtTab2SalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2SalePrice.Location = New System.Drawing.Point(453, 34)
        Me.txtTab2SalePrice.Name = "txtTab2SalePrice"
        Me.txtTab2SalePrice.Size = New System.Drawing.Size(71, 22)
        Me.txtTab2SalePrice.TabIndex = 4
        Me.txtTab2SalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2SalePrice.TextControl = "0.00"
        Me.txtTab2SalePrice.TextDecimalLen = 2
        Me.txtTab2SalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2SalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2SalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2SalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2SalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab2SalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2SalePrice.TextMaxLength = 0
        Me.txtTab2SalePrice.TextPasswordChar = Nothing
        '
        'txtTab2Discount
        '
        Me.txtTab2Discount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2Discount.Location = New System.Drawing.Point(333, 62)
        Me.txtTab2Discount.Name = "txtTab2Discount"
        Me.txtTab2Discount.Size = New System.Drawing.Size(104, 22)
        Me.txtTab2Discount.TabIndex = 8
        Me.txtTab2Discount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2Discount.TextControl = "0+0+0+0+0"
        Me.txtTab2Discount.TextDecimalLen = 2
        Me.txtTab2Discount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2Discount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2Discount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2Discount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2Discount.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtTab2Discount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2Discount.TextMaxLength = 0
        Me.txtTab2Discount.TextPasswordChar = Nothing
        '
        'txtTab2Markup
        '
        Me.txtTab2Markup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2Markup.Location = New System.Drawing.Point(544, 61)
        Me.txtTab2Markup.Name = "txtTab2Markup"
        Me.txtTab2Markup.Size = New System.Drawing.Size(104, 22)
        Me.txtTab2Markup.TabIndex = 9
        Me.txtTab2Markup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2Markup.TextControl = "0+0+0+0+0"
        Me.txtTab2Markup.TextDecimalLen = 2
        Me.txtTab2Markup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2Markup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2Markup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2Markup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2Markup.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtTab2Markup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2Markup.TextMaxLength = 0
        Me.txtTab2Markup.TextPasswordChar = Nothing
        '
        'KpGridW2
        '
        Me.KpGridW2.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW2.Location = New System.Drawing.Point(11, 117)
        Me.KpGridW2.Name = "KpGridW2"
        Me.KpGridW2.Size = New System.Drawing.Size(1105, 361)
        Me.KpGridW2.TabIndex = 12
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.txtTab3ItemGrp)
        Me.TabPage3.Controls.Add(Me.txtTab3ListPer)
        Me.TabPage3.Controls.Add(Me.txtTab3Party)
        Me.TabPage3.Controls.Add(Me.lblLastSave3)
        Me.TabPage3.Controls.Add(Me.lblSubPrice3)
        Me.TabPage3.Controls.Add(Me.lblAltPrice3)
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.lblNotional3)
        Me.TabPage3.Controls.Add(Me.lblMarkup3)
        Me.TabPage3.Controls.Add(Me.lblMrp3)
        Me.TabPage3.Controls.Add(Me.lblMainPrice3)
        Me.TabPage3.Controls.Add(Me.lblCompDisc3)
        Me.TabPage3.Controls.Add(Me.Label32)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.txtTab3SubPrice)
        Me.TabPage3.Controls.Add(Me.txtTab3AltPrice)
        Me.TabPage3.Controls.Add(Me.txtTab3Items)
        Me.TabPage3.Controls.Add(Me.txtTab3Discount)
        Me.TabPage3.Controls.Add(Me.txtTab3Markup)
        Me.TabPage3.Controls.Add(Me.txtTab3Notional)
        Me.TabPage3.Controls.Add(Me.txtTab3MRP)
        Me.TabPage3.Controls.Add(Me.txtTab3SalePrice)
        Me.TabPage3.Controls.Add(Me.txtTab3Date)
        Me.TabPage3.Controls.Add(Me.KpGridW3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Party Group/Item Wise"
        '
        'txtTab3ItemGrp
        '
        Me.txtTab3ItemGrp.BlockMasterType_CodeAllocate = 0
        Me.txtTab3ItemGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab3ItemGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtTab3ItemGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab3ItemGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab3ItemGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab3ItemGrp.Location = New System.Drawing.Point(750, 13)
        Me.txtTab3ItemGrp.Name = "txtTab3ItemGrp"
        Me.txtTab3ItemGrp.Size = New System.Drawing.Size(324, 22)
        Me.txtTab3ItemGrp.TabIndex = 3
        Me.txtTab3ItemGrp.TextControl = ""
        Me.txtTab3ItemGrp.TextGridListName = ""
        Me.txtTab3ItemGrp.TextListBefore = ""
        Me.txtTab3ItemGrp.TextListHeight = 114
        Me.txtTab3ItemGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3ItemGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTab3ItemGrp.Visible = False
        '
        'txtTab3ListPer
        '
        Me.txtTab3ListPer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab3ListPer.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTab3ListPer.Location = New System.Drawing.Point(628, 13)
        Me.txtTab3ListPer.Name = "txtTab3ListPer"
        Me.txtTab3ListPer.Size = New System.Drawing.Size(116, 23)
        Me.txtTab3ListPer.TabIndex = 2
        Me.txtTab3ListPer.TextControl = "All Items"
        Me.txtTab3ListPer.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTab3ListPer.TextListHeight = 114
        '
        'txtTab3Party
        '
        Me.txtTab3Party.BlockMasterType_CodeAllocate = 0
        Me.txtTab3Party.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab3Party.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.txtTab3Party.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab3Party.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab3Party.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab3Party.Location = New System.Drawing.Point(214, 14)
        Me.txtTab3Party.Name = "txtTab3Party"
        Me.txtTab3Party.Size = New System.Drawing.Size(263, 22)
        Me.txtTab3Party.TabIndex = 1
        Me.txtTab3Party.TextControl = ""
        Me.txtTab3Party.TextGridListName = ""
        Me.txtTab3Party.TextListBefore = ""
        Me.txtTab3Party.TextListHeight = 114
        Me.txtTab3Party.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Party.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'lblLastSave3
        '
        Me.lblLastSave3.AutoSize = True
        Me.lblLastSave3.BackColor = System.Drawing.Color.Transparent
        Me.lblLastSave3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastSave3.ForeColor = System.Drawing.Color.Magenta
        Me.lblLastSave3.Location = New System.Drawing.Point(9, 494)
        Me.lblLastSave3.Name = "lblLastSave3"
        Me.lblLastSave3.Size = New System.Drawing.Size(76, 16)
        Me.lblLastSave3.TabIndex = 15392
        Me.lblLastSave3.Text = "(Last Save)"
        Me.lblLastSave3.Visible = False
        '
        'lblSubPrice3
        '
        Me.lblSubPrice3.AutoSize = True
        Me.lblSubPrice3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubPrice3.Location = New System.Drawing.Point(741, 42)
        Me.lblSubPrice3.Name = "lblSubPrice3"
        Me.lblSubPrice3.Size = New System.Drawing.Size(92, 16)
        Me.lblSubPrice3.TabIndex = 15313
        Me.lblSubPrice3.Text = "Sub Unit Price"
        '
        'lblAltPrice3
        '
        Me.lblAltPrice3.AutoSize = True
        Me.lblAltPrice3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltPrice3.Location = New System.Drawing.Point(574, 45)
        Me.lblAltPrice3.Name = "lblAltPrice3"
        Me.lblAltPrice3.Size = New System.Drawing.Size(83, 16)
        Me.lblAltPrice3.TabIndex = 15312
        Me.lblAltPrice3.Text = "Alt Unit Price"
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(1073, 14)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(44, 50)
        Me.Button7.TabIndex = 14
        Me.Button7.UseVisualStyleBackColor = True
        '
        'lblNotional3
        '
        Me.lblNotional3.AutoSize = True
        Me.lblNotional3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotional3.Location = New System.Drawing.Point(692, 73)
        Me.lblNotional3.Name = "lblNotional3"
        Me.lblNotional3.Size = New System.Drawing.Size(58, 16)
        Me.lblNotional3.TabIndex = 15307
        Me.lblNotional3.Text = "Notional"
        '
        'lblMarkup3
        '
        Me.lblMarkup3.AutoSize = True
        Me.lblMarkup3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkup3.Location = New System.Drawing.Point(487, 73)
        Me.lblMarkup3.Name = "lblMarkup3"
        Me.lblMarkup3.Size = New System.Drawing.Size(95, 16)
        Me.lblMarkup3.TabIndex = 15306
        Me.lblMarkup3.Text = "Comp. Markup"
        '
        'lblMrp3
        '
        Me.lblMrp3.AutoSize = True
        Me.lblMrp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMrp3.Location = New System.Drawing.Point(295, 45)
        Me.lblMrp3.Name = "lblMrp3"
        Me.lblMrp3.Size = New System.Drawing.Size(38, 16)
        Me.lblMrp3.TabIndex = 15305
        Me.lblMrp3.Text = "MRP"
        '
        'lblMainPrice3
        '
        Me.lblMainPrice3.AutoSize = True
        Me.lblMainPrice3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice3.Location = New System.Drawing.Point(403, 45)
        Me.lblMainPrice3.Name = "lblMainPrice3"
        Me.lblMainPrice3.Size = New System.Drawing.Size(77, 16)
        Me.lblMainPrice3.TabIndex = 15304
        Me.lblMainPrice3.Text = "Sales Price"
        '
        'lblCompDisc3
        '
        Me.lblCompDisc3.AutoSize = True
        Me.lblCompDisc3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompDisc3.Location = New System.Drawing.Point(293, 73)
        Me.lblCompDisc3.Name = "lblCompDisc3"
        Me.lblCompDisc3.Size = New System.Drawing.Size(77, 16)
        Me.lblCompDisc3.TabIndex = 15303
        Me.lblCompDisc3.Text = "Comp. Disc"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 42)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(40, 16)
        Me.Label32.TabIndex = 15302
        Me.Label32.Text = "Items"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(483, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 16)
        Me.Label5.TabIndex = 15294
        Me.Label5.Text = "Load Item List as Per"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 16)
        Me.Label16.TabIndex = 15293
        Me.Label16.Text = "Date"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(129, 15)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(79, 16)
        Me.Label33.TabIndex = 15291
        Me.Label33.Text = "Party Group"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(9, 513)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 15283
        Me.Button1.Text = "<<= Back"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(965, 513)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "Next =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtTab3SubPrice
        '
        Me.txtTab3SubPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3SubPrice.Location = New System.Drawing.Point(839, 39)
        Me.txtTab3SubPrice.Name = "txtTab3SubPrice"
        Me.txtTab3SubPrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab3SubPrice.TabIndex = 9
        Me.txtTab3SubPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3SubPrice.TextControl = "0.00"
        Me.txtTab3SubPrice.TextDecimalLen = 2
        Me.txtTab3SubPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3SubPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3SubPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3SubPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3SubPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab3SubPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3SubPrice.TextMaxLength = 0
        Me.txtTab3SubPrice.TextPasswordChar = Nothing
        '
        'txtTab3AltPrice
        '
        Me.txtTab3AltPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3AltPrice.Location = New System.Drawing.Point(663, 42)
        Me.txtTab3AltPrice.Name = "txtTab3AltPrice"
        Me.txtTab3AltPrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab3AltPrice.TabIndex = 8
        Me.txtTab3AltPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3AltPrice.TextControl = "0.00"
        Me.txtTab3AltPrice.TextDecimalLen = 2
        Me.txtTab3AltPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3AltPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3AltPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3AltPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3AltPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab3AltPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3AltPrice.TextMaxLength = 0
        Me.txtTab3AltPrice.TextPasswordChar = Nothing
        '
        'txtTab3Items
        '
        Me.txtTab3Items.BlockMasterType_CodeAllocate = 0
        Me.txtTab3Items.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab3Items.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtTab3Items.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab3Items.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab3Items.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab3Items.Location = New System.Drawing.Point(45, 42)
        Me.txtTab3Items.Name = "txtTab3Items"
        Me.txtTab3Items.Size = New System.Drawing.Size(249, 22)
        Me.txtTab3Items.TabIndex = 4
        Me.txtTab3Items.TextControl = ""
        Me.txtTab3Items.TextGridListName = ""
        Me.txtTab3Items.TextListBefore = ""
        Me.txtTab3Items.TextListHeight = 114
        Me.txtTab3Items.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Items.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab3Discount
        '
        Me.txtTab3Discount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3Discount.Location = New System.Drawing.Point(376, 70)
        Me.txtTab3Discount.Name = "txtTab3Discount"
        Me.txtTab3Discount.Size = New System.Drawing.Size(104, 22)
        Me.txtTab3Discount.TabIndex = 10
        Me.txtTab3Discount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3Discount.TextControl = "0+0+0+0+0"
        Me.txtTab3Discount.TextDecimalLen = 2
        Me.txtTab3Discount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Discount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3Discount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3Discount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3Discount.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtTab3Discount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3Discount.TextMaxLength = 0
        Me.txtTab3Discount.TextPasswordChar = Nothing
        '
        'txtTab3Markup
        '
        Me.txtTab3Markup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3Markup.Location = New System.Drawing.Point(588, 70)
        Me.txtTab3Markup.Name = "txtTab3Markup"
        Me.txtTab3Markup.Size = New System.Drawing.Size(104, 22)
        Me.txtTab3Markup.TabIndex = 11
        Me.txtTab3Markup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3Markup.TextControl = "0+0+0+0+0"
        Me.txtTab3Markup.TextDecimalLen = 2
        Me.txtTab3Markup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Markup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3Markup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3Markup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3Markup.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtTab3Markup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3Markup.TextMaxLength = 0
        Me.txtTab3Markup.TextPasswordChar = Nothing
        '
        'txtTab3Notional
        '
        Me.txtTab3Notional.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3Notional.Location = New System.Drawing.Point(756, 70)
        Me.txtTab3Notional.Name = "txtTab3Notional"
        Me.txtTab3Notional.Size = New System.Drawing.Size(62, 22)
        Me.txtTab3Notional.TabIndex = 12
        Me.txtTab3Notional.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3Notional.TextControl = "0.00"
        Me.txtTab3Notional.TextDecimalLen = 2
        Me.txtTab3Notional.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Notional.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3Notional.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3Notional.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3Notional.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab3Notional.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3Notional.TextMaxLength = 0
        Me.txtTab3Notional.TextPasswordChar = Nothing
        '
        'txtTab3MRP
        '
        Me.txtTab3MRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3MRP.Location = New System.Drawing.Point(339, 42)
        Me.txtTab3MRP.Name = "txtTab3MRP"
        Me.txtTab3MRP.Size = New System.Drawing.Size(62, 22)
        Me.txtTab3MRP.TabIndex = 5
        Me.txtTab3MRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3MRP.TextControl = "0.00"
        Me.txtTab3MRP.TextDecimalLen = 2
        Me.txtTab3MRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3MRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3MRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3MRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3MRP.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab3MRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3MRP.TextMaxLength = 0
        Me.txtTab3MRP.TextPasswordChar = Nothing
        '
        'txtTab3SalePrice
        '
        Me.txtTab3SalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3SalePrice.Location = New System.Drawing.Point(486, 42)
        Me.txtTab3SalePrice.Name = "txtTab3SalePrice"
        Me.txtTab3SalePrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab3SalePrice.TabIndex = 6
        Me.txtTab3SalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3SalePrice.TextControl = "0.00"
        Me.txtTab3SalePrice.TextDecimalLen = 2
        Me.txtTab3SalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3SalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3SalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3SalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3SalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab3SalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3SalePrice.TextMaxLength = 0
        Me.txtTab3SalePrice.TextPasswordChar = Nothing
        '
        'txtTab3Date
        '
        Me.txtTab3Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3Date.Location = New System.Drawing.Point(45, 13)
        Me.txtTab3Date.Name = "txtTab3Date"
        Me.txtTab3Date.Size = New System.Drawing.Size(84, 22)
        Me.txtTab3Date.TabIndex = 0
        Me.txtTab3Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3Date.TextControl = "03-06-2019"
        Me.txtTab3Date.TextDecimalLen = 2
        Me.txtTab3Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3Date.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtTab3Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3Date.TextMaxLength = 0
        Me.txtTab3Date.TextPasswordChar = Nothing
        '
        'KpGridW3
        '
        Me.KpGridW3.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW3.Location = New System.Drawing.Point(12, 110)
        Me.KpGridW3.Name = "KpGridW3"
        Me.KpGridW3.Size = New System.Drawing.Size(1105, 376)
        Me.KpGridW3.TabIndex = 15
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage4.Controls.Add(Me.txtTab4PartyGrp)
        Me.TabPage4.Controls.Add(Me.lblLastSave4)
        Me.TabPage4.Controls.Add(Me.lblSubPrice4)
        Me.TabPage4.Controls.Add(Me.lblAltPrice4)
        Me.TabPage4.Controls.Add(Me.Button8)
        Me.TabPage4.Controls.Add(Me.lblNotional4)
        Me.TabPage4.Controls.Add(Me.lblMarkup4)
        Me.TabPage4.Controls.Add(Me.lblMrp4)
        Me.TabPage4.Controls.Add(Me.lblMainPrice4)
        Me.TabPage4.Controls.Add(Me.lblCompDisc4)
        Me.TabPage4.Controls.Add(Me.Button4)
        Me.TabPage4.Controls.Add(Me.Button5)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.txtTab4SubPrice)
        Me.TabPage4.Controls.Add(Me.txtTab4AltPrice)
        Me.TabPage4.Controls.Add(Me.txtTab4ItemGrp)
        Me.TabPage4.Controls.Add(Me.txtTab4Discount)
        Me.TabPage4.Controls.Add(Me.txtTab4Markup)
        Me.TabPage4.Controls.Add(Me.txtTab4Notional)
        Me.TabPage4.Controls.Add(Me.txtTab4MRP)
        Me.TabPage4.Controls.Add(Me.txtTab4SalePrice)
        Me.TabPage4.Controls.Add(Me.txtTab4Date)
        Me.TabPage4.Controls.Add(Me.KpGridW4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Party Group/Item Group"
        '
        'txtTab4PartyGrp
        '
        Me.txtTab4PartyGrp.BlockMasterType_CodeAllocate = 0
        Me.txtTab4PartyGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab4PartyGrp.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.txtTab4PartyGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab4PartyGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab4PartyGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab4PartyGrp.Location = New System.Drawing.Point(245, 5)
        Me.txtTab4PartyGrp.Name = "txtTab4PartyGrp"
        Me.txtTab4PartyGrp.Size = New System.Drawing.Size(360, 22)
        Me.txtTab4PartyGrp.TabIndex = 1
        Me.txtTab4PartyGrp.TextControl = ""
        Me.txtTab4PartyGrp.TextGridListName = ""
        Me.txtTab4PartyGrp.TextListBefore = ""
        Me.txtTab4PartyGrp.TextListHeight = 114
        Me.txtTab4PartyGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4PartyGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'lblLastSave4
        '
        Me.lblLastSave4.AutoSize = True
        Me.lblLastSave4.BackColor = System.Drawing.Color.Transparent
        Me.lblLastSave4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastSave4.ForeColor = System.Drawing.Color.Magenta
        Me.lblLastSave4.Location = New System.Drawing.Point(5, 490)
        Me.lblLastSave4.Name = "lblLastSave4"
        Me.lblLastSave4.Size = New System.Drawing.Size(76, 16)
        Me.lblLastSave4.TabIndex = 15392
        Me.lblLastSave4.Text = "(Last Save)"
        Me.lblLastSave4.Visible = False
        '
        'lblSubPrice4
        '
        Me.lblSubPrice4.AutoSize = True
        Me.lblSubPrice4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubPrice4.Location = New System.Drawing.Point(720, 33)
        Me.lblSubPrice4.Name = "lblSubPrice4"
        Me.lblSubPrice4.Size = New System.Drawing.Size(92, 16)
        Me.lblSubPrice4.TabIndex = 15332
        Me.lblSubPrice4.Text = "Sub Unit Price"
        '
        'lblAltPrice4
        '
        Me.lblAltPrice4.AutoSize = True
        Me.lblAltPrice4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltPrice4.Location = New System.Drawing.Point(562, 36)
        Me.lblAltPrice4.Name = "lblAltPrice4"
        Me.lblAltPrice4.Size = New System.Drawing.Size(83, 16)
        Me.lblAltPrice4.TabIndex = 15331
        Me.lblAltPrice4.Text = "Alt Unit Price"
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(1064, 33)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(44, 50)
        Me.Button8.TabIndex = 11
        Me.Button8.UseVisualStyleBackColor = True
        '
        'lblNotional4
        '
        Me.lblNotional4.AutoSize = True
        Me.lblNotional4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotional4.Location = New System.Drawing.Point(691, 64)
        Me.lblNotional4.Name = "lblNotional4"
        Me.lblNotional4.Size = New System.Drawing.Size(58, 16)
        Me.lblNotional4.TabIndex = 15326
        Me.lblNotional4.Text = "Notional"
        '
        'lblMarkup4
        '
        Me.lblMarkup4.AutoSize = True
        Me.lblMarkup4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkup4.Location = New System.Drawing.Point(486, 64)
        Me.lblMarkup4.Name = "lblMarkup4"
        Me.lblMarkup4.Size = New System.Drawing.Size(95, 16)
        Me.lblMarkup4.TabIndex = 15325
        Me.lblMarkup4.Text = "Comp. Markup"
        '
        'lblMrp4
        '
        Me.lblMrp4.AutoSize = True
        Me.lblMrp4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMrp4.Location = New System.Drawing.Point(292, 36)
        Me.lblMrp4.Name = "lblMrp4"
        Me.lblMrp4.Size = New System.Drawing.Size(38, 16)
        Me.lblMrp4.TabIndex = 15324
        Me.lblMrp4.Text = "MRP"
        '
        'lblMainPrice4
        '
        Me.lblMainPrice4.AutoSize = True
        Me.lblMainPrice4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice4.Location = New System.Drawing.Point(400, 36)
        Me.lblMainPrice4.Name = "lblMainPrice4"
        Me.lblMainPrice4.Size = New System.Drawing.Size(77, 16)
        Me.lblMainPrice4.TabIndex = 15323
        Me.lblMainPrice4.Text = "Sales Price"
        '
        'lblCompDisc4
        '
        Me.lblCompDisc4.AutoSize = True
        Me.lblCompDisc4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompDisc4.Location = New System.Drawing.Point(292, 64)
        Me.lblCompDisc4.Name = "lblCompDisc4"
        Me.lblCompDisc4.Size = New System.Drawing.Size(77, 16)
        Me.lblCompDisc4.TabIndex = 15322
        Me.lblCompDisc4.Text = "Comp. Disc"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(5, 515)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 15313
        Me.Button4.Text = "<<= Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(967, 515)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 13
        Me.Button5.Text = "Next =>>"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(37, 16)
        Me.Label22.TabIndex = 15281
        Me.Label22.Text = "Date"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(73, 16)
        Me.Label17.TabIndex = 15245
        Me.Label17.Text = "Item Group"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(160, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 16)
        Me.Label4.TabIndex = 15243
        Me.Label4.Text = "Party Group"
        '
        'txtTab4SubPrice
        '
        Me.txtTab4SubPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4SubPrice.Location = New System.Drawing.Point(818, 30)
        Me.txtTab4SubPrice.Name = "txtTab4SubPrice"
        Me.txtTab4SubPrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab4SubPrice.TabIndex = 7
        Me.txtTab4SubPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4SubPrice.TextControl = "0.00"
        Me.txtTab4SubPrice.TextDecimalLen = 2
        Me.txtTab4SubPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4SubPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4SubPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4SubPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4SubPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab4SubPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4SubPrice.TextMaxLength = 0
        Me.txtTab4SubPrice.TextPasswordChar = Nothing
        '
        'txtTab4AltPrice
        '
        Me.txtTab4AltPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4AltPrice.Location = New System.Drawing.Point(651, 33)
        Me.txtTab4AltPrice.Name = "txtTab4AltPrice"
        Me.txtTab4AltPrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab4AltPrice.TabIndex = 6
        Me.txtTab4AltPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4AltPrice.TextControl = "0.00"
        Me.txtTab4AltPrice.TextDecimalLen = 2
        Me.txtTab4AltPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4AltPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4AltPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4AltPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4AltPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab4AltPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4AltPrice.TextMaxLength = 0
        Me.txtTab4AltPrice.TextPasswordChar = Nothing
        '
        'txtTab4ItemGrp
        '
        Me.txtTab4ItemGrp.BlockMasterType_CodeAllocate = 0
        Me.txtTab4ItemGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab4ItemGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtTab4ItemGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab4ItemGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab4ItemGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab4ItemGrp.Location = New System.Drawing.Point(81, 33)
        Me.txtTab4ItemGrp.Name = "txtTab4ItemGrp"
        Me.txtTab4ItemGrp.Size = New System.Drawing.Size(209, 22)
        Me.txtTab4ItemGrp.TabIndex = 2
        Me.txtTab4ItemGrp.TextControl = ""
        Me.txtTab4ItemGrp.TextGridListName = ""
        Me.txtTab4ItemGrp.TextListBefore = ""
        Me.txtTab4ItemGrp.TextListHeight = 114
        Me.txtTab4ItemGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4ItemGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab4Discount
        '
        Me.txtTab4Discount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4Discount.Location = New System.Drawing.Point(375, 61)
        Me.txtTab4Discount.Name = "txtTab4Discount"
        Me.txtTab4Discount.Size = New System.Drawing.Size(104, 22)
        Me.txtTab4Discount.TabIndex = 8
        Me.txtTab4Discount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4Discount.TextControl = "0+0+0+0+0"
        Me.txtTab4Discount.TextDecimalLen = 2
        Me.txtTab4Discount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4Discount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4Discount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4Discount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4Discount.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtTab4Discount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4Discount.TextMaxLength = 0
        Me.txtTab4Discount.TextPasswordChar = Nothing
        '
        'txtTab4Markup
        '
        Me.txtTab4Markup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4Markup.Location = New System.Drawing.Point(587, 61)
        Me.txtTab4Markup.Name = "txtTab4Markup"
        Me.txtTab4Markup.Size = New System.Drawing.Size(104, 22)
        Me.txtTab4Markup.TabIndex = 9
        Me.txtTab4Markup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4Markup.TextControl = "0+0+0+0+0"
        Me.txtTab4Markup.TextDecimalLen = 2
        Me.txtTab4Markup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4Markup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4Markup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4Markup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4Markup.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtTab4Markup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4Markup.TextMaxLength = 0
        Me.txtTab4Markup.TextPasswordChar = Nothing
        '
        'txtTab4Notional
        '
        Me.txtTab4Notional.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4Notional.Location = New System.Drawing.Point(755, 61)
        Me.txtTab4Notional.Name = "txtTab4Notional"
        Me.txtTab4Notional.Size = New System.Drawing.Size(62, 22)
        Me.txtTab4Notional.TabIndex = 10
        Me.txtTab4Notional.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4Notional.TextControl = "0.00"
        Me.txtTab4Notional.TextDecimalLen = 2
        Me.txtTab4Notional.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4Notional.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4Notional.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4Notional.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4Notional.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab4Notional.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4Notional.TextMaxLength = 0
        Me.txtTab4Notional.TextPasswordChar = Nothing
        '
        'txtTab4MRP
        '
        Me.txtTab4MRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4MRP.Location = New System.Drawing.Point(336, 33)
        Me.txtTab4MRP.Name = "txtTab4MRP"
        Me.txtTab4MRP.Size = New System.Drawing.Size(62, 22)
        Me.txtTab4MRP.TabIndex = 3
        Me.txtTab4MRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4MRP.TextControl = "0.00"
        Me.txtTab4MRP.TextDecimalLen = 2
        Me.txtTab4MRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4MRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4MRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4MRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4MRP.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab4MRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4MRP.TextMaxLength = 0
        Me.txtTab4MRP.TextPasswordChar = Nothing
        '
        'txtTab4SalePrice
        '
        Me.txtTab4SalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4SalePrice.Location = New System.Drawing.Point(483, 33)
        Me.txtTab4SalePrice.Name = "txtTab4SalePrice"
        Me.txtTab4SalePrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab4SalePrice.TabIndex = 4
        Me.txtTab4SalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4SalePrice.TextControl = "0.00"
        Me.txtTab4SalePrice.TextDecimalLen = 2
        Me.txtTab4SalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4SalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4SalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4SalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4SalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab4SalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4SalePrice.TextMaxLength = 0
        Me.txtTab4SalePrice.TextPasswordChar = Nothing
        '
        'txtTab4Date
        '
        Me.txtTab4Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4Date.Location = New System.Drawing.Point(51, 5)
        Me.txtTab4Date.Name = "txtTab4Date"
        Me.txtTab4Date.Size = New System.Drawing.Size(93, 22)
        Me.txtTab4Date.TabIndex = 0
        Me.txtTab4Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4Date.TextControl = "03-06-2019"
        Me.txtTab4Date.TextDecimalLen = 2
        Me.txtTab4Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4Date.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtTab4Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4Date.TextMaxLength = 0
        Me.txtTab4Date.TextPasswordChar = Nothing
        '
        'KpGridW4
        '
        Me.KpGridW4.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW4.Location = New System.Drawing.Point(5, 93)
        Me.KpGridW4.Name = "KpGridW4"
        Me.KpGridW4.Size = New System.Drawing.Size(1105, 394)
        Me.KpGridW4.TabIndex = 12
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage5.Controls.Add(Me.txtTab5Party)
        Me.TabPage5.Controls.Add(Me.txtApplyOn1)
        Me.TabPage5.Controls.Add(Me.txtPara5Predine4)
        Me.TabPage5.Controls.Add(Me.txtPara5Predine3)
        Me.TabPage5.Controls.Add(Me.txtPara5Predine5)
        Me.TabPage5.Controls.Add(Me.txtPara5Predine2)
        Me.TabPage5.Controls.Add(Me.txtPara5Predine1)
        Me.TabPage5.Controls.Add(Me.lblLastSave5)
        Me.TabPage5.Controls.Add(Me.txtTab5Item)
        Me.TabPage5.Controls.Add(Me.txtTab5ItemGrp)
        Me.TabPage5.Controls.Add(Me.txtTab5ListPer)
        Me.TabPage5.Controls.Add(Me.txtTab5MRP)
        Me.TabPage5.Controls.Add(Me.txtTab5SalePrice)
        Me.TabPage5.Controls.Add(Me.txtTab5Discount)
        Me.TabPage5.Controls.Add(Me.txtTab5Markup)
        Me.TabPage5.Controls.Add(Me.Label35)
        Me.TabPage5.Controls.Add(Me.Label36)
        Me.TabPage5.Controls.Add(Me.lblMainPrice5)
        Me.TabPage5.Controls.Add(Me.Label38)
        Me.TabPage5.Controls.Add(Me.Label34)
        Me.TabPage5.Controls.Add(Me.txtPara5Open5)
        Me.TabPage5.Controls.Add(Me.txtPara5Open4)
        Me.TabPage5.Controls.Add(Me.txtPara5Open3)
        Me.TabPage5.Controls.Add(Me.txtPara5Open2)
        Me.TabPage5.Controls.Add(Me.txtPara5Open1)
        Me.TabPage5.Controls.Add(Me.lblPar5App5)
        Me.TabPage5.Controls.Add(Me.lblPar5App4)
        Me.TabPage5.Controls.Add(Me.lblPar5App3)
        Me.TabPage5.Controls.Add(Me.lblPar5App2)
        Me.TabPage5.Controls.Add(Me.lblPar5App1)
        Me.TabPage5.Controls.Add(Me.txtTab5Date)
        Me.TabPage5.Controls.Add(Me.KpGridW5)
        Me.TabPage5.Controls.Add(Me.Button11)
        Me.TabPage5.Controls.Add(Me.Button14)
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.Label3)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Party/Item Parameter Wise Pricing"
        '
        'txtTab5Party
        '
        Me.txtTab5Party.BlockMasterType_CodeAllocate = 0
        Me.txtTab5Party.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab5Party.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtTab5Party.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab5Party.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab5Party.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab5Party.Location = New System.Drawing.Point(175, 8)
        Me.txtTab5Party.Name = "txtTab5Party"
        Me.txtTab5Party.Size = New System.Drawing.Size(295, 22)
        Me.txtTab5Party.TabIndex = 1
        Me.txtTab5Party.TextControl = ""
        Me.txtTab5Party.TextGridListName = ""
        Me.txtTab5Party.TextListBefore = ""
        Me.txtTab5Party.TextListHeight = 114
        Me.txtTab5Party.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Party.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtApplyOn1
        '
        Me.txtApplyOn1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApplyOn1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtApplyOn1.Location = New System.Drawing.Point(76, 34)
        Me.txtApplyOn1.Name = "txtApplyOn1"
        Me.txtApplyOn1.Size = New System.Drawing.Size(134, 24)
        Me.txtApplyOn1.TabIndex = 5
        Me.txtApplyOn1.TextControl = ""
        Me.txtApplyOn1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtApplyOn1.TextListHeight = 114
        '
        'txtPara5Predine4
        '
        Me.txtPara5Predine4.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine4.ListLoadType = CybeVia.ListLoadType.Parameter4
        Me.txtPara5Predine4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine4.Location = New System.Drawing.Point(729, 64)
        Me.txtPara5Predine4.Name = "txtPara5Predine4"
        Me.txtPara5Predine4.Size = New System.Drawing.Size(120, 24)
        Me.txtPara5Predine4.TabIndex = 9
        Me.txtPara5Predine4.TextControl = ""
        Me.txtPara5Predine4.TextGridListName = ""
        Me.txtPara5Predine4.TextListBefore = ""
        Me.txtPara5Predine4.TextListHeight = 114
        Me.txtPara5Predine4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine4.Visible = False
        '
        'txtPara5Predine3
        '
        Me.txtPara5Predine3.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine3.ListLoadType = CybeVia.ListLoadType.Parameter3
        Me.txtPara5Predine3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine3.Location = New System.Drawing.Point(516, 64)
        Me.txtPara5Predine3.Name = "txtPara5Predine3"
        Me.txtPara5Predine3.Size = New System.Drawing.Size(120, 24)
        Me.txtPara5Predine3.TabIndex = 8
        Me.txtPara5Predine3.TextControl = ""
        Me.txtPara5Predine3.TextGridListName = ""
        Me.txtPara5Predine3.TextListBefore = ""
        Me.txtPara5Predine3.TextListHeight = 114
        Me.txtPara5Predine3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine3.Visible = False
        '
        'txtPara5Predine5
        '
        Me.txtPara5Predine5.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine5.ListLoadType = CybeVia.ListLoadType.Parameter5
        Me.txtPara5Predine5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine5.Location = New System.Drawing.Point(942, 65)
        Me.txtPara5Predine5.Name = "txtPara5Predine5"
        Me.txtPara5Predine5.Size = New System.Drawing.Size(120, 24)
        Me.txtPara5Predine5.TabIndex = 10
        Me.txtPara5Predine5.TextControl = ""
        Me.txtPara5Predine5.TextGridListName = ""
        Me.txtPara5Predine5.TextListBefore = ""
        Me.txtPara5Predine5.TextListHeight = 114
        Me.txtPara5Predine5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine5.Visible = False
        '
        'txtPara5Predine2
        '
        Me.txtPara5Predine2.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine2.ListLoadType = CybeVia.ListLoadType.Parameter2
        Me.txtPara5Predine2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine2.Location = New System.Drawing.Point(303, 64)
        Me.txtPara5Predine2.Name = "txtPara5Predine2"
        Me.txtPara5Predine2.Size = New System.Drawing.Size(120, 24)
        Me.txtPara5Predine2.TabIndex = 7
        Me.txtPara5Predine2.TextControl = ""
        Me.txtPara5Predine2.TextGridListName = ""
        Me.txtPara5Predine2.TextListBefore = ""
        Me.txtPara5Predine2.TextListHeight = 114
        Me.txtPara5Predine2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine2.Visible = False
        '
        'txtPara5Predine1
        '
        Me.txtPara5Predine1.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine1.ListLoadType = CybeVia.ListLoadType.Parameter1
        Me.txtPara5Predine1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine1.Location = New System.Drawing.Point(90, 63)
        Me.txtPara5Predine1.Name = "txtPara5Predine1"
        Me.txtPara5Predine1.Size = New System.Drawing.Size(120, 24)
        Me.txtPara5Predine1.TabIndex = 6
        Me.txtPara5Predine1.TextControl = ""
        Me.txtPara5Predine1.TextGridListName = ""
        Me.txtPara5Predine1.TextListBefore = ""
        Me.txtPara5Predine1.TextListHeight = 114
        Me.txtPara5Predine1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine1.Visible = False
        '
        'lblLastSave5
        '
        Me.lblLastSave5.AutoSize = True
        Me.lblLastSave5.BackColor = System.Drawing.Color.Transparent
        Me.lblLastSave5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastSave5.ForeColor = System.Drawing.Color.Magenta
        Me.lblLastSave5.Location = New System.Drawing.Point(10, 477)
        Me.lblLastSave5.Name = "lblLastSave5"
        Me.lblLastSave5.Size = New System.Drawing.Size(76, 16)
        Me.lblLastSave5.TabIndex = 15394
        Me.lblLastSave5.Text = "(Last Save)"
        Me.lblLastSave5.Visible = False
        '
        'txtTab5Item
        '
        Me.txtTab5Item.BlockMasterType_CodeAllocate = 0
        Me.txtTab5Item.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab5Item.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtTab5Item.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab5Item.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab5Item.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab5Item.Location = New System.Drawing.Point(871, 10)
        Me.txtTab5Item.Name = "txtTab5Item"
        Me.txtTab5Item.Size = New System.Drawing.Size(249, 22)
        Me.txtTab5Item.TabIndex = 4
        Me.txtTab5Item.TextControl = ""
        Me.txtTab5Item.TextGridListName = ""
        Me.txtTab5Item.TextListBefore = ""
        Me.txtTab5Item.TextListHeight = 114
        Me.txtTab5Item.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Item.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab5ItemGrp
        '
        Me.txtTab5ItemGrp.BlockMasterType_CodeAllocate = 0
        Me.txtTab5ItemGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab5ItemGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtTab5ItemGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab5ItemGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab5ItemGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab5ItemGrp.Location = New System.Drawing.Point(674, 7)
        Me.txtTab5ItemGrp.Name = "txtTab5ItemGrp"
        Me.txtTab5ItemGrp.Size = New System.Drawing.Size(148, 22)
        Me.txtTab5ItemGrp.TabIndex = 3
        Me.txtTab5ItemGrp.TextControl = ""
        Me.txtTab5ItemGrp.TextGridListName = ""
        Me.txtTab5ItemGrp.TextListBefore = ""
        Me.txtTab5ItemGrp.TextListHeight = 114
        Me.txtTab5ItemGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5ItemGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTab5ItemGrp.Visible = False
        '
        'txtTab5ListPer
        '
        Me.txtTab5ListPer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab5ListPer.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTab5ListPer.Location = New System.Drawing.Point(552, 7)
        Me.txtTab5ListPer.Name = "txtTab5ListPer"
        Me.txtTab5ListPer.Size = New System.Drawing.Size(116, 23)
        Me.txtTab5ListPer.TabIndex = 2
        Me.txtTab5ListPer.TextControl = "All Items"
        Me.txtTab5ListPer.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTab5ListPer.TextListHeight = 114
        '
        'txtTab5MRP
        '
        Me.txtTab5MRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5MRP.Location = New System.Drawing.Point(54, 103)
        Me.txtTab5MRP.Name = "txtTab5MRP"
        Me.txtTab5MRP.Size = New System.Drawing.Size(62, 22)
        Me.txtTab5MRP.TabIndex = 11
        Me.txtTab5MRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5MRP.TextControl = "0.00"
        Me.txtTab5MRP.TextDecimalLen = 2
        Me.txtTab5MRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5MRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5MRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5MRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5MRP.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab5MRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5MRP.TextMaxLength = 0
        Me.txtTab5MRP.TextPasswordChar = Nothing
        '
        'txtTab5SalePrice
        '
        Me.txtTab5SalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5SalePrice.Location = New System.Drawing.Point(201, 103)
        Me.txtTab5SalePrice.Name = "txtTab5SalePrice"
        Me.txtTab5SalePrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab5SalePrice.TabIndex = 12
        Me.txtTab5SalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5SalePrice.TextControl = "0.00"
        Me.txtTab5SalePrice.TextDecimalLen = 2
        Me.txtTab5SalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5SalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5SalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5SalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5SalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab5SalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5SalePrice.TextMaxLength = 0
        Me.txtTab5SalePrice.TextPasswordChar = Nothing
        '
        'txtTab5Discount
        '
        Me.txtTab5Discount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5Discount.Location = New System.Drawing.Point(351, 105)
        Me.txtTab5Discount.Name = "txtTab5Discount"
        Me.txtTab5Discount.Size = New System.Drawing.Size(51, 22)
        Me.txtTab5Discount.TabIndex = 13
        Me.txtTab5Discount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5Discount.TextControl = "0.00"
        Me.txtTab5Discount.TextDecimalLen = 2
        Me.txtTab5Discount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Discount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5Discount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5Discount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5Discount.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab5Discount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5Discount.TextMaxLength = 0
        Me.txtTab5Discount.TextPasswordChar = Nothing
        '
        'txtTab5Markup
        '
        Me.txtTab5Markup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5Markup.Location = New System.Drawing.Point(509, 105)
        Me.txtTab5Markup.Name = "txtTab5Markup"
        Me.txtTab5Markup.Size = New System.Drawing.Size(42, 22)
        Me.txtTab5Markup.TabIndex = 14
        Me.txtTab5Markup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5Markup.TextControl = "0.00"
        Me.txtTab5Markup.TextDecimalLen = 2
        Me.txtTab5Markup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Markup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5Markup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5Markup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5Markup.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab5Markup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5Markup.TextMaxLength = 0
        Me.txtTab5Markup.TextPasswordChar = Nothing
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(408, 108)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(95, 16)
        Me.Label35.TabIndex = 15361
        Me.Label35.Text = "Comp. Markup"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(10, 106)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(38, 16)
        Me.Label36.TabIndex = 15360
        Me.Label36.Text = "MRP"
        '
        'lblMainPrice5
        '
        Me.lblMainPrice5.AutoSize = True
        Me.lblMainPrice5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice5.Location = New System.Drawing.Point(118, 106)
        Me.lblMainPrice5.Name = "lblMainPrice5"
        Me.lblMainPrice5.Size = New System.Drawing.Size(77, 16)
        Me.lblMainPrice5.TabIndex = 15359
        Me.lblMainPrice5.Text = "Sales Price"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(268, 108)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(77, 16)
        Me.Label38.TabIndex = 15358
        Me.Label38.Text = "Comp. Disc"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(7, 36)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(63, 16)
        Me.Label34.TabIndex = 15353
        Me.Label34.Text = "Apply On"
        '
        'txtPara5Open5
        '
        Me.txtPara5Open5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open5.Location = New System.Drawing.Point(942, 65)
        Me.txtPara5Open5.Name = "txtPara5Open5"
        Me.txtPara5Open5.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open5.TabIndex = 10
        Me.txtPara5Open5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open5.TextControl = ""
        Me.txtPara5Open5.TextDecimalLen = 2
        Me.txtPara5Open5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open5.TextMaxLength = 0
        Me.txtPara5Open5.TextPasswordChar = Nothing
        Me.txtPara5Open5.Visible = False
        '
        'txtPara5Open4
        '
        Me.txtPara5Open4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open4.Location = New System.Drawing.Point(729, 64)
        Me.txtPara5Open4.Name = "txtPara5Open4"
        Me.txtPara5Open4.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open4.TabIndex = 9
        Me.txtPara5Open4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open4.TextControl = ""
        Me.txtPara5Open4.TextDecimalLen = 2
        Me.txtPara5Open4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open4.TextMaxLength = 0
        Me.txtPara5Open4.TextPasswordChar = Nothing
        Me.txtPara5Open4.Visible = False
        '
        'txtPara5Open3
        '
        Me.txtPara5Open3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open3.Location = New System.Drawing.Point(516, 64)
        Me.txtPara5Open3.Name = "txtPara5Open3"
        Me.txtPara5Open3.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open3.TabIndex = 8
        Me.txtPara5Open3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open3.TextControl = ""
        Me.txtPara5Open3.TextDecimalLen = 2
        Me.txtPara5Open3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open3.TextMaxLength = 0
        Me.txtPara5Open3.TextPasswordChar = Nothing
        Me.txtPara5Open3.Visible = False
        '
        'txtPara5Open2
        '
        Me.txtPara5Open2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open2.Location = New System.Drawing.Point(303, 64)
        Me.txtPara5Open2.Name = "txtPara5Open2"
        Me.txtPara5Open2.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open2.TabIndex = 7
        Me.txtPara5Open2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open2.TextControl = ""
        Me.txtPara5Open2.TextDecimalLen = 2
        Me.txtPara5Open2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open2.TextMaxLength = 0
        Me.txtPara5Open2.TextPasswordChar = Nothing
        Me.txtPara5Open2.Visible = False
        '
        'txtPara5Open1
        '
        Me.txtPara5Open1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open1.Location = New System.Drawing.Point(90, 64)
        Me.txtPara5Open1.Name = "txtPara5Open1"
        Me.txtPara5Open1.Size = New System.Drawing.Size(120, 22)
        Me.txtPara5Open1.TabIndex = 6
        Me.txtPara5Open1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara5Open1.TextControl = ""
        Me.txtPara5Open1.TextDecimalLen = 2
        Me.txtPara5Open1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Open1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara5Open1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara5Open1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara5Open1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara5Open1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara5Open1.TextMaxLength = 0
        Me.txtPara5Open1.TextPasswordChar = Nothing
        Me.txtPara5Open1.Visible = False
        '
        'lblPar5App5
        '
        Me.lblPar5App5.AutoSize = True
        Me.lblPar5App5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App5.Location = New System.Drawing.Point(855, 68)
        Me.lblPar5App5.Name = "lblPar5App5"
        Me.lblPar5App5.Size = New System.Drawing.Size(81, 16)
        Me.lblPar5App5.TabIndex = 15351
        Me.lblPar5App5.Text = "Parameter 1"
        '
        'lblPar5App4
        '
        Me.lblPar5App4.AutoSize = True
        Me.lblPar5App4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App4.Location = New System.Drawing.Point(642, 67)
        Me.lblPar5App4.Name = "lblPar5App4"
        Me.lblPar5App4.Size = New System.Drawing.Size(81, 16)
        Me.lblPar5App4.TabIndex = 15350
        Me.lblPar5App4.Text = "Parameter 1"
        '
        'lblPar5App3
        '
        Me.lblPar5App3.AutoSize = True
        Me.lblPar5App3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App3.Location = New System.Drawing.Point(429, 67)
        Me.lblPar5App3.Name = "lblPar5App3"
        Me.lblPar5App3.Size = New System.Drawing.Size(81, 16)
        Me.lblPar5App3.TabIndex = 15349
        Me.lblPar5App3.Text = "Parameter 1"
        '
        'lblPar5App2
        '
        Me.lblPar5App2.AutoSize = True
        Me.lblPar5App2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App2.Location = New System.Drawing.Point(216, 67)
        Me.lblPar5App2.Name = "lblPar5App2"
        Me.lblPar5App2.Size = New System.Drawing.Size(81, 16)
        Me.lblPar5App2.TabIndex = 15348
        Me.lblPar5App2.Text = "Parameter 1"
        '
        'lblPar5App1
        '
        Me.lblPar5App1.AutoSize = True
        Me.lblPar5App1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App1.Location = New System.Drawing.Point(3, 67)
        Me.lblPar5App1.Name = "lblPar5App1"
        Me.lblPar5App1.Size = New System.Drawing.Size(81, 16)
        Me.lblPar5App1.TabIndex = 15347
        Me.lblPar5App1.Text = "Parameter 1"
        '
        'txtTab5Date
        '
        Me.txtTab5Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5Date.Location = New System.Drawing.Point(48, 7)
        Me.txtTab5Date.Name = "txtTab5Date"
        Me.txtTab5Date.Size = New System.Drawing.Size(84, 22)
        Me.txtTab5Date.TabIndex = 0
        Me.txtTab5Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5Date.TextControl = "03-06-2019"
        Me.txtTab5Date.TextDecimalLen = 2
        Me.txtTab5Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5Date.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtTab5Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5Date.TextMaxLength = 0
        Me.txtTab5Date.TextPasswordChar = Nothing
        '
        'KpGridW5
        '
        Me.KpGridW5.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW5.Location = New System.Drawing.Point(11, 145)
        Me.KpGridW5.Name = "KpGridW5"
        Me.KpGridW5.Size = New System.Drawing.Size(1105, 329)
        Me.KpGridW5.TabIndex = 15314
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(9, 511)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(93, 23)
        Me.Button11.TabIndex = 15313
        Me.Button11.Text = "<<= Back"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(963, 511)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(93, 23)
        Me.Button14.TabIndex = 16
        Me.Button14.Text = "Next =>>"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(1072, 89)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(44, 50)
        Me.Button9.TabIndex = 15
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(476, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.TabIndex = 15286
        Me.Label3.Text = "List as Per"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 16)
        Me.Label8.TabIndex = 15285
        Me.Label8.Text = "Date"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(828, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 15284
        Me.Label9.Text = "Items"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(130, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 16)
        Me.Label10.TabIndex = 15283
        Me.Label10.Text = "Party"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage6.Controls.Add(Me.txtPara6Predine4)
        Me.TabPage6.Controls.Add(Me.txtPara6Predine3)
        Me.TabPage6.Controls.Add(Me.txtPara6Predine5)
        Me.TabPage6.Controls.Add(Me.txtPara6Predine2)
        Me.TabPage6.Controls.Add(Me.txtPara6Predine1)
        Me.TabPage6.Controls.Add(Me.lblLastSave6)
        Me.TabPage6.Controls.Add(Me.txtTab6Date)
        Me.TabPage6.Controls.Add(Me.txtTab6PartyGrp)
        Me.TabPage6.Controls.Add(Me.txtItemParGrpParameter)
        Me.TabPage6.Controls.Add(Me.txtApplyOn2)
        Me.TabPage6.Controls.Add(Me.txtPara6Open5)
        Me.TabPage6.Controls.Add(Me.txtPara6Open4)
        Me.TabPage6.Controls.Add(Me.txtPara6Open3)
        Me.TabPage6.Controls.Add(Me.txtPara6Open2)
        Me.TabPage6.Controls.Add(Me.txtPara6Open1)
        Me.TabPage6.Controls.Add(Me.txtTab6MRP)
        Me.TabPage6.Controls.Add(Me.txtTab6SalePrice)
        Me.TabPage6.Controls.Add(Me.txtTab6Discount)
        Me.TabPage6.Controls.Add(Me.txtTab6Markup)
        Me.TabPage6.Controls.Add(Me.lblPar6App5)
        Me.TabPage6.Controls.Add(Me.lblPar6App4)
        Me.TabPage6.Controls.Add(Me.lblPar6App3)
        Me.TabPage6.Controls.Add(Me.lblPar6App2)
        Me.TabPage6.Controls.Add(Me.Label23)
        Me.TabPage6.Controls.Add(Me.lblPar6App1)
        Me.TabPage6.Controls.Add(Me.Label12)
        Me.TabPage6.Controls.Add(Me.Label15)
        Me.TabPage6.Controls.Add(Me.lblMainPrice6)
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Controls.Add(Me.txtNumber)
        Me.TabPage6.Controls.Add(Me.txtParaPredifine)
        Me.TabPage6.Controls.Add(Me.KpGridW6)
        Me.TabPage6.Controls.Add(Me.Label14)
        Me.TabPage6.Controls.Add(Me.Label13)
        Me.TabPage6.Controls.Add(Me.Button15)
        Me.TabPage6.Controls.Add(Me.Button16)
        Me.TabPage6.Controls.Add(Me.Button10)
        Me.TabPage6.Controls.Add(Me.Label11)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Party Group/Item Parameter Wise Pricing"
        '
        'txtPara6Predine4
        '
        Me.txtPara6Predine4.BlockMasterType_CodeAllocate = 0
        Me.txtPara6Predine4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara6Predine4.ListLoadType = CybeVia.ListLoadType.Parameter4
        Me.txtPara6Predine4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara6Predine4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara6Predine4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara6Predine4.Location = New System.Drawing.Point(737, 40)
        Me.txtPara6Predine4.Name = "txtPara6Predine4"
        Me.txtPara6Predine4.Size = New System.Drawing.Size(120, 24)
        Me.txtPara6Predine4.TabIndex = 7
        Me.txtPara6Predine4.TextControl = ""
        Me.txtPara6Predine4.TextGridListName = ""
        Me.txtPara6Predine4.TextListBefore = ""
        Me.txtPara6Predine4.TextListHeight = 114
        Me.txtPara6Predine4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Predine4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara6Predine4.Visible = False
        '
        'txtPara6Predine3
        '
        Me.txtPara6Predine3.BlockMasterType_CodeAllocate = 0
        Me.txtPara6Predine3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara6Predine3.ListLoadType = CybeVia.ListLoadType.Parameter3
        Me.txtPara6Predine3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara6Predine3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara6Predine3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara6Predine3.Location = New System.Drawing.Point(524, 40)
        Me.txtPara6Predine3.Name = "txtPara6Predine3"
        Me.txtPara6Predine3.Size = New System.Drawing.Size(120, 24)
        Me.txtPara6Predine3.TabIndex = 6
        Me.txtPara6Predine3.TextControl = ""
        Me.txtPara6Predine3.TextGridListName = ""
        Me.txtPara6Predine3.TextListBefore = ""
        Me.txtPara6Predine3.TextListHeight = 114
        Me.txtPara6Predine3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Predine3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara6Predine3.Visible = False
        '
        'txtPara6Predine5
        '
        Me.txtPara6Predine5.BlockMasterType_CodeAllocate = 0
        Me.txtPara6Predine5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara6Predine5.ListLoadType = CybeVia.ListLoadType.Parameter5
        Me.txtPara6Predine5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara6Predine5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara6Predine5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara6Predine5.Location = New System.Drawing.Point(950, 41)
        Me.txtPara6Predine5.Name = "txtPara6Predine5"
        Me.txtPara6Predine5.Size = New System.Drawing.Size(120, 24)
        Me.txtPara6Predine5.TabIndex = 8
        Me.txtPara6Predine5.TextControl = ""
        Me.txtPara6Predine5.TextGridListName = ""
        Me.txtPara6Predine5.TextListBefore = ""
        Me.txtPara6Predine5.TextListHeight = 114
        Me.txtPara6Predine5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Predine5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara6Predine5.Visible = False
        '
        'txtPara6Predine2
        '
        Me.txtPara6Predine2.BlockMasterType_CodeAllocate = 0
        Me.txtPara6Predine2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara6Predine2.ListLoadType = CybeVia.ListLoadType.Parameter2
        Me.txtPara6Predine2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara6Predine2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara6Predine2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara6Predine2.Location = New System.Drawing.Point(311, 40)
        Me.txtPara6Predine2.Name = "txtPara6Predine2"
        Me.txtPara6Predine2.Size = New System.Drawing.Size(120, 24)
        Me.txtPara6Predine2.TabIndex = 5
        Me.txtPara6Predine2.TextControl = ""
        Me.txtPara6Predine2.TextGridListName = ""
        Me.txtPara6Predine2.TextListBefore = ""
        Me.txtPara6Predine2.TextListHeight = 114
        Me.txtPara6Predine2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Predine2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara6Predine2.Visible = False
        '
        'txtPara6Predine1
        '
        Me.txtPara6Predine1.BlockMasterType_CodeAllocate = 0
        Me.txtPara6Predine1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara6Predine1.ListLoadType = CybeVia.ListLoadType.Parameter1
        Me.txtPara6Predine1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara6Predine1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara6Predine1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara6Predine1.Location = New System.Drawing.Point(98, 39)
        Me.txtPara6Predine1.Name = "txtPara6Predine1"
        Me.txtPara6Predine1.Size = New System.Drawing.Size(120, 24)
        Me.txtPara6Predine1.TabIndex = 4
        Me.txtPara6Predine1.TextControl = ""
        Me.txtPara6Predine1.TextGridListName = ""
        Me.txtPara6Predine1.TextListBefore = ""
        Me.txtPara6Predine1.TextListHeight = 114
        Me.txtPara6Predine1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Predine1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara6Predine1.Visible = False
        '
        'lblLastSave6
        '
        Me.lblLastSave6.AutoSize = True
        Me.lblLastSave6.BackColor = System.Drawing.Color.Transparent
        Me.lblLastSave6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastSave6.ForeColor = System.Drawing.Color.Magenta
        Me.lblLastSave6.Location = New System.Drawing.Point(11, 479)
        Me.lblLastSave6.Name = "lblLastSave6"
        Me.lblLastSave6.Size = New System.Drawing.Size(76, 16)
        Me.lblLastSave6.TabIndex = 15393
        Me.lblLastSave6.Text = "(Last Save)"
        Me.lblLastSave6.Visible = False
        '
        'txtTab6Date
        '
        Me.txtTab6Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab6Date.Location = New System.Drawing.Point(58, 8)
        Me.txtTab6Date.Name = "txtTab6Date"
        Me.txtTab6Date.Size = New System.Drawing.Size(93, 22)
        Me.txtTab6Date.TabIndex = 0
        Me.txtTab6Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab6Date.TextControl = "03-06-2019"
        Me.txtTab6Date.TextDecimalLen = 2
        Me.txtTab6Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab6Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab6Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab6Date.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtTab6Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab6Date.TextMaxLength = 0
        Me.txtTab6Date.TextPasswordChar = Nothing
        '
        'txtTab6PartyGrp
        '
        Me.txtTab6PartyGrp.BlockMasterType_CodeAllocate = 0
        Me.txtTab6PartyGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab6PartyGrp.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.txtTab6PartyGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab6PartyGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab6PartyGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab6PartyGrp.Location = New System.Drawing.Point(242, 8)
        Me.txtTab6PartyGrp.Name = "txtTab6PartyGrp"
        Me.txtTab6PartyGrp.Size = New System.Drawing.Size(230, 22)
        Me.txtTab6PartyGrp.TabIndex = 1
        Me.txtTab6PartyGrp.TextControl = ""
        Me.txtTab6PartyGrp.TextGridListName = ""
        Me.txtTab6PartyGrp.TextListBefore = ""
        Me.txtTab6PartyGrp.TextListHeight = 114
        Me.txtTab6PartyGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6PartyGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtItemParGrpParameter
        '
        Me.txtItemParGrpParameter.BlockMasterType_CodeAllocate = 0
        Me.txtItemParGrpParameter.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItemParGrpParameter.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItemParGrpParameter.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtItemParGrpParameter.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItemParGrpParameter.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemParGrpParameter.Location = New System.Drawing.Point(525, 8)
        Me.txtItemParGrpParameter.Name = "txtItemParGrpParameter"
        Me.txtItemParGrpParameter.Size = New System.Drawing.Size(267, 22)
        Me.txtItemParGrpParameter.TabIndex = 2
        Me.txtItemParGrpParameter.TextControl = ""
        Me.txtItemParGrpParameter.TextGridListName = ""
        Me.txtItemParGrpParameter.TextListBefore = ""
        Me.txtItemParGrpParameter.TextListHeight = 114
        Me.txtItemParGrpParameter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemParGrpParameter.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtApplyOn2
        '
        Me.txtApplyOn2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApplyOn2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtApplyOn2.Location = New System.Drawing.Point(895, 9)
        Me.txtApplyOn2.Name = "txtApplyOn2"
        Me.txtApplyOn2.Size = New System.Drawing.Size(161, 24)
        Me.txtApplyOn2.TabIndex = 3
        Me.txtApplyOn2.TextControl = ""
        Me.txtApplyOn2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtApplyOn2.TextListHeight = 114
        '
        'txtPara6Open5
        '
        Me.txtPara6Open5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara6Open5.Location = New System.Drawing.Point(950, 41)
        Me.txtPara6Open5.Name = "txtPara6Open5"
        Me.txtPara6Open5.Size = New System.Drawing.Size(120, 22)
        Me.txtPara6Open5.TabIndex = 8
        Me.txtPara6Open5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara6Open5.TextControl = ""
        Me.txtPara6Open5.TextDecimalLen = 2
        Me.txtPara6Open5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Open5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara6Open5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara6Open5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara6Open5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara6Open5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara6Open5.TextMaxLength = 0
        Me.txtPara6Open5.TextPasswordChar = Nothing
        Me.txtPara6Open5.Visible = False
        '
        'txtPara6Open4
        '
        Me.txtPara6Open4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara6Open4.Location = New System.Drawing.Point(737, 40)
        Me.txtPara6Open4.Name = "txtPara6Open4"
        Me.txtPara6Open4.Size = New System.Drawing.Size(120, 22)
        Me.txtPara6Open4.TabIndex = 7
        Me.txtPara6Open4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara6Open4.TextControl = ""
        Me.txtPara6Open4.TextDecimalLen = 2
        Me.txtPara6Open4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Open4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara6Open4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara6Open4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara6Open4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara6Open4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara6Open4.TextMaxLength = 0
        Me.txtPara6Open4.TextPasswordChar = Nothing
        Me.txtPara6Open4.Visible = False
        '
        'txtPara6Open3
        '
        Me.txtPara6Open3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara6Open3.Location = New System.Drawing.Point(524, 40)
        Me.txtPara6Open3.Name = "txtPara6Open3"
        Me.txtPara6Open3.Size = New System.Drawing.Size(120, 22)
        Me.txtPara6Open3.TabIndex = 6
        Me.txtPara6Open3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara6Open3.TextControl = ""
        Me.txtPara6Open3.TextDecimalLen = 2
        Me.txtPara6Open3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Open3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara6Open3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara6Open3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara6Open3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara6Open3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara6Open3.TextMaxLength = 0
        Me.txtPara6Open3.TextPasswordChar = Nothing
        Me.txtPara6Open3.Visible = False
        '
        'txtPara6Open2
        '
        Me.txtPara6Open2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara6Open2.Location = New System.Drawing.Point(311, 40)
        Me.txtPara6Open2.Name = "txtPara6Open2"
        Me.txtPara6Open2.Size = New System.Drawing.Size(120, 22)
        Me.txtPara6Open2.TabIndex = 5
        Me.txtPara6Open2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara6Open2.TextControl = ""
        Me.txtPara6Open2.TextDecimalLen = 2
        Me.txtPara6Open2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Open2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara6Open2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara6Open2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara6Open2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara6Open2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara6Open2.TextMaxLength = 0
        Me.txtPara6Open2.TextPasswordChar = Nothing
        Me.txtPara6Open2.Visible = False
        '
        'txtPara6Open1
        '
        Me.txtPara6Open1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara6Open1.Location = New System.Drawing.Point(98, 40)
        Me.txtPara6Open1.Name = "txtPara6Open1"
        Me.txtPara6Open1.Size = New System.Drawing.Size(120, 22)
        Me.txtPara6Open1.TabIndex = 4
        Me.txtPara6Open1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPara6Open1.TextControl = ""
        Me.txtPara6Open1.TextDecimalLen = 2
        Me.txtPara6Open1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara6Open1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPara6Open1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPara6Open1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPara6Open1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPara6Open1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPara6Open1.TextMaxLength = 0
        Me.txtPara6Open1.TextPasswordChar = Nothing
        Me.txtPara6Open1.Visible = False
        '
        'txtTab6MRP
        '
        Me.txtTab6MRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab6MRP.Location = New System.Drawing.Point(58, 78)
        Me.txtTab6MRP.Name = "txtTab6MRP"
        Me.txtTab6MRP.Size = New System.Drawing.Size(62, 22)
        Me.txtTab6MRP.TabIndex = 9
        Me.txtTab6MRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab6MRP.TextControl = "0.00"
        Me.txtTab6MRP.TextDecimalLen = 2
        Me.txtTab6MRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6MRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab6MRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab6MRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab6MRP.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab6MRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab6MRP.TextMaxLength = 0
        Me.txtTab6MRP.TextPasswordChar = Nothing
        '
        'txtTab6SalePrice
        '
        Me.txtTab6SalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab6SalePrice.Location = New System.Drawing.Point(205, 78)
        Me.txtTab6SalePrice.Name = "txtTab6SalePrice"
        Me.txtTab6SalePrice.Size = New System.Drawing.Size(62, 22)
        Me.txtTab6SalePrice.TabIndex = 10
        Me.txtTab6SalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab6SalePrice.TextControl = "0.00"
        Me.txtTab6SalePrice.TextDecimalLen = 2
        Me.txtTab6SalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6SalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab6SalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab6SalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab6SalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab6SalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab6SalePrice.TextMaxLength = 0
        Me.txtTab6SalePrice.TextPasswordChar = Nothing
        '
        'txtTab6Discount
        '
        Me.txtTab6Discount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab6Discount.Location = New System.Drawing.Point(355, 80)
        Me.txtTab6Discount.Name = "txtTab6Discount"
        Me.txtTab6Discount.Size = New System.Drawing.Size(51, 22)
        Me.txtTab6Discount.TabIndex = 11
        Me.txtTab6Discount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab6Discount.TextControl = "0.00"
        Me.txtTab6Discount.TextDecimalLen = 2
        Me.txtTab6Discount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6Discount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab6Discount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab6Discount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab6Discount.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab6Discount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab6Discount.TextMaxLength = 0
        Me.txtTab6Discount.TextPasswordChar = Nothing
        '
        'txtTab6Markup
        '
        Me.txtTab6Markup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab6Markup.Location = New System.Drawing.Point(513, 80)
        Me.txtTab6Markup.Name = "txtTab6Markup"
        Me.txtTab6Markup.Size = New System.Drawing.Size(42, 22)
        Me.txtTab6Markup.TabIndex = 12
        Me.txtTab6Markup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab6Markup.TextControl = "0.00"
        Me.txtTab6Markup.TextDecimalLen = 2
        Me.txtTab6Markup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6Markup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab6Markup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab6Markup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab6Markup.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab6Markup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab6Markup.TextMaxLength = 0
        Me.txtTab6Markup.TextPasswordChar = Nothing
        '
        'lblPar6App5
        '
        Me.lblPar6App5.AutoSize = True
        Me.lblPar6App5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar6App5.Location = New System.Drawing.Point(863, 44)
        Me.lblPar6App5.Name = "lblPar6App5"
        Me.lblPar6App5.Size = New System.Drawing.Size(81, 16)
        Me.lblPar6App5.TabIndex = 15341
        Me.lblPar6App5.Text = "Parameter 1"
        '
        'lblPar6App4
        '
        Me.lblPar6App4.AutoSize = True
        Me.lblPar6App4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar6App4.Location = New System.Drawing.Point(650, 43)
        Me.lblPar6App4.Name = "lblPar6App4"
        Me.lblPar6App4.Size = New System.Drawing.Size(81, 16)
        Me.lblPar6App4.TabIndex = 15339
        Me.lblPar6App4.Text = "Parameter 1"
        '
        'lblPar6App3
        '
        Me.lblPar6App3.AutoSize = True
        Me.lblPar6App3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar6App3.Location = New System.Drawing.Point(437, 43)
        Me.lblPar6App3.Name = "lblPar6App3"
        Me.lblPar6App3.Size = New System.Drawing.Size(81, 16)
        Me.lblPar6App3.TabIndex = 15337
        Me.lblPar6App3.Text = "Parameter 1"
        '
        'lblPar6App2
        '
        Me.lblPar6App2.AutoSize = True
        Me.lblPar6App2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar6App2.Location = New System.Drawing.Point(224, 43)
        Me.lblPar6App2.Name = "lblPar6App2"
        Me.lblPar6App2.Size = New System.Drawing.Size(81, 16)
        Me.lblPar6App2.TabIndex = 15335
        Me.lblPar6App2.Text = "Parameter 1"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(826, 11)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 16)
        Me.Label23.TabIndex = 15333
        Me.Label23.Text = "Apply On"
        '
        'lblPar6App1
        '
        Me.lblPar6App1.AutoSize = True
        Me.lblPar6App1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar6App1.Location = New System.Drawing.Point(11, 43)
        Me.lblPar6App1.Name = "lblPar6App1"
        Me.lblPar6App1.Size = New System.Drawing.Size(81, 16)
        Me.lblPar6App1.TabIndex = 15331
        Me.lblPar6App1.Text = "Parameter 1"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(412, 83)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(95, 16)
        Me.Label12.TabIndex = 15329
        Me.Label12.Text = "Comp. Markup"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(14, 81)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 16)
        Me.Label15.TabIndex = 15328
        Me.Label15.Text = "MRP"
        '
        'lblMainPrice6
        '
        Me.lblMainPrice6.AutoSize = True
        Me.lblMainPrice6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice6.Location = New System.Drawing.Point(122, 81)
        Me.lblMainPrice6.Name = "lblMainPrice6"
        Me.lblMainPrice6.Size = New System.Drawing.Size(77, 16)
        Me.lblMainPrice6.TabIndex = 15327
        Me.lblMainPrice6.Text = "Sales Price"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(272, 83)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 16)
        Me.Label19.TabIndex = 15326
        Me.Label19.Text = "Comp. Disc"
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(552, 183)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 15321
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
        'txtParaPredifine
        '
        Me.txtParaPredifine.BlockMasterType_CodeAllocate = 0
        Me.txtParaPredifine.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParaPredifine.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParaPredifine.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParaPredifine.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParaPredifine.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParaPredifine.Location = New System.Drawing.Point(511, 279)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(209, 24)
        Me.txtParaPredifine.TabIndex = 15320
        Me.txtParaPredifine.TextControl = ""
        Me.txtParaPredifine.TextGridListName = ""
        Me.txtParaPredifine.TextListBefore = ""
        Me.txtParaPredifine.TextListHeight = 114
        Me.txtParaPredifine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaPredifine.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtParaPredifine.Visible = False
        '
        'KpGridW6
        '
        Me.KpGridW6.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW6.Location = New System.Drawing.Point(11, 118)
        Me.KpGridW6.Name = "KpGridW6"
        Me.KpGridW6.Size = New System.Drawing.Size(1105, 349)
        Me.KpGridW6.TabIndex = 15318
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(478, 11)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 16)
        Me.Label14.TabIndex = 15317
        Me.Label14.Text = "Items"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(157, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 16)
        Me.Label13.TabIndex = 15315
        Me.Label13.Text = "Party Group"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(9, 510)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(93, 23)
        Me.Button15.TabIndex = 15313
        Me.Button15.Text = "<<= Back"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(963, 510)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(93, 23)
        Me.Button16.TabIndex = 14
        Me.Button16.Text = "Next =>>"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(1072, 62)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(44, 50)
        Me.Button10.TabIndex = 13
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 16)
        Me.Label11.TabIndex = 15299
        Me.Label11.Text = "Date"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(985, 599)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15203
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 2)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15200
        Me.KpBackScreen1.TabStop = False
        '
        'frmPartyWiseSaleDiscMark
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1274, 741)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmPartyWiseSaleDiscMark"
        Me.ShowInTaskbar = False
        Me.Text = "frmPartyWiseSaleDiscMark"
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
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
