Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        '
        'txtEnablePurcMarkStruc
        '
        Me.txtEnablePurcMarkStruc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnablePurcMarkStruc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePurcMarkStruc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnablePurcMarkStruc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnablePurcMarkStruc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnablePurcMarkStruc.TextMaxLength = 0
        Me.txtEnablePurcMarkStruc.TextPasswordChar = Nothing
        '
        'txtEnableNotional
        '
        Me.txtEnableNotional.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNotional.Location = New System.Drawing.Point(282, 270)
        Me.txtEnableNotional.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableNotional.Name = "txtEnableNotional"
        Me.txtEnableNotional.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableNotional.TabIndex = 13
        Me.txtEnableNotional.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNotional.TextControl = "N"
        Me.txtEnableNotional.TextDecimalLen = 2
        Me.txtEnableNotional.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableNotional.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNotional.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNotional.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNotional.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNotional.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNotional.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNotional.TextMaxLength = 0
        Me.txtEnableNotional.TextPasswordChar = Nothing
        '
        'txtEnableDateWiseItmPricing
        '
        Me.txtEnableDateWiseItmPricing.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableDateWiseItmPricing.Location = New System.Drawing.Point(815, 270)
        Me.txtEnableDateWiseItmPricing.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableDateWiseItmPricing.Name = "txtEnableDateWiseItmPricing"
        Me.txtEnableDateWiseItmPricing.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableDateWiseItmPricing.TabIndex = 14
        Me.txtEnableDateWiseItmPricing.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableDateWiseItmPricing.TextControl = "N"
        Me.txtEnableDateWiseItmPricing.TextDecimalLen = 2
        Me.txtEnableDateWiseItmPricing.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableDateWiseItmPricing.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableDateWiseItmPricing.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableDateWiseItmPricing.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableDateWiseItmPricing.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableDateWiseItmPricing.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableDateWiseItmPricing.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableDateWiseItmPricing.TextMaxLength = 0
        Me.txtEnableDateWiseItmPricing.TextPasswordChar = Nothing
        '
        'txtSaleDiscStruc
        '
        Me.txtSaleDiscStruc.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleDiscStruc.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSaleDiscStruc.Location = New System.Drawing.Point(311, 189)
        Me.txtSaleDiscStruc.Name = "txtSaleDiscStruc"
        Me.txtSaleDiscStruc.Size = New System.Drawing.Size(193, 24)
        Me.txtSaleDiscStruc.TabIndex = 5
        Me.txtSaleDiscStruc.TextControl = ""
        Me.txtSaleDiscStruc.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleDiscStruc.TextListHeight = 70
        '
        'txtPurcDiscStruc
        '
        Me.txtPurcDiscStruc.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurcDiscStruc.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPurcDiscStruc.Location = New System.Drawing.Point(844, 189)
        Me.txtPurcDiscStruc.Name = "txtPurcDiscStruc"
        Me.txtPurcDiscStruc.Size = New System.Drawing.Size(193, 24)
        Me.txtPurcDiscStruc.TabIndex = 7
        Me.txtPurcDiscStruc.TextControl = ""
        Me.txtPurcDiscStruc.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPurcDiscStruc.TextListHeight = 70
        '
        'txtSaleMarkStruc
        '
        Me.txtSaleMarkStruc.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleMarkStruc.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSaleMarkStruc.Location = New System.Drawing.Point(311, 243)
        Me.txtSaleMarkStruc.Name = "txtSaleMarkStruc"
        Me.txtSaleMarkStruc.Size = New System.Drawing.Size(193, 24)
        Me.txtSaleMarkStruc.TabIndex = 10
        Me.txtSaleMarkStruc.TextControl = ""
        Me.txtSaleMarkStruc.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleMarkStruc.TextListHeight = 70
        '
        'txtPurcMarkStruc
        '
        Me.txtPurcMarkStruc.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurcMarkStruc.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPurcMarkStruc.Location = New System.Drawing.Point(844, 243)
        Me.txtPurcMarkStruc.Name = "txtPurcMarkStruc"
        Me.txtPurcMarkStruc.Size = New System.Drawing.Size(193, 24)
        Me.txtPurcMarkStruc.TabIndex = 12
        Me.txtPurcMarkStruc.TextControl = ""
        Me.txtPurcMarkStruc.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPurcMarkStruc.TextListHeight = 70
        '
        'Label201
        '
        Me.Label201.AutoSize = True
        Me.Label201.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label201.Location = New System.Drawing.Point(510, 246)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(282, 16)
        Me.Label201.TabIndex = 15243
        Me.Label201.Text = "Enable Party Wise Purchase Markup Structure"
        '
        'Label200
        '
        Me.Label200.AutoSize = True
        Me.Label200.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label200.Location = New System.Drawing.Point(8, 246)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(253, 16)
        Me.Label200.TabIndex = 15241
        Me.Label200.Text = "Enable Party Wise Sale Markup Structure"
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label199.Location = New System.Drawing.Point(510, 192)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(289, 16)
        Me.Label199.TabIndex = 15239
        Me.Label199.Text = "Enable Party Wise Purchase Discount Structure"
        '
        'txtEnablePurcDiscStruc
        '
        Me.txtEnablePurcDiscStruc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnablePurcDiscStruc.Location = New System.Drawing.Point(815, 189)
        Me.txtEnablePurcDiscStruc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePurcDiscStruc.Name = "txtEnablePurcDiscStruc"
        Me.txtEnablePurcDiscStruc.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePurcDiscStruc.TabIndex = 6
        Me.txtEnablePurcDiscStruc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnablePurcDiscStruc.TextControl = "N"
        Me.txtEnablePurcDiscStruc.TextDecimalLen = 2
        Me.txtEnablePurcDiscStruc.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnablePurcDiscStruc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnablePurcDiscStruc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnablePurcDiscStruc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePurcDiscStruc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnablePurcDiscStruc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnablePurcDiscStruc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnablePurcDiscStruc.TextMaxLength = 0
        Me.txtEnablePurcDiscStruc.TextPasswordChar = Nothing
        '
        'Label198
        '
        Me.Label198.AutoSize = True
        Me.Label198.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label198.Location = New System.Drawing.Point(8, 192)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(260, 16)
        Me.Label198.TabIndex = 15237
        Me.Label198.Text = "Enable Party Wise Sale Discount Structure"
        '
        'txtEnableSaleDiscStruc
        '
        Me.txtEnableSaleDiscStruc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableSaleDiscStruc.Location = New System.Drawing.Point(282, 189)
        Me.txtEnableSaleDiscStruc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSaleDiscStruc.Name = "txtEnableSaleDiscStruc"
        Me.txtEnableSaleDiscStruc.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSaleDiscStruc.TabIndex = 4
        Me.txtEnableSaleDiscStruc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableSaleDiscStruc.TextControl = "N"
        Me.txtEnableSaleDiscStruc.TextDecimalLen = 2
        Me.txtEnableSaleDiscStruc.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableSaleDiscStruc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableSaleDiscStruc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableSaleDiscStruc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSaleDiscStruc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableSaleDiscStruc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableSaleDiscStruc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableSaleDiscStruc.TextMaxLength = 0
        Me.txtEnableSaleDiscStruc.TextPasswordChar = Nothing
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(510, 273)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(186, 16)
        Me.Label55.TabIndex = 15235
        Me.Label55.Text = "Enable Date-wise Item Pricing"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioButton2)
        Me.GroupBox5.Controls.Add(Me.PurModeMarkDefMaster)
        Me.GroupBox5.Controls.Add(Me.PurSameMarkPartySameItem)
        Me.GroupBox5.Controls.Add(Me.PurPartyMarkItemWise)
        Me.GroupBox5.Controls.Add(Me.PurAnyMarkPartySameItem)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(506, 410)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(490, 81)
        Me.GroupBox5.TabIndex = 15233
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Markup Mode for Purchase"
        Me.GroupBox5.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Enabled = False
        Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.Color.Black
        Me.RadioButton2.Location = New System.Drawing.Point(8, 55)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(129, 20)
        Me.RadioButton2.TabIndex = 10
        Me.RadioButton2.Text = "Multiple Price List"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'PurModeMarkDefMaster
        '
        Me.PurModeMarkDefMaster.AutoSize = True
        Me.PurModeMarkDefMaster.Checked = True
        Me.PurModeMarkDefMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurModeMarkDefMaster.ForeColor = System.Drawing.Color.Black
        Me.PurModeMarkDefMaster.Location = New System.Drawing.Point(7, 16)
        Me.PurModeMarkDefMaster.Name = "PurModeMarkDefMaster"
        Me.PurModeMarkDefMaster.Size = New System.Drawing.Size(169, 20)
        Me.PurModeMarkDefMaster.TabIndex = 6
        Me.PurModeMarkDefMaster.TabStop = True
        Me.PurModeMarkDefMaster.Text = "Default from Item Master"
        Me.PurModeMarkDefMaster.UseVisualStyleBackColor = True
        '
        'PurSameMarkPartySameItem
        '
        Me.PurSameMarkPartySameItem.AutoSize = True
        Me.PurSameMarkPartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurSameMarkPartySameItem.ForeColor = System.Drawing.Color.Black
        Me.PurSameMarkPartySameItem.Location = New System.Drawing.Point(209, 16)
        Me.PurSameMarkPartySameItem.Name = "PurSameMarkPartySameItem"
        Me.PurSameMarkPartySameItem.Size = New System.Drawing.Size(254, 20)
        Me.PurSameMarkPartySameItem.TabIndex = 7
        Me.PurSameMarkPartySameItem.Text = "Last Markup (Same Party - Same Item)"
        Me.PurSameMarkPartySameItem.UseVisualStyleBackColor = True
        '
        'PurPartyMarkItemWise
        '
        Me.PurPartyMarkItemWise.AutoSize = True
        Me.PurPartyMarkItemWise.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurPartyMarkItemWise.ForeColor = System.Drawing.Color.Black
        Me.PurPartyMarkItemWise.Location = New System.Drawing.Point(251, 36)
        Me.PurPartyMarkItemWise.Name = "PurPartyMarkItemWise"
        Me.PurPartyMarkItemWise.Size = New System.Drawing.Size(219, 20)
        Me.PurPartyMarkItemWise.TabIndex = 9
        Me.PurPartyMarkItemWise.Text = "Party Item-wise Markup Structure"
        Me.PurPartyMarkItemWise.UseVisualStyleBackColor = True
        '
        'PurAnyMarkPartySameItem
        '
        Me.PurAnyMarkPartySameItem.AutoSize = True
        Me.PurAnyMarkPartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurAnyMarkPartySameItem.ForeColor = System.Drawing.Color.Black
        Me.PurAnyMarkPartySameItem.Location = New System.Drawing.Point(6, 36)
        Me.PurAnyMarkPartySameItem.Name = "PurAnyMarkPartySameItem"
        Me.PurAnyMarkPartySameItem.Size = New System.Drawing.Size(241, 20)
        Me.PurAnyMarkPartySameItem.TabIndex = 8
        Me.PurAnyMarkPartySameItem.Text = "Last Markup (Any Party - Same Item)"
        Me.PurAnyMarkPartySameItem.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioButton1)
        Me.GroupBox6.Controls.Add(Me.SaleModeMarkDefMaster)
        Me.GroupBox6.Controls.Add(Me.SaleSameMarkPartySameItem)
        Me.GroupBox6.Controls.Add(Me.SalePartyMarkItemWise)
        Me.GroupBox6.Controls.Add(Me.SaleAnyMarkPartySameItem)
        Me.GroupBox6.Enabled = False
        Me.GroupBox6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox6.Location = New System.Drawing.Point(8, 410)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(490, 81)
        Me.GroupBox6.TabIndex = 15232
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Markup Mode for Sale"
        Me.GroupBox6.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Enabled = False
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.Color.Black
        Me.RadioButton1.Location = New System.Drawing.Point(6, 57)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(129, 20)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.Text = "Multiple Price List"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'SaleModeMarkDefMaster
        '
        Me.SaleModeMarkDefMaster.AutoSize = True
        Me.SaleModeMarkDefMaster.Checked = True
        Me.SaleModeMarkDefMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaleModeMarkDefMaster.ForeColor = System.Drawing.Color.Black
        Me.SaleModeMarkDefMaster.Location = New System.Drawing.Point(8, 16)
        Me.SaleModeMarkDefMaster.Name = "SaleModeMarkDefMaster"
        Me.SaleModeMarkDefMaster.Size = New System.Drawing.Size(169, 20)
        Me.SaleModeMarkDefMaster.TabIndex = 0
        Me.SaleModeMarkDefMaster.TabStop = True
        Me.SaleModeMarkDefMaster.Text = "Default from Item Master"
        Me.SaleModeMarkDefMaster.UseVisualStyleBackColor = True
        '
        'SaleSameMarkPartySameItem
        '
        Me.SaleSameMarkPartySameItem.AutoSize = True
        Me.SaleSameMarkPartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaleSameMarkPartySameItem.ForeColor = System.Drawing.Color.Black
        Me.SaleSameMarkPartySameItem.Location = New System.Drawing.Point(209, 16)
        Me.SaleSameMarkPartySameItem.Name = "SaleSameMarkPartySameItem"
        Me.SaleSameMarkPartySameItem.Size = New System.Drawing.Size(254, 20)
        Me.SaleSameMarkPartySameItem.TabIndex = 1
        Me.SaleSameMarkPartySameItem.Text = "Last Markup (Same Party - Same Item)"
        Me.SaleSameMarkPartySameItem.UseVisualStyleBackColor = True
        '
        'SalePartyMarkItemWise
        '
        Me.SalePartyMarkItemWise.AutoSize = True
        Me.SalePartyMarkItemWise.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalePartyMarkItemWise.ForeColor = System.Drawing.Color.Black
        Me.SalePartyMarkItemWise.Location = New System.Drawing.Point(255, 36)
        Me.SalePartyMarkItemWise.Name = "SalePartyMarkItemWise"
        Me.SalePartyMarkItemWise.Size = New System.Drawing.Size(219, 20)
        Me.SalePartyMarkItemWise.TabIndex = 3
        Me.SalePartyMarkItemWise.Text = "Party Item-wise Markup Structure"
        Me.SalePartyMarkItemWise.UseVisualStyleBackColor = True
        '
        'SaleAnyMarkPartySameItem
        '
        Me.SaleAnyMarkPartySameItem.AutoSize = True
        Me.SaleAnyMarkPartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaleAnyMarkPartySameItem.ForeColor = System.Drawing.Color.Black
        Me.SaleAnyMarkPartySameItem.Location = New System.Drawing.Point(8, 36)
        Me.SaleAnyMarkPartySameItem.Name = "SaleAnyMarkPartySameItem"
        Me.SaleAnyMarkPartySameItem.Size = New System.Drawing.Size(241, 20)
        Me.SaleAnyMarkPartySameItem.TabIndex = 2
        Me.SaleAnyMarkPartySameItem.Text = "Last Markup (Any Party - Same Item)"
        Me.SaleAnyMarkPartySameItem.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton4)
        Me.GroupBox3.Controls.Add(Me.PurModeDiscDefMaster)
        Me.GroupBox3.Controls.Add(Me.PurSameDiscPartySameItem)
        Me.GroupBox3.Controls.Add(Me.PurPartyDiscItemWise)
        Me.GroupBox3.Controls.Add(Me.PurAnyDiscPartySameItem)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(506, 322)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(490, 81)
        Me.GroupBox3.TabIndex = 15231
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Discount Mode for Purchase"
        Me.GroupBox3.Visible = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Enabled = False
        Me.RadioButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton4.ForeColor = System.Drawing.Color.Black
        Me.RadioButton4.Location = New System.Drawing.Point(8, 55)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(129, 20)
        Me.RadioButton4.TabIndex = 10
        Me.RadioButton4.Text = "Multiple Price List"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'PurModeDiscDefMaster
        '
        Me.PurModeDiscDefMaster.AutoSize = True
        Me.PurModeDiscDefMaster.Checked = True
        Me.PurModeDiscDefMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurModeDiscDefMaster.ForeColor = System.Drawing.Color.Black
        Me.PurModeDiscDefMaster.Location = New System.Drawing.Point(8, 16)
        Me.PurModeDiscDefMaster.Name = "PurModeDiscDefMaster"
        Me.PurModeDiscDefMaster.Size = New System.Drawing.Size(169, 20)
        Me.PurModeDiscDefMaster.TabIndex = 5
        Me.PurModeDiscDefMaster.TabStop = True
        Me.PurModeDiscDefMaster.Text = "Default from Item Master"
        Me.PurModeDiscDefMaster.UseVisualStyleBackColor = True
        '
        'PurSameDiscPartySameItem
        '
        Me.PurSameDiscPartySameItem.AutoSize = True
        Me.PurSameDiscPartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurSameDiscPartySameItem.ForeColor = System.Drawing.Color.Black
        Me.PurSameDiscPartySameItem.Location = New System.Drawing.Point(209, 16)
        Me.PurSameDiscPartySameItem.Name = "PurSameDiscPartySameItem"
        Me.PurSameDiscPartySameItem.Size = New System.Drawing.Size(261, 20)
        Me.PurSameDiscPartySameItem.TabIndex = 7
        Me.PurSameDiscPartySameItem.Text = "Last Discount (Same Party - Same Item)"
        Me.PurSameDiscPartySameItem.UseVisualStyleBackColor = True
        '
        'PurPartyDiscItemWise
        '
        Me.PurPartyDiscItemWise.AutoSize = True
        Me.PurPartyDiscItemWise.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurPartyDiscItemWise.ForeColor = System.Drawing.Color.Black
        Me.PurPartyDiscItemWise.Location = New System.Drawing.Point(262, 36)
        Me.PurPartyDiscItemWise.Name = "PurPartyDiscItemWise"
        Me.PurPartyDiscItemWise.Size = New System.Drawing.Size(219, 20)
        Me.PurPartyDiscItemWise.TabIndex = 9
        Me.PurPartyDiscItemWise.Text = "Party Item-wise Disount Structure"
        Me.PurPartyDiscItemWise.UseVisualStyleBackColor = True
        '
        'PurAnyDiscPartySameItem
        '
        Me.PurAnyDiscPartySameItem.AutoSize = True
        Me.PurAnyDiscPartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurAnyDiscPartySameItem.ForeColor = System.Drawing.Color.Black
        Me.PurAnyDiscPartySameItem.Location = New System.Drawing.Point(8, 36)
        Me.PurAnyDiscPartySameItem.Name = "PurAnyDiscPartySameItem"
        Me.PurAnyDiscPartySameItem.Size = New System.Drawing.Size(248, 20)
        Me.PurAnyDiscPartySameItem.TabIndex = 8
        Me.PurAnyDiscPartySameItem.Text = "Last Discount (Any Party - Same Item)"
        Me.PurAnyDiscPartySameItem.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton3)
        Me.GroupBox4.Controls.Add(Me.SaleModeDiscDefMaster)
        Me.GroupBox4.Controls.Add(Me.SaleSameDiscPartySameItem)
        Me.GroupBox4.Controls.Add(Me.SalePartyDiscItemWise)
        Me.GroupBox4.Controls.Add(Me.SaleAnyDiscPartySameItem)
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 322)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(490, 81)
        Me.GroupBox4.TabIndex = 15230
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Discount Mode for Sale"
        Me.GroupBox4.Visible = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Enabled = False
        Me.RadioButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.ForeColor = System.Drawing.Color.Black
        Me.RadioButton3.Location = New System.Drawing.Point(8, 57)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(129, 20)
        Me.RadioButton3.TabIndex = 4
        Me.RadioButton3.Text = "Multiple Price List"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'SaleModeDiscDefMaster
        '
        Me.SaleModeDiscDefMaster.AutoSize = True
        Me.SaleModeDiscDefMaster.Checked = True
        Me.SaleModeDiscDefMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaleModeDiscDefMaster.ForeColor = System.Drawing.Color.Black
        Me.SaleModeDiscDefMaster.Location = New System.Drawing.Point(8, 16)
        Me.SaleModeDiscDefMaster.Name = "SaleModeDiscDefMaster"
        Me.SaleModeDiscDefMaster.Size = New System.Drawing.Size(169, 20)
        Me.SaleModeDiscDefMaster.TabIndex = 0
        Me.SaleModeDiscDefMaster.TabStop = True
        Me.SaleModeDiscDefMaster.Text = "Default from Item Master"
        Me.SaleModeDiscDefMaster.UseVisualStyleBackColor = True
        '
        'SaleSameDiscPartySameItem
        '
        Me.SaleSameDiscPartySameItem.AutoSize = True
        Me.SaleSameDiscPartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaleSameDiscPartySameItem.ForeColor = System.Drawing.Color.Black
        Me.SaleSameDiscPartySameItem.Location = New System.Drawing.Point(209, 16)
        Me.SaleSameDiscPartySameItem.Name = "SaleSameDiscPartySameItem"
        Me.SaleSameDiscPartySameItem.Size = New System.Drawing.Size(261, 20)
        Me.SaleSameDiscPartySameItem.TabIndex = 1
        Me.SaleSameDiscPartySameItem.Text = "Last Discount (Same Party - Same Item)"
        Me.SaleSameDiscPartySameItem.UseVisualStyleBackColor = True
        '
        'SalePartyDiscItemWise
        '
        Me.SalePartyDiscItemWise.AutoSize = True
        Me.SalePartyDiscItemWise.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalePartyDiscItemWise.ForeColor = System.Drawing.Color.Black
        Me.SalePartyDiscItemWise.Location = New System.Drawing.Point(262, 36)
        Me.SalePartyDiscItemWise.Name = "SalePartyDiscItemWise"
        Me.SalePartyDiscItemWise.Size = New System.Drawing.Size(219, 20)
        Me.SalePartyDiscItemWise.TabIndex = 3
        Me.SalePartyDiscItemWise.Text = "Party Item-wise Disount Structure"
        Me.SalePartyDiscItemWise.UseVisualStyleBackColor = True
        '
        'SaleAnyDiscPartySameItem
        '
        Me.SaleAnyDiscPartySameItem.AutoSize = True
        Me.SaleAnyDiscPartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaleAnyDiscPartySameItem.ForeColor = System.Drawing.Color.Black
        Me.SaleAnyDiscPartySameItem.Location = New System.Drawing.Point(8, 36)
        Me.SaleAnyDiscPartySameItem.Name = "SaleAnyDiscPartySameItem"
        Me.SaleAnyDiscPartySameItem.Size = New System.Drawing.Size(248, 20)
        Me.SaleAnyDiscPartySameItem.TabIndex = 2
        Me.SaleAnyDiscPartySameItem.Text = "Last Discount (Any Party - Same Item)"
        Me.SaleAnyDiscPartySameItem.UseVisualStyleBackColor = True
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.Location = New System.Drawing.Point(510, 142)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(291, 16)
        Me.Label117.TabIndex = 15229
        Me.Label117.Text = "Update Purchase Price In Master From Voucher"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(8, 141)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(269, 16)
        Me.Label119.TabIndex = 15228
        Me.Label119.Text = "Update Sales Price In Master From Voucher"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtPurcMultiPriceList)
        Me.GroupBox2.Controls.Add(Me.cmdPurMultiple)
        Me.GroupBox2.Controls.Add(Me.PurPriceMultpleList)
        Me.GroupBox2.Controls.Add(Me.PurModePriceDefMaster)
        Me.GroupBox2.Controls.Add(Me.PurSamePricePartySameItem)
        Me.GroupBox2.Controls.Add(Me.PurAnyPricePartySameItem)
        Me.GroupBox2.Controls.Add(Me.PurPartyPriceItemWise)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(506, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(490, 131)
        Me.GroupBox2.TabIndex = 15227
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Price Mode for Purchase"
        '
        'txtPurcMultiPriceList
        '
        Me.txtPurcMultiPriceList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurcMultiPriceList.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPurcMultiPriceList.Location = New System.Drawing.Point(221, 33)
        Me.txtPurcMultiPriceList.Name = "txtPurcMultiPriceList"
        Me.txtPurcMultiPriceList.Size = New System.Drawing.Size(262, 24)
        Me.txtPurcMultiPriceList.TabIndex = 20
        Me.txtPurcMultiPriceList.TextControl = ""
        Me.txtPurcMultiPriceList.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPurcMultiPriceList.TextListHeight = 70
        Me.txtPurcMultiPriceList.Visible = False
        '
        'cmdPurMultiple
        '
        Me.cmdPurMultiple.ForeColor = System.Drawing.Color.Black
        Me.cmdPurMultiple.Location = New System.Drawing.Point(158, 100)
        Me.cmdPurMultiple.Name = "cmdPurMultiple"
        Me.cmdPurMultiple.Size = New System.Drawing.Size(93, 23)
        Me.cmdPurMultiple.TabIndex = 21
        Me.cmdPurMultiple.Text = "Configure"
        Me.cmdPurMultiple.UseVisualStyleBackColor = True
        Me.cmdPurMultiple.Visible = False
        '
        'PurPriceMultpleList
        '
        Me.PurPriceMultpleList.AutoSize = True
        Me.PurPriceMultpleList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurPriceMultpleList.ForeColor = System.Drawing.Color.Black
        Me.PurPriceMultpleList.Location = New System.Drawing.Point(16, 102)
        Me.PurPriceMultpleList.Name = "PurPriceMultpleList"
        Me.PurPriceMultpleList.Size = New System.Drawing.Size(129, 20)
        Me.PurPriceMultpleList.TabIndex = 10
        Me.PurPriceMultpleList.Text = "Multiple Price List"
        Me.PurPriceMultpleList.UseVisualStyleBackColor = True
        '
        'PurModePriceDefMaster
        '
        Me.PurModePriceDefMaster.AutoSize = True
        Me.PurModePriceDefMaster.Checked = True
        Me.PurModePriceDefMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurModePriceDefMaster.ForeColor = System.Drawing.Color.Black
        Me.PurModePriceDefMaster.Location = New System.Drawing.Point(16, 16)
        Me.PurModePriceDefMaster.Name = "PurModePriceDefMaster"
        Me.PurModePriceDefMaster.Size = New System.Drawing.Size(169, 20)
        Me.PurModePriceDefMaster.TabIndex = 11111
        Me.PurModePriceDefMaster.TabStop = True
        Me.PurModePriceDefMaster.Text = "Default from Item Master"
        Me.PurModePriceDefMaster.UseVisualStyleBackColor = True
        '
        'PurSamePricePartySameItem
        '
        Me.PurSamePricePartySameItem.AutoSize = True
        Me.PurSamePricePartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurSamePricePartySameItem.ForeColor = System.Drawing.Color.Black
        Me.PurSamePricePartySameItem.Location = New System.Drawing.Point(16, 55)
        Me.PurSamePricePartySameItem.Name = "PurSamePricePartySameItem"
        Me.PurSamePricePartySameItem.Size = New System.Drawing.Size(240, 20)
        Me.PurSamePricePartySameItem.TabIndex = 7
        Me.PurSamePricePartySameItem.Text = "Last Price (Same Party - Same Item)"
        Me.PurSamePricePartySameItem.UseVisualStyleBackColor = True
        '
        'PurAnyPricePartySameItem
        '
        Me.PurAnyPricePartySameItem.AutoSize = True
        Me.PurAnyPricePartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurAnyPricePartySameItem.ForeColor = System.Drawing.Color.Black
        Me.PurAnyPricePartySameItem.Location = New System.Drawing.Point(16, 77)
        Me.PurAnyPricePartySameItem.Name = "PurAnyPricePartySameItem"
        Me.PurAnyPricePartySameItem.Size = New System.Drawing.Size(227, 20)
        Me.PurAnyPricePartySameItem.TabIndex = 8
        Me.PurAnyPricePartySameItem.Text = "Last Price (Any Party - Same Item)"
        Me.PurAnyPricePartySameItem.UseVisualStyleBackColor = True
        '
        'PurPartyPriceItemWise
        '
        Me.PurPartyPriceItemWise.AutoSize = True
        Me.PurPartyPriceItemWise.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurPartyPriceItemWise.ForeColor = System.Drawing.Color.Black
        Me.PurPartyPriceItemWise.Location = New System.Drawing.Point(16, 36)
        Me.PurPartyPriceItemWise.Name = "PurPartyPriceItemWise"
        Me.PurPartyPriceItemWise.Size = New System.Drawing.Size(205, 20)
        Me.PurPartyPriceItemWise.TabIndex = 9
        Me.PurPartyPriceItemWise.Text = "Party Item-wise Price Structure"
        Me.PurPartyPriceItemWise.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(987, 494)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(93, 23)
        Me.Button17.TabIndex = 15
        Me.Button17.Text = "Next - F2 =>>"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(6, 494)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(93, 23)
        Me.Button18.TabIndex = 0
        Me.Button18.Text = "<<= F1 - Back"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(8, 273)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(199, 16)
        Me.Label108.TabIndex = 15220
        Me.Label108.Text = "Enable Item Wise Notional Field"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(8, 219)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(161, 16)
        Me.Label60.TabIndex = 15217
        Me.Label60.Text = "Enable Item Wise Markup"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(8, 166)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(168, 16)
        Me.Label27.TabIndex = 15216
        Me.Label27.Text = "Enable Item Wise Discount"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSaleMultiPriceList)
        Me.GroupBox1.Controls.Add(Me.cmdSaleMultiple)
        Me.GroupBox1.Controls.Add(Me.SalePriceMultpleList)
        Me.GroupBox1.Controls.Add(Me.SaleModePriceDefMaster)
        Me.GroupBox1.Controls.Add(Me.SaleSamePricePartySameItem)
        Me.GroupBox1.Controls.Add(Me.SaleAnyPricePartySameItem)
        Me.GroupBox1.Controls.Add(Me.SalePartyPriceItemWise)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(9, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(490, 131)
        Me.GroupBox1.TabIndex = 15226
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Price Mode for Sale"
        '
        'txtSaleMultiPriceList
        '
        Me.txtSaleMultiPriceList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleMultiPriceList.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSaleMultiPriceList.Location = New System.Drawing.Point(219, 36)
        Me.txtSaleMultiPriceList.Name = "txtSaleMultiPriceList"
        Me.txtSaleMultiPriceList.Size = New System.Drawing.Size(261, 24)
        Me.txtSaleMultiPriceList.TabIndex = 15
        Me.txtSaleMultiPriceList.TextControl = ""
        Me.txtSaleMultiPriceList.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleMultiPriceList.TextListHeight = 70
        Me.txtSaleMultiPriceList.Visible = False
        '
        'cmdSaleMultiple
        '
        Me.cmdSaleMultiple.ForeColor = System.Drawing.Color.Black
        Me.cmdSaleMultiple.Location = New System.Drawing.Point(157, 102)
        Me.cmdSaleMultiple.Name = "cmdSaleMultiple"
        Me.cmdSaleMultiple.Size = New System.Drawing.Size(93, 23)
        Me.cmdSaleMultiple.TabIndex = 16
        Me.cmdSaleMultiple.Text = "Configure"
        Me.cmdSaleMultiple.UseVisualStyleBackColor = True
        Me.cmdSaleMultiple.Visible = False
        '
        'SalePriceMultpleList
        '
        Me.SalePriceMultpleList.AutoSize = True
        Me.SalePriceMultpleList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalePriceMultpleList.ForeColor = System.Drawing.Color.Black
        Me.SalePriceMultpleList.Location = New System.Drawing.Point(15, 102)
        Me.SalePriceMultpleList.Name = "SalePriceMultpleList"
        Me.SalePriceMultpleList.Size = New System.Drawing.Size(129, 20)
        Me.SalePriceMultpleList.TabIndex = 4
        Me.SalePriceMultpleList.Text = "Multiple Price List"
        Me.SalePriceMultpleList.UseVisualStyleBackColor = True
        '
        'SaleModePriceDefMaster
        '
        Me.SaleModePriceDefMaster.AutoSize = True
        Me.SaleModePriceDefMaster.Checked = True
        Me.SaleModePriceDefMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaleModePriceDefMaster.ForeColor = System.Drawing.Color.Black
        Me.SaleModePriceDefMaster.Location = New System.Drawing.Point(15, 16)
        Me.SaleModePriceDefMaster.Name = "SaleModePriceDefMaster"
        Me.SaleModePriceDefMaster.Size = New System.Drawing.Size(169, 20)
        Me.SaleModePriceDefMaster.TabIndex = 0
        Me.SaleModePriceDefMaster.TabStop = True
        Me.SaleModePriceDefMaster.Text = "Default from Item Master"
        Me.SaleModePriceDefMaster.UseVisualStyleBackColor = True
        '
        'SaleSamePricePartySameItem
        '
        Me.SaleSamePricePartySameItem.AutoSize = True
        Me.SaleSamePricePartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaleSamePricePartySameItem.ForeColor = System.Drawing.Color.Black
        Me.SaleSamePricePartySameItem.Location = New System.Drawing.Point(15, 57)
        Me.SaleSamePricePartySameItem.Name = "SaleSamePricePartySameItem"
        Me.SaleSamePricePartySameItem.Size = New System.Drawing.Size(240, 20)
        Me.SaleSamePricePartySameItem.TabIndex = 1
        Me.SaleSamePricePartySameItem.Text = "Last Price (Same Party - Same Item)"
        Me.SaleSamePricePartySameItem.UseVisualStyleBackColor = True
        '
        'SaleAnyPricePartySameItem
        '
        Me.SaleAnyPricePartySameItem.AutoSize = True
        Me.SaleAnyPricePartySameItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaleAnyPricePartySameItem.ForeColor = System.Drawing.Color.Black
        Me.SaleAnyPricePartySameItem.Location = New System.Drawing.Point(15, 78)
        Me.SaleAnyPricePartySameItem.Name = "SaleAnyPricePartySameItem"
        Me.SaleAnyPricePartySameItem.Size = New System.Drawing.Size(227, 20)
        Me.SaleAnyPricePartySameItem.TabIndex = 2
        Me.SaleAnyPricePartySameItem.Text = "Last Price (Any Party - Same Item)"
        Me.SaleAnyPricePartySameItem.UseVisualStyleBackColor = True
        '
        'SalePartyPriceItemWise
        '
        Me.SalePartyPriceItemWise.AutoSize = True
        Me.SalePartyPriceItemWise.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalePartyPriceItemWise.ForeColor = System.Drawing.Color.Black
        Me.SalePartyPriceItemWise.Location = New System.Drawing.Point(15, 36)
        Me.SalePartyPriceItemWise.Name = "SalePartyPriceItemWise"
        Me.SalePartyPriceItemWise.Size = New System.Drawing.Size(205, 20)
        Me.SalePartyPriceItemWise.TabIndex = 3
        Me.SalePartyPriceItemWise.Text = "Party Item-wise Price Structure"
        Me.SalePartyPriceItemWise.UseVisualStyleBackColor = True
        '
        'txtEnablePurPrice
        '
        Me.txtEnablePurPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnablePurPrice.Location = New System.Drawing.Point(815, 139)
        Me.txtEnablePurPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePurPrice.Name = "txtEnablePurPrice"
        Me.txtEnablePurPrice.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePurPrice.TabIndex = 2
        Me.txtEnablePurPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnablePurPrice.TextControl = "N"
        Me.txtEnablePurPrice.TextDecimalLen = 2
        Me.txtEnablePurPrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnablePurPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnablePurPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnablePurPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePurPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnablePurPrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnablePurPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnablePurPrice.TextMaxLength = 0
        Me.txtEnablePurPrice.TextPasswordChar = Nothing
        '
        'txtEnableSaleprice
        '
        Me.txtEnableSaleprice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableSaleprice.Location = New System.Drawing.Point(282, 138)
        Me.txtEnableSaleprice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSaleprice.Name = "txtEnableSaleprice"
        Me.txtEnableSaleprice.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSaleprice.TabIndex = 1
        Me.txtEnableSaleprice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableSaleprice.TextControl = "N"
        Me.txtEnableSaleprice.TextDecimalLen = 2
        Me.txtEnableSaleprice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableSaleprice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableSaleprice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableSaleprice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSaleprice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableSaleprice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableSaleprice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableSaleprice.TextMaxLength = 0
        Me.txtEnableSaleprice.TextPasswordChar = Nothing
        '
        'txtEnableMarkup
        '
        Me.txtEnableMarkup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMarkup.Location = New System.Drawing.Point(282, 216)
        Me.txtEnableMarkup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMarkup.Name = "txtEnableMarkup"
        Me.txtEnableMarkup.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMarkup.TabIndex = 8
        Me.txtEnableMarkup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMarkup.TextControl = "N"
        Me.txtEnableMarkup.TextDecimalLen = 2
        Me.txtEnableMarkup.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMarkup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMarkup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMarkup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMarkup.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMarkup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMarkup.TextMaxLength = 0
        Me.txtEnableMarkup.TextPasswordChar = Nothing
        '
        'txtEnableDiscount
        '
        Me.txtEnableDiscount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableDiscount.Location = New System.Drawing.Point(282, 163)
        Me.txtEnableDiscount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableDiscount.Name = "txtEnableDiscount"
        Me.txtEnableDiscount.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableDiscount.TabIndex = 3
        Me.txtEnableDiscount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableDiscount.TextControl = "N"
        Me.txtEnableDiscount.TextDecimalLen = 2
        Me.txtEnableDiscount.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableDiscount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableDiscount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableDiscount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableDiscount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableDiscount.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableDiscount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableDiscount.TextMaxLength = 0
        Me.txtEnableDiscount.TextPasswordChar = Nothing
        '
        'TabAccounts
        '
        Me.TabAccounts.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabAccounts.Controls.Add(Me.txtCompanyFSSAINo)
        Me.TabAccounts.Controls.Add(Me.Label190)
        Me.TabAccounts.Controls.Add(Me.txtEnableFSSAINo)
        Me.TabAccounts.Controls.Add(Me.Label189)
        Me.TabAccounts.Controls.Add(Me.txtEnableBillByBill)
        Me.TabAccounts.Controls.Add(Me.txtEnableCreditLimit)
        Me.TabAccounts.Controls.Add(Me.txtEnableSalesMan)
        Me.TabAccounts.Controls.Add(Me.txtEnableAccImg)
        Me.TabAccounts.Controls.Add(Me.txtAccImageBasis)
        Me.TabAccounts.Controls.Add(Me.txtEnableMultiCurr)
        Me.TabAccounts.Controls.Add(Me.txtEnableAccCurrBalance)
        Me.TabAccounts.Controls.Add(Me.txtEnableTillVchDate)
        Me.TabAccounts.Controls.Add(Me.txtBSheetStkUpdate)
        Me.TabAccounts.Controls.Add(Me.txtEnableAccCate)
        Me.TabAccounts.Controls.Add(Me.txtEnableMultiContacts)
        Me.TabAccounts.Controls.Add(Me.txtEnableChequePrint)
        Me.TabAccounts.Controls.Add(Me.txtEnablePostDateChque)
        Me.TabAccounts.Controls.Add(Me.txtEnableBankRecon)
        Me.TabAccounts.Controls.Add(Me.txtEnableLedgerRec)
        Me.TabAccounts.Controls.Add(Me.txtEnableBirthAnniversary)
        Me.TabAccounts.Controls.Add(Me.txtEnableCompActDepr)
        Me.TabAccounts.Controls.Add(Me.EnableAccAlias)
        Me.TabAccounts.Controls.Add(Me.txtEnableCrBalUnderCrGrp)
        Me.TabAccounts.Controls.Add(Me.txtEnableDrBalUnderDrGrp)
        Me.TabAccounts.Controls.Add(Me.txtEnableBudgets)
        Me.TabAccounts.Controls.Add(Me.txtEnableCostCentre)
        Me.TabAccounts.Controls.Add(Me.txtEnableSelnoviaSettNonAccVch)
        Me.TabAccounts.Controls.Add(Me.Label172)
        Me.TabAccounts.Controls.Add(Me.CmdAccDiscount)
        Me.TabAccounts.Controls.Add(Me.CmdAccInterest)
        Me.TabAccounts.Controls.Add(Me.Label168)
        Me.TabAccounts.Controls.Add(Me.cmdCostCenter)
        Me.TabAccounts.Controls.Add(Me.Label165)
        Me.TabAccounts.Controls.Add(Me.Label130)
        Me.TabAccounts.Controls.Add(Me.cmdAutoAlias)
        Me.TabAccounts.Controls.Add(Me.Label109)
        Me.TabAccounts.Controls.Add(Me.Label107)
        Me.TabAccounts.Controls.Add(Me.txtGPPercent)
        Me.TabAccounts.Controls.Add(Me.Label106)
        Me.TabAccounts.Controls.Add(Me.cmdMultiCurr)
        Me.TabAccounts.Controls.Add(Me.Label82)
        Me.TabAccounts.Controls.Add(Me.Button2)
        Me.TabAccounts.Controls.Add(Me.cmdBrowseAcc)
        Me.TabAccounts.Controls.Add(Me.txtAccImgFloder)
        Me.TabAccounts.Controls.Add(Me.lblAccFolder)
        Me.TabAccounts.Controls.Add(Me.Label64)
        Me.TabAccounts.Controls.Add(Me.Label62)
        Me.TabAccounts.Controls.Add(Me.Label30)
        Me.TabAccounts.Controls.Add(Me.cmdSalesMan)
        Me.TabAccounts.Controls.Add(Me.cmdCrdLmt)
        Me.TabAccounts.Controls.Add(Me.cmdBillByBill)
        Me.TabAccounts.Controls.Add(Me.txtEnableAccDiscRate)
        Me.TabAccounts.Controls.Add(Me.Label15)
        Me.TabAccounts.Controls.Add(Me.Label13)
    End Sub

End Class
