Partial Class frmItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'txtAltPurPrice
        '
        Me.txtAltPurPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltPurPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltPurPrice.TextMaxLength = 0
        Me.txtAltPurPrice.TextPasswordChar = Nothing
        '
        'txtAltMRPPrice
        '
        Me.txtAltMRPPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltMRPPrice.Location = New System.Drawing.Point(530, 107)
        Me.txtAltMRPPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAltMRPPrice.Name = "txtAltMRPPrice"
        Me.txtAltMRPPrice.Size = New System.Drawing.Size(111, 22)
        Me.txtAltMRPPrice.TabIndex = 32
        Me.txtAltMRPPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltMRPPrice.TextControl = "0.00"
        Me.txtAltMRPPrice.TextDecimalLen = 2
        Me.txtAltMRPPrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAltMRPPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltMRPPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltMRPPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltMRPPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtAltMRPPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltMRPPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltMRPPrice.TextMaxLength = 0
        Me.txtAltMRPPrice.TextPasswordChar = Nothing
        '
        'txtAltMinSale
        '
        Me.txtAltMinSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltMinSale.Location = New System.Drawing.Point(530, 132)
        Me.txtAltMinSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAltMinSale.Name = "txtAltMinSale"
        Me.txtAltMinSale.Size = New System.Drawing.Size(111, 22)
        Me.txtAltMinSale.TabIndex = 33
        Me.txtAltMinSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltMinSale.TextControl = "0.00"
        Me.txtAltMinSale.TextDecimalLen = 2
        Me.txtAltMinSale.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAltMinSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltMinSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltMinSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltMinSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtAltMinSale.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltMinSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltMinSale.TextMaxLength = 0
        Me.txtAltMinSale.TextPasswordChar = Nothing
        '
        'txtSalePrice
        '
        Me.txtSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice.Location = New System.Drawing.Point(196, 57)
        Me.txtSalePrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.Size = New System.Drawing.Size(111, 22)
        Me.txtSalePrice.TabIndex = 25
        Me.txtSalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSalePrice.TextControl = "0.00"
        Me.txtSalePrice.TextDecimalLen = 2
        Me.txtSalePrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtSalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalePrice.TextMaxLength = 0
        Me.txtSalePrice.TextPasswordChar = Nothing
        '
        'txtPurPrice
        '
        Me.txtPurPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurPrice.Location = New System.Drawing.Point(196, 82)
        Me.txtPurPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurPrice.Name = "txtPurPrice"
        Me.txtPurPrice.Size = New System.Drawing.Size(111, 22)
        Me.txtPurPrice.TabIndex = 26
        Me.txtPurPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurPrice.TextControl = "0.00"
        Me.txtPurPrice.TextDecimalLen = 2
        Me.txtPurPrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPurPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtPurPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPurPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurPrice.TextMaxLength = 0
        Me.txtPurPrice.TextPasswordChar = Nothing
        '
        'txtMRPPrice
        '
        Me.txtMRPPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMRPPrice.Location = New System.Drawing.Point(196, 107)
        Me.txtMRPPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMRPPrice.Name = "txtMRPPrice"
        Me.txtMRPPrice.Size = New System.Drawing.Size(111, 22)
        Me.txtMRPPrice.TabIndex = 27
        Me.txtMRPPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMRPPrice.TextControl = "0.00"
        Me.txtMRPPrice.TextDecimalLen = 2
        Me.txtMRPPrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMRPPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMRPPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMRPPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMRPPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtMRPPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMRPPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMRPPrice.TextMaxLength = 0
        Me.txtMRPPrice.TextPasswordChar = Nothing
        '
        'txtMinSale
        '
        Me.txtMinSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMinSale.Location = New System.Drawing.Point(196, 132)
        Me.txtMinSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMinSale.Name = "txtMinSale"
        Me.txtMinSale.Size = New System.Drawing.Size(111, 22)
        Me.txtMinSale.TabIndex = 28
        Me.txtMinSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMinSale.TextControl = "0.00"
        Me.txtMinSale.TextDecimalLen = 2
        Me.txtMinSale.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMinSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMinSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMinSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMinSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtMinSale.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMinSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMinSale.TextMaxLength = 0
        Me.txtMinSale.TextPasswordChar = Nothing
        '
        'txtSelfPrice
        '
        Me.txtSelfPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSelfPrice.Location = New System.Drawing.Point(196, 157)
        Me.txtSelfPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSelfPrice.Name = "txtSelfPrice"
        Me.txtSelfPrice.Size = New System.Drawing.Size(111, 22)
        Me.txtSelfPrice.TabIndex = 29
        Me.txtSelfPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSelfPrice.TextControl = "0.00"
        Me.txtSelfPrice.TextDecimalLen = 2
        Me.txtSelfPrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSelfPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSelfPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSelfPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSelfPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtSelfPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSelfPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSelfPrice.TextMaxLength = 0
        Me.txtSelfPrice.TextPasswordChar = Nothing
        '
        'txtMultiPricePur
        '
        Me.txtMultiPricePur.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMultiPricePur.Location = New System.Drawing.Point(259, 253)
        Me.txtMultiPricePur.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMultiPricePur.Name = "txtMultiPricePur"
        Me.txtMultiPricePur.Size = New System.Drawing.Size(22, 22)
        Me.txtMultiPricePur.TabIndex = 43
        Me.txtMultiPricePur.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMultiPricePur.TextControl = "N"
        Me.txtMultiPricePur.TextDecimalLen = 2
        Me.txtMultiPricePur.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMultiPricePur.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMultiPricePur.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMultiPricePur.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMultiPricePur.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMultiPricePur.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMultiPricePur.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMultiPricePur.TextMaxLength = 0
        Me.txtMultiPricePur.TextPasswordChar = Nothing
        Me.txtMultiPricePur.Visible = False
        '
        'txtMultiPriceSale
        '
        Me.txtMultiPriceSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMultiPriceSale.Location = New System.Drawing.Point(260, 223)
        Me.txtMultiPriceSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMultiPriceSale.Name = "txtMultiPriceSale"
        Me.txtMultiPriceSale.Size = New System.Drawing.Size(22, 22)
        Me.txtMultiPriceSale.TabIndex = 40
        Me.txtMultiPriceSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMultiPriceSale.TextControl = "N"
        Me.txtMultiPriceSale.TextDecimalLen = 2
        Me.txtMultiPriceSale.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMultiPriceSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMultiPriceSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMultiPriceSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMultiPriceSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMultiPriceSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMultiPriceSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMultiPriceSale.TextMaxLength = 0
        Me.txtMultiPriceSale.TextPasswordChar = Nothing
        Me.txtMultiPriceSale.Visible = False
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(12, 39)
        Me.KpGroup2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(315, 151)
        Me.KpGroup2.TabIndex = 15268
        Me.KpGroup2.TextControl = "Price Info For Main Unit"
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(334, 39)
        Me.KpGroup3.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(315, 148)
        Me.KpGroup3.TabIndex = 15269
        Me.KpGroup3.TextControl = "Price Info For Alt. Unit"
        '
        'KpGroup4
        '
        Me.KpGroup4.Location = New System.Drawing.Point(655, 39)
        Me.KpGroup4.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(315, 147)
        Me.KpGroup4.TabIndex = 15270
        Me.KpGroup4.TextControl = "Price Info For Sub. Unit"
        '
        'TabDiscountMarkup
        '
        Me.TabDiscountMarkup.BackColor = System.Drawing.SystemColors.Control
        Me.TabDiscountMarkup.Controls.Add(Me.txtSaleDisComp)
        Me.TabDiscountMarkup.Controls.Add(Me.txtPurDisComp)
        Me.TabDiscountMarkup.Controls.Add(Me.txtSaleDisStructure)
        Me.TabDiscountMarkup.Controls.Add(Me.txtPurDisStructure)
        Me.TabDiscountMarkup.Controls.Add(Me.txtSaleSpcDiscount)
        Me.TabDiscountMarkup.Controls.Add(Me.txtPurSpcDiscount)
        Me.TabDiscountMarkup.Controls.Add(Me.txtSaleCompMarkUp)
        Me.TabDiscountMarkup.Controls.Add(Me.txtPurCompMarkUp)
        Me.TabDiscountMarkup.Controls.Add(Me.txtSaleStrucMarkUp)
        Me.TabDiscountMarkup.Controls.Add(Me.txtPurStrucMarkUp)
        Me.TabDiscountMarkup.Controls.Add(Me.txtSaleSpcMarkup)
        Me.TabDiscountMarkup.Controls.Add(Me.txtPurSpcMarkup)
        Me.TabDiscountMarkup.Controls.Add(Me.txtSaleNotionalValue)
        Me.TabDiscountMarkup.Controls.Add(Me.txtPurNotionalValue)
        Me.TabDiscountMarkup.Controls.Add(Me.Label18)
        Me.TabDiscountMarkup.Controls.Add(Me.Label19)
        Me.TabDiscountMarkup.Controls.Add(Me.Button4)
        Me.TabDiscountMarkup.Controls.Add(Me.Button5)
        Me.TabDiscountMarkup.Controls.Add(Me.Label69)
        Me.TabDiscountMarkup.Controls.Add(Me.Label70)
        Me.TabDiscountMarkup.Controls.Add(Me.Label72)
        Me.TabDiscountMarkup.Controls.Add(Me.Label73)
        Me.TabDiscountMarkup.Controls.Add(Me.Label66)
        Me.TabDiscountMarkup.Controls.Add(Me.Label67)
        Me.TabDiscountMarkup.Controls.Add(Me.Label63)
        Me.TabDiscountMarkup.Controls.Add(Me.Label64)
        Me.TabDiscountMarkup.Location = New System.Drawing.Point(4, 22)
        Me.TabDiscountMarkup.Name = "TabDiscountMarkup"
        Me.TabDiscountMarkup.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDiscountMarkup.Size = New System.Drawing.Size(977, 416)
        Me.TabDiscountMarkup.TabIndex = 5
        Me.TabDiscountMarkup.Text = "Discount & Markup"
        '
        'txtSaleDisComp
        '
        Me.txtSaleDisComp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleDisComp.Location = New System.Drawing.Point(217, 35)
        Me.txtSaleDisComp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleDisComp.Name = "txtSaleDisComp"
        Me.txtSaleDisComp.Size = New System.Drawing.Size(111, 22)
        Me.txtSaleDisComp.TabIndex = 43
        Me.txtSaleDisComp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleDisComp.TextControl = "0.00"
        Me.txtSaleDisComp.TextDecimalLen = 2
        Me.txtSaleDisComp.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSaleDisComp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleDisComp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleDisComp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleDisComp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleDisComp.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtSaleDisComp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleDisComp.TextMaxLength = 0
        Me.txtSaleDisComp.TextPasswordChar = Nothing
        '
        'txtPurDisComp
        '
        Me.txtPurDisComp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurDisComp.Location = New System.Drawing.Point(592, 35)
        Me.txtPurDisComp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurDisComp.Name = "txtPurDisComp"
        Me.txtPurDisComp.Size = New System.Drawing.Size(111, 22)
        Me.txtPurDisComp.TabIndex = 51
        Me.txtPurDisComp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurDisComp.TextControl = "0.00"
        Me.txtPurDisComp.TextDecimalLen = 2
        Me.txtPurDisComp.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPurDisComp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurDisComp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurDisComp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurDisComp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurDisComp.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtPurDisComp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurDisComp.TextMaxLength = 0
        Me.txtPurDisComp.TextPasswordChar = Nothing
        '
        'txtSaleDisStructure
        '
        Me.txtSaleDisStructure.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleDisStructure.Location = New System.Drawing.Point(217, 60)
        Me.txtSaleDisStructure.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleDisStructure.Name = "txtSaleDisStructure"
        Me.txtSaleDisStructure.Size = New System.Drawing.Size(22, 22)
        Me.txtSaleDisStructure.TabIndex = 44
        Me.txtSaleDisStructure.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleDisStructure.TextControl = "N"
        Me.txtSaleDisStructure.TextDecimalLen = 2
        Me.txtSaleDisStructure.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSaleDisStructure.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleDisStructure.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleDisStructure.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleDisStructure.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleDisStructure.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSaleDisStructure.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleDisStructure.TextMaxLength = 0
        Me.txtSaleDisStructure.TextPasswordChar = Nothing
        '
        'txtPurDisStructure
        '
        Me.txtPurDisStructure.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurDisStructure.Location = New System.Drawing.Point(592, 60)
        Me.txtPurDisStructure.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurDisStructure.Name = "txtPurDisStructure"
        Me.txtPurDisStructure.Size = New System.Drawing.Size(22, 22)
        Me.txtPurDisStructure.TabIndex = 52
        Me.txtPurDisStructure.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurDisStructure.TextControl = "N"
        Me.txtPurDisStructure.TextDecimalLen = 2
        Me.txtPurDisStructure.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPurDisStructure.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurDisStructure.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurDisStructure.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurDisStructure.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurDisStructure.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPurDisStructure.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurDisStructure.TextMaxLength = 0
        Me.txtPurDisStructure.TextPasswordChar = Nothing
        '
        'txtSaleSpcDiscount
        '
        Me.txtSaleSpcDiscount.BlockMasterType_CodeAllocate = CType(0 , Long)
        Me.txtSaleSpcDiscount.ListBinMC_CodeAllocate = CType(201 , Long)
        Me.txtSaleSpcDiscount.ListLoadType = CybeVia.ListLoadType.ItemDiscount
        Me.txtSaleSpcDiscount.ListParameterGrpCode_CodeAllocate = CType(-1 , Long)
        Me.txtSaleSpcDiscount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleSpcDiscount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleSpcDiscount.Location = New System.Drawing.Point(12, 85)
        Me.txtSaleSpcDiscount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleSpcDiscount.Name = "txtSaleSpcDiscount"
        Me.txtSaleSpcDiscount.Size = New System.Drawing.Size(314, 22)
        Me.txtSaleSpcDiscount.TabIndex = 45
        Me.txtSaleSpcDiscount.TextControl = ""
        Me.txtSaleSpcDiscount.TextGridListName = ""
        Me.txtSaleSpcDiscount.TextListBefore = ""
        Me.txtSaleSpcDiscount.TextListHeight = 114
        Me.txtSaleSpcDiscount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleSpcDiscount.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSaleSpcDiscount.Visible = False
        '
        'txtPurSpcDiscount
        '
        Me.txtPurSpcDiscount.BlockMasterType_CodeAllocate = CType(0 , Long)
        Me.txtPurSpcDiscount.ListBinMC_CodeAllocate = CType(201 , Long)
        Me.txtPurSpcDiscount.ListLoadType = CybeVia.ListLoadType.ItemDiscount
        Me.txtPurSpcDiscount.ListParameterGrpCode_CodeAllocate = CType(-1 , Long)
        Me.txtPurSpcDiscount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPurSpcDiscount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPurSpcDiscount.Location = New System.Drawing.Point(365, 85)
        Me.txtPurSpcDiscount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurSpcDiscount.Name = "txtPurSpcDiscount"
        Me.txtPurSpcDiscount.Size = New System.Drawing.Size(336, 22)
        Me.txtPurSpcDiscount.TabIndex = 53
        Me.txtPurSpcDiscount.TextControl = ""
        Me.txtPurSpcDiscount.TextGridListName = ""
        Me.txtPurSpcDiscount.TextListBefore = ""
        Me.txtPurSpcDiscount.TextListHeight = 114
        Me.txtPurSpcDiscount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurSpcDiscount.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPurSpcDiscount.Visible = False
        '
        'txtSaleCompMarkUp
        '
        Me.txtSaleCompMarkUp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleCompMarkUp.Location = New System.Drawing.Point(217, 135)
        Me.txtSaleCompMarkUp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleCompMarkUp.Name = "txtSaleCompMarkUp"
        Me.txtSaleCompMarkUp.Size = New System.Drawing.Size(111, 22)
        Me.txtSaleCompMarkUp.TabIndex = 47
        Me.txtSaleCompMarkUp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleCompMarkUp.TextControl = "0.00"
        Me.txtSaleCompMarkUp.TextDecimalLen = 2
        Me.txtSaleCompMarkUp.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSaleCompMarkUp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleCompMarkUp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleCompMarkUp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleCompMarkUp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleCompMarkUp.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtSaleCompMarkUp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleCompMarkUp.TextMaxLength = 0
        Me.txtSaleCompMarkUp.TextPasswordChar = Nothing
        '
        'txtPurCompMarkUp
        '
        Me.txtPurCompMarkUp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurCompMarkUp.Location = New System.Drawing.Point(592, 135)
        Me.txtPurCompMarkUp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurCompMarkUp.Name = "txtPurCompMarkUp"
        Me.txtPurCompMarkUp.Size = New System.Drawing.Size(111, 22)
        Me.txtPurCompMarkUp.TabIndex = 55
        Me.txtPurCompMarkUp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurCompMarkUp.TextControl = "0.00"
        Me.txtPurCompMarkUp.TextDecimalLen = 2
        Me.txtPurCompMarkUp.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPurCompMarkUp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurCompMarkUp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurCompMarkUp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurCompMarkUp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurCompMarkUp.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtPurCompMarkUp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurCompMarkUp.TextMaxLength = 0
        Me.txtPurCompMarkUp.TextPasswordChar = Nothing
        '
        'txtSaleStrucMarkUp
        '
        Me.txtSaleStrucMarkUp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleStrucMarkUp.Location = New System.Drawing.Point(217, 160)
        Me.txtSaleStrucMarkUp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleStrucMarkUp.Name = "txtSaleStrucMarkUp"
        Me.txtSaleStrucMarkUp.Size = New System.Drawing.Size(22, 22)
        Me.txtSaleStrucMarkUp.TabIndex = 48
        Me.txtSaleStrucMarkUp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleStrucMarkUp.TextControl = "N"
        Me.txtSaleStrucMarkUp.TextDecimalLen = 2
        Me.txtSaleStrucMarkUp.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSaleStrucMarkUp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleStrucMarkUp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleStrucMarkUp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleStrucMarkUp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleStrucMarkUp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSaleStrucMarkUp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleStrucMarkUp.TextMaxLength = 0
        Me.txtSaleStrucMarkUp.TextPasswordChar = Nothing
        '
        'txtPurStrucMarkUp
        '
        Me.txtPurStrucMarkUp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurStrucMarkUp.Location = New System.Drawing.Point(592, 160)
        Me.txtPurStrucMarkUp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurStrucMarkUp.Name = "txtPurStrucMarkUp"
        Me.txtPurStrucMarkUp.Size = New System.Drawing.Size(22, 22)
        Me.txtPurStrucMarkUp.TabIndex = 56
        Me.txtPurStrucMarkUp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurStrucMarkUp.TextControl = "N"
        Me.txtPurStrucMarkUp.TextDecimalLen = 2
        Me.txtPurStrucMarkUp.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPurStrucMarkUp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurStrucMarkUp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurStrucMarkUp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurStrucMarkUp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurStrucMarkUp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPurStrucMarkUp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurStrucMarkUp.TextMaxLength = 0
        Me.txtPurStrucMarkUp.TextPasswordChar = Nothing
        '
        'txtSaleSpcMarkup
        '
        Me.txtSaleSpcMarkup.BlockMasterType_CodeAllocate = CType(0 , Long)
        Me.txtSaleSpcMarkup.ListBinMC_CodeAllocate = CType(201 , Long)
        Me.txtSaleSpcMarkup.ListLoadType = CybeVia.ListLoadType.ItemMarkup
        Me.txtSaleSpcMarkup.ListParameterGrpCode_CodeAllocate = CType(-1 , Long)
        Me.txtSaleSpcMarkup.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleSpcMarkup.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleSpcMarkup.Location = New System.Drawing.Point(21, 185)
        Me.txtSaleSpcMarkup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleSpcMarkup.Name = "txtSaleSpcMarkup"
        Me.txtSaleSpcMarkup.Size = New System.Drawing.Size(307, 22)
        Me.txtSaleSpcMarkup.TabIndex = 49
        Me.txtSaleSpcMarkup.TextControl = ""
        Me.txtSaleSpcMarkup.TextGridListName = ""
        Me.txtSaleSpcMarkup.TextListBefore = ""
        Me.txtSaleSpcMarkup.TextListHeight = 114
        Me.txtSaleSpcMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleSpcMarkup.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSaleSpcMarkup.Visible = False
        '
        'txtPurSpcMarkup
        '
        Me.txtPurSpcMarkup.BlockMasterType_CodeAllocate = CType(0 , Long)
        Me.txtPurSpcMarkup.ListBinMC_CodeAllocate = CType(201 , Long)
        Me.txtPurSpcMarkup.ListLoadType = CybeVia.ListLoadType.ItemMarkup
        Me.txtPurSpcMarkup.ListParameterGrpCode_CodeAllocate = CType(-1 , Long)
        Me.txtPurSpcMarkup.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPurSpcMarkup.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPurSpcMarkup.Location = New System.Drawing.Point(367, 185)
        Me.txtPurSpcMarkup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurSpcMarkup.Name = "txtPurSpcMarkup"
        Me.txtPurSpcMarkup.Size = New System.Drawing.Size(333, 22)
        Me.txtPurSpcMarkup.TabIndex = 57
        Me.txtPurSpcMarkup.TextControl = ""
        Me.txtPurSpcMarkup.TextGridListName = ""
        Me.txtPurSpcMarkup.TextListBefore = ""
        Me.txtPurSpcMarkup.TextListHeight = 114
        Me.txtPurSpcMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurSpcMarkup.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPurSpcMarkup.Visible = False
        '
        'txtSaleNotionalValue
        '
        Me.txtSaleNotionalValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleNotionalValue.Location = New System.Drawing.Point(217, 233)
        Me.txtSaleNotionalValue.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleNotionalValue.Name = "txtSaleNotionalValue"
        Me.txtSaleNotionalValue.Size = New System.Drawing.Size(111, 22)
        Me.txtSaleNotionalValue.TabIndex = 50
        Me.txtSaleNotionalValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleNotionalValue.TextControl = "0.00"
        Me.txtSaleNotionalValue.TextDecimalLen = 2
        Me.txtSaleNotionalValue.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSaleNotionalValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleNotionalValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleNotionalValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleNotionalValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleNotionalValue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSaleNotionalValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleNotionalValue.TextMaxLength = 0
        Me.txtSaleNotionalValue.TextPasswordChar = Nothing
        '
        'txtPurNotionalValue
        '
        Me.txtPurNotionalValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurNotionalValue.Location = New System.Drawing.Point(592, 233)
        Me.txtPurNotionalValue.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurNotionalValue.Name = "txtPurNotionalValue"
        Me.txtPurNotionalValue.Size = New System.Drawing.Size(111, 22)
        Me.txtPurNotionalValue.TabIndex = 58
        Me.txtPurNotionalValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurNotionalValue.TextControl = "0.00"
        Me.txtPurNotionalValue.TextDecimalLen = 2
        Me.txtPurNotionalValue.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPurNotionalValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurNotionalValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurNotionalValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurNotionalValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurNotionalValue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPurNotionalValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurNotionalValue.TextMaxLength = 0
        Me.txtPurNotionalValue.TextPasswordChar = Nothing
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label18.Location = New System.Drawing.Point(363, 235)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(156, 16)
        Me.Label18.TabIndex = 15283
        Me.Label18.Text = "Purchase Notional Value"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label19.Location = New System.Drawing.Point(12, 235)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(127, 16)
        Me.Label19.TabIndex = 15282
        Me.Label19.Text = "Sale Notional Value"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(10, 387)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 41
        Me.Button4.Text = "<<= F1 - Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(870, 387)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 59
        Me.Button5.Text = "Next - F2 =>>"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label69.Location = New System.Drawing.Point(363, 162)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(216, 16)
        Me.Label69.TabIndex = 15279
        Me.Label69.Text = "Specify Purchase Markup Structure"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label70.Location = New System.Drawing.Point(363, 137)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(182, 16)
        Me.Label70.TabIndex = 15278
        Me.Label70.Text = "Purchase Markup Compound"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label72.Location = New System.Drawing.Point(12, 162)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(187, 16)
        Me.Label72.TabIndex = 15273
        Me.Label72.Text = "Specify Sale Markup Structure"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label73.Location = New System.Drawing.Point(12, 137)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(153, 16)
        Me.Label73.TabIndex = 15272
        Me.Label73.Text = "Sale Markup Compound"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label66.Location = New System.Drawing.Point(363, 62)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(223, 16)
        Me.Label66.TabIndex = 15267
        Me.Label66.Text = "Specify Purchase Discount Structure"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label67.Location = New System.Drawing.Point(363, 37)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(189, 16)
        Me.Label67.TabIndex = 15266
        Me.Label67.Text = "Purchase Discount Compound"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label63.Location = New System.Drawing.Point(12, 62)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(194, 16)
        Me.Label63.TabIndex = 15247
        Me.Label63.Text = "Specify Sale Discount Structure"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label64.Location = New System.Drawing.Point(12, 37)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(160, 16)
        Me.Label64.TabIndex = 15246
        Me.Label64.Text = "Sale Discount Compound"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 16)
        Me.Label7.TabIndex = 15145
        Me.Label7.Text = "Main Unit"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(870, 387)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 21
        Me.cmdNext.Text = "Next - F2 =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'lblDefUnitPur
        '
        Me.lblDefUnitPur.AutoSize = True
        Me.lblDefUnitPur.Enabled = False
        Me.lblDefUnitPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.lblDefUnitPur.Location = New System.Drawing.Point(265, 113)
        Me.lblDefUnitPur.Name = "lblDefUnitPur"
        Me.lblDefUnitPur.Size = New System.Drawing.Size(120, 16)
        Me.lblDefUnitPur.TabIndex = 15264
        Me.lblDefUnitPur.Text = "Default Unit for Pur."
        '
        'TabItemInfo
        '
        Me.TabItemInfo.BackColor = System.Drawing.Color.Transparent
        Me.TabItemInfo.Controls.Add(Me.txtUnit)
        Me.TabItemInfo.Controls.Add(Me.Button17)
        Me.TabItemInfo.Controls.Add(Me.txtSubUnit)
        Me.TabItemInfo.Controls.Add(Me.txtSubConFact)
        Me.TabItemInfo.Controls.Add(Me.txtSubConType)
        Me.TabItemInfo.Controls.Add(Me.txtOpSubQty)
        Me.TabItemInfo.Controls.Add(Me.txtAltUnit)
        Me.TabItemInfo.Controls.Add(Me.txtConFact)
        Me.TabItemInfo.Controls.Add(Me.txtConType)
        Me.TabItemInfo.Controls.Add(Me.txtOpAltStk)
        Me.TabItemInfo.Controls.Add(Me.txtDefUnitPur)
        Me.TabItemInfo.Controls.Add(Me.txtStkQty)
        Me.TabItemInfo.Controls.Add(Me.txtStkValue)
        Me.TabItemInfo.Controls.Add(Me.txtDefUnitSale)
        Me.TabItemInfo.Controls.Add(Me.cmdNext)
        Me.TabItemInfo.Controls.Add(Me.lblDefUnitSale)
        Me.TabItemInfo.Controls.Add(Me.lblDefUnitPur)
        Me.TabItemInfo.Controls.Add(Me.lblOpSU)
        Me.TabItemInfo.Controls.Add(Me.lblSubCT)
        Me.TabItemInfo.Controls.Add(Me.lblSubCF)
        Me.TabItemInfo.Controls.Add(Me.lblSubU)
        Me.TabItemInfo.Controls.Add(Me.lblOpAU)
        Me.TabItemInfo.Controls.Add(Me.lblConCT)
        Me.TabItemInfo.Controls.Add(Me.lblAltCF)
        Me.TabItemInfo.Controls.Add(Me.lblAltU)
        Me.TabItemInfo.Controls.Add(Me.Label4)
        Me.TabItemInfo.Controls.Add(Me.Label6)
        Me.TabItemInfo.Controls.Add(Me.Label7)
        Me.TabItemInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabItemInfo.Name = "TabItemInfo"
        Me.TabItemInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabItemInfo.Size = New System.Drawing.Size(977, 416)
        Me.TabItemInfo.TabIndex = 0
        Me.TabItemInfo.Text = "Unit Details"
        '
        'txtUnit
        '
        Me.txtUnit.BlockMasterType_CodeAllocate = CType(0 , Long)
        Me.txtUnit.ListBinMC_CodeAllocate = CType(201 , Long)
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtUnit.ListParameterGrpCode_CodeAllocate = CType(-1 , Long)
        Me.txtUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnit.Location = New System.Drawing.Point(148, 10)
        Me.txtUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(111, 22)
        Me.txtUnit.TabIndex = 8
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextGridListName = ""
        Me.txtUnit.TextListBefore = ""
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(147, 32)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(111, 22)
        Me.Button17.TabIndex = 15253
        Me.Button17.Text = "Check Unit Change"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'txtSubUnit
        '
        Me.txtSubUnit.BlockMasterType_CodeAllocate = CType(0 , Long)
        Me.txtSubUnit.ListBinMC_CodeAllocate = CType(201 , Long)
        Me.txtSubUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtSubUnit.ListParameterGrpCode_CodeAllocate = CType(-1 , Long)
        Me.txtSubUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSubUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSubUnit.Location = New System.Drawing.Point(672, 10)
        Me.txtSubUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubUnit.Name = "txtSubUnit"
        Me.txtSubUnit.Size = New System.Drawing.Size(111, 22)
        Me.txtSubUnit.TabIndex = 15
        Me.txtSubUnit.TextControl = ""
        Me.txtSubUnit.TextGridListName = ""
        Me.txtSubUnit.TextListBefore = ""
        Me.txtSubUnit.TextListHeight = 114
        Me.txtSubUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSubConFact
        '
        Me.txtSubConFact.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubConFact.Location = New System.Drawing.Point(672, 35)
        Me.txtSubConFact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubConFact.Name = "txtSubConFact"
        Me.txtSubConFact.Size = New System.Drawing.Size(111, 22)
        Me.txtSubConFact.TabIndex = 16
        Me.txtSubConFact.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubConFact.TextControl = "1.00"
        Me.txtSubConFact.TextDecimalLen = 2
        Me.txtSubConFact.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSubConFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubConFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubConFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubConFact.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubConFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubConFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubConFact.TextMaxLength = 0
        Me.txtSubConFact.TextPasswordChar = Nothing
        Me.txtSubConFact.Visible = False
        '
        'txtSubConType
        '
        Me.txtSubConType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.txtSubConType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtSubConType.Location = New System.Drawing.Point(672, 61)
        Me.txtSubConType.Name = "txtSubConType"
        Me.txtSubConType.Size = New System.Drawing.Size(111, 22)
        Me.txtSubConType.TabIndex = 17
        Me.txtSubConType.TextControl = ""
        Me.txtSubConType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSubConType.TextListHeight = 114
        Me.txtSubConType.Visible = False
        '
        'txtOpSubQty
        '
        Me.txtOpSubQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOpSubQty.Location = New System.Drawing.Point(672, 85)
        Me.txtOpSubQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOpSubQty.Name = "txtOpSubQty"
        Me.txtOpSubQty.Size = New System.Drawing.Size(111, 22)
        Me.txtOpSubQty.TabIndex = 18
        Me.txtOpSubQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOpSubQty.TextControl = "0.00"
        Me.txtOpSubQty.TextDecimalLen = 2
        Me.txtOpSubQty.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOpSubQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOpSubQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOpSubQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpSubQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtOpSubQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtOpSubQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOpSubQty.TextMaxLength = 0
        Me.txtOpSubQty.TextPasswordChar = Nothing
        Me.txtOpSubQty.Visible = False
        '
        'txtAltUnit
        '
        Me.txtAltUnit.BlockMasterType_CodeAllocate = CType(0 , Long)
        Me.txtAltUnit.ListBinMC_CodeAllocate = CType(201 , Long)
        Me.txtAltUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtAltUnit.ListParameterGrpCode_CodeAllocate = CType(-1 , Long)
        Me.txtAltUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAltUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAltUnit.Location = New System.Drawing.Point(405, 10)
        Me.txtAltUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAltUnit.Name = "txtAltUnit"
        Me.txtAltUnit.Size = New System.Drawing.Size(115, 22)
        Me.txtAltUnit.TabIndex = 11
        Me.txtAltUnit.TextControl = ""
        Me.txtAltUnit.TextGridListName = ""
        Me.txtAltUnit.TextListBefore = ""
        Me.txtAltUnit.TextListHeight = 114
        Me.txtAltUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtConFact
        '
        Me.txtConFact.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConFact.Location = New System.Drawing.Point(405, 35)
        Me.txtConFact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtConFact.Name = "txtConFact"
        Me.txtConFact.Size = New System.Drawing.Size(115, 22)
        Me.txtConFact.TabIndex = 12
        Me.txtConFact.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConFact.TextControl = "1.00"
        Me.txtConFact.TextDecimalLen = 2
        Me.txtConFact.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtConFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConFact.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtConFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConFact.TextMaxLength = 0
        Me.txtConFact.TextPasswordChar = Nothing
        Me.txtConFact.Visible = False
        '
        'txtConType
        '
        Me.txtConType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.txtConType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtConType.Location = New System.Drawing.Point(405, 61)
        Me.txtConType.Name = "txtConType"
        Me.txtConType.Size = New System.Drawing.Size(115, 22)
        Me.txtConType.TabIndex = 13
        Me.txtConType.TextControl = ""
        Me.txtConType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtConType.TextListHeight = 114
        Me.txtConType.Visible = False
        '
        'txtOpAltStk
        '
        Me.txtOpAltStk.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOpAltStk.Location = New System.Drawing.Point(405, 85)
        Me.txtOpAltStk.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOpAltStk.Name = "txtOpAltStk"
        Me.txtOpAltStk.Size = New System.Drawing.Size(115, 22)
        Me.txtOpAltStk.TabIndex = 14
        Me.txtOpAltStk.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOpAltStk.TextControl = "0.00"
        Me.txtOpAltStk.TextDecimalLen = 2
        Me.txtOpAltStk.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOpAltStk.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOpAltStk.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOpAltStk.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpAltStk.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtOpAltStk.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtOpAltStk.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOpAltStk.TextMaxLength = 0
        Me.txtOpAltStk.TextPasswordChar = Nothing
        Me.txtOpAltStk.Visible = False
        '
        'txtDefUnitPur
        '
        Me.txtDefUnitPur.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.txtDefUnitPur.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtDefUnitPur.Location = New System.Drawing.Point(405, 110)
        Me.txtDefUnitPur.Name = "txtDefUnitPur"
        Me.txtDefUnitPur.Size = New System.Drawing.Size(115, 22)
        Me.txtDefUnitPur.TabIndex = 20
        Me.txtDefUnitPur.TextControl = ""
        Me.txtDefUnitPur.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefUnitPur.TextListHeight = 114
        Me.txtDefUnitPur.Visible = False
        '
        'txtStkQty
        '
        Me.txtStkQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStkQty.Location = New System.Drawing.Point(148, 56)
        Me.txtStkQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStkQty.Name = "txtStkQty"
        Me.txtStkQty.Size = New System.Drawing.Size(111, 22)
        Me.txtStkQty.TabIndex = 9
        Me.txtStkQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStkQty.TextControl = "0.00"
        Me.txtStkQty.TextDecimalLen = 2
        Me.txtStkQty.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtStkQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStkQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStkQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStkQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStkQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtStkQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStkQty.TextMaxLength = 0
        Me.txtStkQty.TextPasswordChar = Nothing
        '
        'txtStkValue
        '
        Me.txtStkValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStkValue.Location = New System.Drawing.Point(148, 82)
        Me.txtStkValue.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStkValue.Name = "txtStkValue"
        Me.txtStkValue.Size = New System.Drawing.Size(111, 22)
        Me.txtStkValue.TabIndex = 10
        Me.txtStkValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStkValue.TextControl = "0.00"
        Me.txtStkValue.TextDecimalLen = 2
        Me.txtStkValue.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtStkValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStkValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStkValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStkValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtStkValue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtStkValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStkValue.TextMaxLength = 0
        Me.txtStkValue.TextPasswordChar = Nothing
        '
        'txtDefUnitSale
        '
        Me.txtDefUnitSale.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.txtDefUnitSale.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtDefUnitSale.Location = New System.Drawing.Point(148, 110)
        Me.txtDefUnitSale.Name = "txtDefUnitSale"
        Me.txtDefUnitSale.Size = New System.Drawing.Size(110, 22)
        Me.txtDefUnitSale.TabIndex = 19
        Me.txtDefUnitSale.TextControl = ""
        Me.txtDefUnitSale.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefUnitSale.TextListHeight = 114
        Me.txtDefUnitSale.Visible = False
        '
        'lblDefUnitSale
        '
        Me.lblDefUnitSale.AutoSize = True
        Me.lblDefUnitSale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0 , Byte))
        Me.lblDefUnitSale.Location = New System.Drawing.Point(10, 113)
        Me.lblDefUnitSale.Name = "lblDefUnitSale"
        Me.lblDefUnitSale.Size = New System.Drawing.Size(125, 16)
        Me.lblDefUnitSale.TabIndex = 15263
    End Sub
End Class
