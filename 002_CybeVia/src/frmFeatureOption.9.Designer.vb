Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(527, 221)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 16)
        Me.Label3.TabIndex = 15089
        Me.Label3.Text = "Interest Rate Configuration"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 15088
        Me.Label2.Text = "Credit Limits"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 16)
        Me.Label1.TabIndex = 15087
        Me.Label1.Text = "Bill To Bill Entry Adjustments"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(409, 75)
        Me.KpGroup2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(691, 42)
        Me.KpGroup2.TabIndex = 155586
        Me.KpGroup2.TextControl = ""
        Me.KpGroup2.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabAccounts)
        Me.TabControl1.Controls.Add(Me.TabInventory)
        Me.TabControl1.Controls.Add(Me.TabAdvanceInvMod)
        Me.TabControl1.Controls.Add(Me.TabERP)
        Me.TabControl1.Controls.Add(Me.TabDefault)
        Me.TabControl1.Controls.Add(Me.TabGeneral)
        Me.TabControl1.Controls.Add(Me.TabGST)
        Me.TabControl1.Location = New System.Drawing.Point(12, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1111, 583)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabStop = False
        '
        'TabAdvanceInvMod
        '
        Me.TabAdvanceInvMod.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabAdvanceInvMod.Controls.Add(Me.Label196)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label174)
        Me.TabAdvanceInvMod.Controls.Add(Me.CmdManuf)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label23)
        Me.TabAdvanceInvMod.Controls.Add(Me.cmdJobWorkOut)
        Me.TabAdvanceInvMod.Controls.Add(Me.cmdJobWorkIn)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label170)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label169)
        Me.TabAdvanceInvMod.Controls.Add(Me.cmdPurchaseChallan)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label167)
        Me.TabAdvanceInvMod.Controls.Add(Me.cmdPurchaseOrder)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label166)
        Me.TabAdvanceInvMod.Controls.Add(Me.cmdPurchaseQuotation)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label80)
        Me.TabAdvanceInvMod.Controls.Add(Me.Button6)
        Me.TabAdvanceInvMod.Controls.Add(Me.Button7)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label33)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label32)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label31)
        Me.TabAdvanceInvMod.Controls.Add(Me.cmdSaleChallan)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label29)
        Me.TabAdvanceInvMod.Controls.Add(Me.cmdSaleOrder)
        Me.TabAdvanceInvMod.Controls.Add(Me.Label48)
        Me.TabAdvanceInvMod.Controls.Add(Me.cmdSaleQuotation)
        Me.TabAdvanceInvMod.Controls.Add(Me.TxtEnableCLP)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnablePackingList)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnableManufacture)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtStkJournalSeries)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnableJobWorkOutSide)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnablePurChallan)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnablePOProcess)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnablePurchaseQuotation)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnableStockJournalEntry)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnablePendingMIRec)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnableQuotation)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnableSOProcess)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnableSalePurChallan)
        Me.TabAdvanceInvMod.Controls.Add(Me.txtEnableJobWork)
        Me.TabAdvanceInvMod.Location = New System.Drawing.Point(4, 22)
        Me.TabAdvanceInvMod.Margin = New System.Windows.Forms.Padding(2)
        Me.TabAdvanceInvMod.Name = "TabAdvanceInvMod"
        Me.TabAdvanceInvMod.Size = New System.Drawing.Size(1103, 557)
        Me.TabAdvanceInvMod.TabIndex = 5
        Me.TabAdvanceInvMod.Text = "Advanced Inventory Module"
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label196.Location = New System.Drawing.Point(6, 301)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(193, 16)
        Me.Label196.TabIndex = 155656
        Me.Label196.Text = "Enable Customer Loyality Point"
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label174.Location = New System.Drawing.Point(6, 273)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(126, 16)
        Me.Label174.TabIndex = 155655
        Me.Label174.Text = "Enable Packing List"
        '
        'CmdManuf
        '
        Me.CmdManuf.Location = New System.Drawing.Point(346, 243)
        Me.CmdManuf.Name = "CmdManuf"
        Me.CmdManuf.Size = New System.Drawing.Size(93, 23)
        Me.CmdManuf.TabIndex = 155654
        Me.CmdManuf.Text = "Configure"
        Me.CmdManuf.UseVisualStyleBackColor = True
        Me.CmdManuf.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 246)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(193, 16)
        Me.Label23.TabIndex = 155653
        Me.Label23.Text = "Enable Manufacturing Features"
        '
        'cmdJobWorkOut
        '
        Me.cmdJobWorkOut.Location = New System.Drawing.Point(346, 188)
        Me.cmdJobWorkOut.Name = "cmdJobWorkOut"
        Me.cmdJobWorkOut.Size = New System.Drawing.Size(93, 23)
        Me.cmdJobWorkOut.TabIndex = 15259
        Me.cmdJobWorkOut.Text = "Configure"
        Me.cmdJobWorkOut.UseVisualStyleBackColor = True
        Me.cmdJobWorkOut.Visible = False
        '
        'cmdJobWorkIn
        '
        Me.cmdJobWorkIn.Location = New System.Drawing.Point(346, 162)
        Me.cmdJobWorkIn.Name = "cmdJobWorkIn"
        Me.cmdJobWorkIn.Size = New System.Drawing.Size(93, 23)
        Me.cmdJobWorkIn.TabIndex = 15258
        Me.cmdJobWorkIn.Text = "Configure"
        Me.cmdJobWorkIn.UseVisualStyleBackColor = True
        Me.cmdJobWorkIn.Visible = False
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label170.Location = New System.Drawing.Point(6, 192)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(174, 16)
        Me.Label170.TabIndex = 15257
        Me.Label170.Text = "Enable Job Work (Out Side)"
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label169.Location = New System.Drawing.Point(6, 140)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(159, 16)
        Me.Label169.TabIndex = 15255
        Me.Label169.Text = "Enable Purchase Challan"
        '
        'cmdPurchaseChallan
        '
        Me.cmdPurchaseChallan.Location = New System.Drawing.Point(346, 136)
        Me.cmdPurchaseChallan.Name = "cmdPurchaseChallan"
        Me.cmdPurchaseChallan.Size = New System.Drawing.Size(93, 23)
        Me.cmdPurchaseChallan.TabIndex = 15256
        Me.cmdPurchaseChallan.Text = "Configure"
        Me.cmdPurchaseChallan.UseVisualStyleBackColor = True
        Me.cmdPurchaseChallan.Visible = False
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label167.Location = New System.Drawing.Point(6, 88)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(155, 16)
        Me.Label167.TabIndex = 15253
        Me.Label167.Text = "Enable Purchase Orders"
        '
        'cmdPurchaseOrder
        '
        Me.cmdPurchaseOrder.Location = New System.Drawing.Point(346, 84)
        Me.cmdPurchaseOrder.Name = "cmdPurchaseOrder"
        Me.cmdPurchaseOrder.Size = New System.Drawing.Size(93, 23)
        Me.cmdPurchaseOrder.TabIndex = 15254
        Me.cmdPurchaseOrder.Text = "Configure"
        Me.cmdPurchaseOrder.UseVisualStyleBackColor = True
        Me.cmdPurchaseOrder.Visible = False
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label166.Location = New System.Drawing.Point(6, 36)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(178, 16)
        Me.Label166.TabIndex = 15251
        Me.Label166.Text = "Enable Purchase Quotations"
        '
        'cmdPurchaseQuotation
        '
        Me.cmdPurchaseQuotation.Location = New System.Drawing.Point(346, 32)
        Me.cmdPurchaseQuotation.Name = "cmdPurchaseQuotation"
        Me.cmdPurchaseQuotation.Size = New System.Drawing.Size(93, 23)
        Me.cmdPurchaseQuotation.TabIndex = 15252
        Me.cmdPurchaseQuotation.Text = "Configure"
        Me.cmdPurchaseQuotation.UseVisualStyleBackColor = True
        Me.cmdPurchaseQuotation.Visible = False
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(6, 219)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(238, 16)
        Me.Label80.TabIndex = 15250
        Me.Label80.Text = "Enable Stock Journal Entry In Sale Vch"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(993, 531)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 23
        Me.Button6.Text = "Next - F2 =>>"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(12, 531)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 15229
        Me.Button7.Text = "<<= F1 - Back"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(6, 114)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(130, 16)
        Me.Label33.TabIndex = 15244
        Me.Label33.Text = "Enable Sale Challan"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 404)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(305, 16)
        Me.Label32.TabIndex = 15245
        Me.Label32.Text = "Carry Pending Material Issued/Receipt to next F.Y."
        Me.Label32.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(6, 10)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(149, 16)
        Me.Label31.TabIndex = 15242
        Me.Label31.Text = "Enable Sale Quotations"
        '
        'cmdSaleChallan
        '
        Me.cmdSaleChallan.Location = New System.Drawing.Point(346, 110)
        Me.cmdSaleChallan.Name = "cmdSaleChallan"
        Me.cmdSaleChallan.Size = New System.Drawing.Size(93, 23)
        Me.cmdSaleChallan.TabIndex = 15249
        Me.cmdSaleChallan.Text = "Configure"
        Me.cmdSaleChallan.UseVisualStyleBackColor = True
        Me.cmdSaleChallan.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 62)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(126, 16)
        Me.Label29.TabIndex = 15243
        Me.Label29.Text = "Enable Sale Orders"
        '
        'cmdSaleOrder
        '
        Me.cmdSaleOrder.Location = New System.Drawing.Point(346, 58)
        Me.cmdSaleOrder.Name = "cmdSaleOrder"
        Me.cmdSaleOrder.Size = New System.Drawing.Size(93, 23)
        Me.cmdSaleOrder.TabIndex = 15248
        Me.cmdSaleOrder.Text = "Configure"
        Me.cmdSaleOrder.UseVisualStyleBackColor = True
        Me.cmdSaleOrder.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(6, 166)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(176, 16)
        Me.Label48.TabIndex = 15246
        Me.Label48.Text = "Enable Job Work (In House)"
        '
        'cmdSaleQuotation
        '
        Me.cmdSaleQuotation.Location = New System.Drawing.Point(346, 6)
        Me.cmdSaleQuotation.Name = "cmdSaleQuotation"
        Me.cmdSaleQuotation.Size = New System.Drawing.Size(93, 23)
        Me.cmdSaleQuotation.TabIndex = 15247
        Me.cmdSaleQuotation.Text = "Configure"
        Me.cmdSaleQuotation.UseVisualStyleBackColor = True
        Me.cmdSaleQuotation.Visible = False
        '
        'TxtEnableCLP
        '
        Me.TxtEnableCLP.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.TxtEnableCLP.Location = New System.Drawing.Point(316, 297)
        Me.TxtEnableCLP.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtEnableCLP.Name = "TxtEnableCLP"
        Me.TxtEnableCLP.Size = New System.Drawing.Size(22, 22)
        Me.TxtEnableCLP.TabIndex = 22
        Me.TxtEnableCLP.TextAlign = TextAlign.TextAlignLeft
        Me.TxtEnableCLP.TextControl = "N"
        Me.TxtEnableCLP.TextDecimalLen = 2
        Me.TxtEnableCLP.TextFromGrid = TextFromGrid.NormalText
        Me.TxtEnableCLP.TextListLocked = TextListLocked.LockFalse
        Me.TxtEnableCLP.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.TxtEnableCLP.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtEnableCLP.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.TxtEnableCLP.TextLoadType = TextLoadType.YesNo
        Me.TxtEnableCLP.TextLocked = TextLocked.LockFalse
        Me.TxtEnableCLP.TextMaxLength = 0
        Me.TxtEnableCLP.TextPasswordChar = Nothing
        '
        'txtEnablePackingList
        '
        Me.txtEnablePackingList.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePackingList.Location = New System.Drawing.Point(316, 270)
        Me.txtEnablePackingList.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePackingList.Name = "txtEnablePackingList"
        Me.txtEnablePackingList.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePackingList.TabIndex = 21
        Me.txtEnablePackingList.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePackingList.TextControl = "N"
        Me.txtEnablePackingList.TextDecimalLen = 2
        Me.txtEnablePackingList.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePackingList.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablePackingList.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablePackingList.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePackingList.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablePackingList.TextLoadType = TextLoadType.YesNo
        Me.txtEnablePackingList.TextLocked = TextLocked.LockFalse
        Me.txtEnablePackingList.TextMaxLength = 0
        Me.txtEnablePackingList.TextPasswordChar = Nothing
        '
        'txtEnableManufacture
        '
        Me.txtEnableManufacture.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableManufacture.Location = New System.Drawing.Point(316, 243)
        Me.txtEnableManufacture.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableManufacture.Name = "txtEnableManufacture"
        Me.txtEnableManufacture.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableManufacture.TabIndex = 20
        Me.txtEnableManufacture.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableManufacture.TextControl = "N"
        Me.txtEnableManufacture.TextDecimalLen = 2
        Me.txtEnableManufacture.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableManufacture.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableManufacture.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableManufacture.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableManufacture.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableManufacture.TextLoadType = TextLoadType.YesNo
        Me.txtEnableManufacture.TextLocked = TextLocked.LockFalse
        Me.txtEnableManufacture.TextMaxLength = 0
        Me.txtEnableManufacture.TextPasswordChar = Nothing
        '
        'txtStkJournalSeries
        '
        Me.txtStkJournalSeries.BlockMasterType_CodeAllocate = 0L
        Me.txtStkJournalSeries.ListBinMC_CodeAllocate = 201L
        Me.txtStkJournalSeries.ListLoadType = ListLoadType.Series
        Me.txtStkJournalSeries.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtStkJournalSeries.ListTextCategoryType = TextCategoryType.Category1
        Me.txtStkJournalSeries.ListTextSeriesType = TextSeriesType.StockJournalSeries
        Me.txtStkJournalSeries.Location = New System.Drawing.Point(345, 215)
        Me.txtStkJournalSeries.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStkJournalSeries.Name = "txtStkJournalSeries"
        Me.txtStkJournalSeries.Size = New System.Drawing.Size(212, 24)
        Me.txtStkJournalSeries.TabIndex = 19
        Me.txtStkJournalSeries.TextControl = "Main"
        Me.txtStkJournalSeries.TextGridListName = ""
        Me.txtStkJournalSeries.TextListBefore = ""
        Me.txtStkJournalSeries.TextListHeight = 114
        Me.txtStkJournalSeries.TextListLocked = TextListLocked.LockFalse
        Me.txtStkJournalSeries.TextListValid = TextListValid.ValidTrue
        Me.txtStkJournalSeries.Visible = False
        '
        'txtEnableJobWorkOutSide
        '
        Me.txtEnableJobWorkOutSide.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableJobWorkOutSide.Location = New System.Drawing.Point(316, 188)
        Me.txtEnableJobWorkOutSide.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableJobWorkOutSide.Name = "txtEnableJobWorkOutSide"
        Me.txtEnableJobWorkOutSide.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableJobWorkOutSide.TabIndex = 17
        Me.txtEnableJobWorkOutSide.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableJobWorkOutSide.TextControl = "N"
        Me.txtEnableJobWorkOutSide.TextDecimalLen = 2
        Me.txtEnableJobWorkOutSide.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableJobWorkOutSide.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableJobWorkOutSide.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableJobWorkOutSide.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableJobWorkOutSide.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableJobWorkOutSide.TextLoadType = TextLoadType.YesNo
        Me.txtEnableJobWorkOutSide.TextLocked = TextLocked.LockFalse
        Me.txtEnableJobWorkOutSide.TextMaxLength = 0
        Me.txtEnableJobWorkOutSide.TextPasswordChar = Nothing
        '
        'txtEnablePurChallan
        '
        Me.txtEnablePurChallan.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePurChallan.Location = New System.Drawing.Point(316, 136)
        Me.txtEnablePurChallan.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePurChallan.Name = "txtEnablePurChallan"
        Me.txtEnablePurChallan.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePurChallan.TabIndex = 15
        Me.txtEnablePurChallan.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePurChallan.TextControl = "N"
        Me.txtEnablePurChallan.TextDecimalLen = 2
        Me.txtEnablePurChallan.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePurChallan.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablePurChallan.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablePurChallan.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePurChallan.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablePurChallan.TextLoadType = TextLoadType.YesNo
        Me.txtEnablePurChallan.TextLocked = TextLocked.LockFalse
        Me.txtEnablePurChallan.TextMaxLength = 0
        Me.txtEnablePurChallan.TextPasswordChar = Nothing
        '
        'txtEnablePOProcess
        '
        Me.txtEnablePOProcess.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePOProcess.Location = New System.Drawing.Point(316, 84)
        Me.txtEnablePOProcess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePOProcess.Name = "txtEnablePOProcess"
        Me.txtEnablePOProcess.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePOProcess.TabIndex = 13
        Me.txtEnablePOProcess.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePOProcess.TextControl = "N"
        Me.txtEnablePOProcess.TextDecimalLen = 2
        Me.txtEnablePOProcess.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePOProcess.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablePOProcess.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablePOProcess.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePOProcess.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablePOProcess.TextLoadType = TextLoadType.YesNo
        Me.txtEnablePOProcess.TextLocked = TextLocked.LockFalse
        Me.txtEnablePOProcess.TextMaxLength = 0
        Me.txtEnablePOProcess.TextPasswordChar = Nothing
        '
        'txtEnablePurchaseQuotation
        '
        Me.txtEnablePurchaseQuotation.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePurchaseQuotation.Location = New System.Drawing.Point(316, 32)
        Me.txtEnablePurchaseQuotation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePurchaseQuotation.Name = "txtEnablePurchaseQuotation"
        Me.txtEnablePurchaseQuotation.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePurchaseQuotation.TabIndex = 11
        Me.txtEnablePurchaseQuotation.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePurchaseQuotation.TextControl = "N"
        Me.txtEnablePurchaseQuotation.TextDecimalLen = 2
        Me.txtEnablePurchaseQuotation.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePurchaseQuotation.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablePurchaseQuotation.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablePurchaseQuotation.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePurchaseQuotation.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablePurchaseQuotation.TextLoadType = TextLoadType.YesNo
        Me.txtEnablePurchaseQuotation.TextLocked = TextLocked.LockFalse
        Me.txtEnablePurchaseQuotation.TextMaxLength = 0
        Me.txtEnablePurchaseQuotation.TextPasswordChar = Nothing
        '
        'txtEnableStockJournalEntry
        '
        Me.txtEnableStockJournalEntry.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableStockJournalEntry.Location = New System.Drawing.Point(316, 215)
        Me.txtEnableStockJournalEntry.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableStockJournalEntry.Name = "txtEnableStockJournalEntry"
        Me.txtEnableStockJournalEntry.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableStockJournalEntry.TabIndex = 18
        Me.txtEnableStockJournalEntry.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableStockJournalEntry.TextControl = "N"
        Me.txtEnableStockJournalEntry.TextDecimalLen = 2
        Me.txtEnableStockJournalEntry.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableStockJournalEntry.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableStockJournalEntry.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableStockJournalEntry.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableStockJournalEntry.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableStockJournalEntry.TextLoadType = TextLoadType.YesNo
        Me.txtEnableStockJournalEntry.TextLocked = TextLocked.LockFalse
        Me.txtEnableStockJournalEntry.TextMaxLength = 0
        Me.txtEnableStockJournalEntry.TextPasswordChar = Nothing
        '
        'txtEnablePendingMIRec
        '
        Me.txtEnablePendingMIRec.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePendingMIRec.Location = New System.Drawing.Point(316, 400)
        Me.txtEnablePendingMIRec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePendingMIRec.Name = "txtEnablePendingMIRec"
        Me.txtEnablePendingMIRec.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePendingMIRec.TabIndex = 15240
        Me.txtEnablePendingMIRec.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePendingMIRec.TextControl = "N"
        Me.txtEnablePendingMIRec.TextDecimalLen = 2
        Me.txtEnablePendingMIRec.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePendingMIRec.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablePendingMIRec.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablePendingMIRec.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePendingMIRec.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablePendingMIRec.TextLoadType = TextLoadType.YesNo
        Me.txtEnablePendingMIRec.TextLocked = TextLocked.LockFalse
        Me.txtEnablePendingMIRec.TextMaxLength = 0
        Me.txtEnablePendingMIRec.TextPasswordChar = Nothing
        Me.txtEnablePendingMIRec.Visible = False
        '
        'txtEnableQuotation
        '
        Me.txtEnableQuotation.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableQuotation.Location = New System.Drawing.Point(316, 6)
        Me.txtEnableQuotation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableQuotation.Name = "txtEnableQuotation"
        Me.txtEnableQuotation.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableQuotation.TabIndex = 10
        Me.txtEnableQuotation.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableQuotation.TextControl = "N"
        Me.txtEnableQuotation.TextDecimalLen = 2
        Me.txtEnableQuotation.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableQuotation.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableQuotation.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableQuotation.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableQuotation.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableQuotation.TextLoadType = TextLoadType.YesNo
        Me.txtEnableQuotation.TextLocked = TextLocked.LockFalse
        Me.txtEnableQuotation.TextMaxLength = 0
        Me.txtEnableQuotation.TextPasswordChar = Nothing
        '
        'txtEnableSOProcess
        '
        Me.txtEnableSOProcess.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSOProcess.Location = New System.Drawing.Point(316, 58)
        Me.txtEnableSOProcess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSOProcess.Name = "txtEnableSOProcess"
        Me.txtEnableSOProcess.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSOProcess.TabIndex = 12
        Me.txtEnableSOProcess.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSOProcess.TextControl = "N"
        Me.txtEnableSOProcess.TextDecimalLen = 2
        Me.txtEnableSOProcess.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSOProcess.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSOProcess.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSOProcess.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSOProcess.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSOProcess.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSOProcess.TextLocked = TextLocked.LockFalse
        Me.txtEnableSOProcess.TextMaxLength = 0
        Me.txtEnableSOProcess.TextPasswordChar = Nothing
        '
        'txtEnableSalePurChallan
        '
        Me.txtEnableSalePurChallan.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSalePurChallan.Location = New System.Drawing.Point(316, 110)
        Me.txtEnableSalePurChallan.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSalePurChallan.Name = "txtEnableSalePurChallan"
        Me.txtEnableSalePurChallan.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSalePurChallan.TabIndex = 14
        Me.txtEnableSalePurChallan.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSalePurChallan.TextControl = "N"
        Me.txtEnableSalePurChallan.TextDecimalLen = 2
        Me.txtEnableSalePurChallan.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSalePurChallan.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSalePurChallan.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSalePurChallan.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSalePurChallan.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSalePurChallan.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSalePurChallan.TextLocked = TextLocked.LockFalse
        Me.txtEnableSalePurChallan.TextMaxLength = 0
        Me.txtEnableSalePurChallan.TextPasswordChar = Nothing
        '
        'txtEnableJobWork
        '
        Me.txtEnableJobWork.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableJobWork.Location = New System.Drawing.Point(316, 162)
        Me.txtEnableJobWork.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableJobWork.Name = "txtEnableJobWork"
        Me.txtEnableJobWork.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableJobWork.TabIndex = 16
        Me.txtEnableJobWork.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableJobWork.TextControl = "N"
        Me.txtEnableJobWork.TextDecimalLen = 2
        Me.txtEnableJobWork.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableJobWork.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableJobWork.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableJobWork.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableJobWork.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableJobWork.TextLoadType = TextLoadType.YesNo
        Me.txtEnableJobWork.TextLocked = TextLocked.LockFalse
        Me.txtEnableJobWork.TextMaxLength = 0
        Me.txtEnableJobWork.TextPasswordChar = Nothing
        '
        'TabERP
        '
        Me.TabERP.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabERP.Controls.Add(Me.CmdMastFilter)
        Me.TabERP.Controls.Add(Me.CmdSeriesFilter)
        Me.TabERP.Controls.Add(Me.CmdJobCard)
        Me.TabERP.Controls.Add(Me.Label188)
        Me.TabERP.Controls.Add(Me.cmdVchApproval)
        Me.TabERP.Controls.Add(Me.cmdMasterApproval)
        Me.TabERP.Controls.Add(Me.Label181)
        Me.TabERP.Controls.Add(Me.Label180)
        Me.TabERP.Controls.Add(Me.Label179)
        Me.TabERP.Controls.Add(Me.Label178)
        Me.TabERP.Controls.Add(Me.CmdICSystem)
        Me.TabERP.Controls.Add(Me.CmdGatePass)
        Me.TabERP.Controls.Add(Me.Label177)
        Me.TabERP.Controls.Add(Me.Label176)
        Me.TabERP.Controls.Add(Me.cmdQC)
        Me.TabERP.Controls.Add(Me.Label175)
        Me.TabERP.Controls.Add(Me.cmdWorkOrder)
        Me.TabERP.Controls.Add(Me.Label19)
        Me.TabERP.Controls.Add(Me.cmdProcessManage)
        Me.TabERP.Controls.Add(Me.Label16)
        Me.TabERP.Controls.Add(Me.cmdIndent)
        Me.TabERP.Controls.Add(Me.Label10)
        Me.TabERP.Controls.Add(Me.Label22)
        Me.TabERP.Controls.Add(Me.Button24)
        Me.TabERP.Controls.Add(Me.Button25)
        Me.TabERP.Controls.Add(Me.txtJobCardNo)
        Me.TabERP.Controls.Add(Me.txtEnableMasterApproval)
        Me.TabERP.Controls.Add(Me.txtEnableVchApproval)
        Me.TabERP.Controls.Add(Me.txtEnableSeriesGrouping)
        Me.TabERP.Controls.Add(Me.txtEnableMasterGrouping)
        Me.TabERP.Controls.Add(Me.txtEnableInternalChalanSystem)
        Me.TabERP.Controls.Add(Me.txtEnableGatePassSystem)
        Me.TabERP.Controls.Add(Me.txtEnableQtySystem)
        Me.TabERP.Controls.Add(Me.txtEnableWorkOrder)
        Me.TabERP.Controls.Add(Me.txtEnableProcessManagement)
        Me.TabERP.Controls.Add(Me.txtEnableIndent)
        Me.TabERP.Controls.Add(Me.txtEnablePurPlanning)
        Me.TabERP.Location = New System.Drawing.Point(4, 22)
        Me.TabERP.Margin = New System.Windows.Forms.Padding(2)
        Me.TabERP.Name = "TabERP"
        Me.TabERP.Size = New System.Drawing.Size(1103, 557)
        Me.TabERP.TabIndex = 6
        Me.TabERP.Text = "ERP Features"
        '
        'CmdMastFilter
        '
        Me.CmdMastFilter.Location = New System.Drawing.Point(252, 219)
        Me.CmdMastFilter.Name = "CmdMastFilter"
        Me.CmdMastFilter.Size = New System.Drawing.Size(93, 23)
        Me.CmdMastFilter.TabIndex = 155651
        Me.CmdMastFilter.Text = "Configure"
        Me.CmdMastFilter.UseVisualStyleBackColor = True
        Me.CmdMastFilter.Visible = False
        '
        'CmdSeriesFilter
        '
        Me.CmdSeriesFilter.Location = New System.Drawing.Point(252, 247)
        Me.CmdSeriesFilter.Name = "CmdSeriesFilter"
        Me.CmdSeriesFilter.Size = New System.Drawing.Size(93, 23)
        Me.CmdSeriesFilter.TabIndex = 155650
        Me.CmdSeriesFilter.Text = "Configure"
        Me.CmdSeriesFilter.UseVisualStyleBackColor = True
        Me.CmdSeriesFilter.Visible = False
        '
        'CmdJobCard
        '
        Me.CmdJobCard.Location = New System.Drawing.Point(252, 112)
        Me.CmdJobCard.Name = "CmdJobCard"
        Me.CmdJobCard.Size = New System.Drawing.Size(93, 23)
        Me.CmdJobCard.TabIndex = 155647
        Me.CmdJobCard.Text = "Configure"
        Me.CmdJobCard.UseVisualStyleBackColor = True
        Me.CmdJobCard.Visible = False
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label188.Location = New System.Drawing.Point(7, 115)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(130, 16)
        Me.Label188.TabIndex = 155646
        Me.Label188.Text = "Enable Job Card No"
        '
        'cmdVchApproval
        '
        Me.cmdVchApproval.Location = New System.Drawing.Point(252, 299)
        Me.cmdVchApproval.Name = "cmdVchApproval"
        Me.cmdVchApproval.Size = New System.Drawing.Size(93, 23)
        Me.cmdVchApproval.TabIndex = 155645
        Me.cmdVchApproval.Text = "Configure"
        Me.cmdVchApproval.UseVisualStyleBackColor = True
        Me.cmdVchApproval.Visible = False
        '
        'cmdMasterApproval
        '
        Me.cmdMasterApproval.Location = New System.Drawing.Point(252, 273)
        Me.cmdMasterApproval.Name = "cmdMasterApproval"
        Me.cmdMasterApproval.Size = New System.Drawing.Size(93, 23)
        Me.cmdMasterApproval.TabIndex = 155644
        Me.cmdMasterApproval.Text = "Configure"
        Me.cmdMasterApproval.UseVisualStyleBackColor = True
        Me.cmdMasterApproval.Visible = False
        '
        'Label181
        '
        Me.Label181.AutoSize = True
        Me.Label181.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label181.Location = New System.Drawing.Point(7, 276)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(153, 16)
        Me.Label181.TabIndex = 155643
        Me.Label181.Text = "Enable Master Approval"
        '
        'Label180
        '
        Me.Label180.AutoSize = True
        Me.Label180.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label180.Location = New System.Drawing.Point(7, 303)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(162, 16)
        Me.Label180.TabIndex = 155642
        Me.Label180.Text = "Enable Voucher Approval"
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label179.Location = New System.Drawing.Point(7, 252)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(146, 16)
        Me.Label179.TabIndex = 155641
        Me.Label179.Text = "Enable Series Filtration"
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label178.Location = New System.Drawing.Point(7, 222)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(148, 16)
        Me.Label178.TabIndex = 155640
        Me.Label178.Text = "Enable Master Filtration"
        '
        'CmdICSystem
        '
        Me.CmdICSystem.Location = New System.Drawing.Point(252, 192)
        Me.CmdICSystem.Name = "CmdICSystem"
        Me.CmdICSystem.Size = New System.Drawing.Size(93, 23)
        Me.CmdICSystem.TabIndex = 155639
        Me.CmdICSystem.Text = "Configure"
        Me.CmdICSystem.UseVisualStyleBackColor = True
        Me.CmdICSystem.Visible = False
        '
        'CmdGatePass
        '
        Me.CmdGatePass.Location = New System.Drawing.Point(252, 166)
        Me.CmdGatePass.Name = "CmdGatePass"
        Me.CmdGatePass.Size = New System.Drawing.Size(93, 23)
        Me.CmdGatePass.TabIndex = 155638
        Me.CmdGatePass.Text = "Configure"
        Me.CmdGatePass.UseVisualStyleBackColor = True
        Me.CmdGatePass.Visible = False
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label177.Location = New System.Drawing.Point(7, 195)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(193, 16)
        Me.Label177.TabIndex = 155637
        Me.Label177.Text = "Enable Internal Challan System"
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label176.Location = New System.Drawing.Point(7, 169)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(165, 16)
        Me.Label176.TabIndex = 155636
        Me.Label176.Text = "Enable Gate Pass System"
        '
        'cmdQC
        '
        Me.cmdQC.Location = New System.Drawing.Point(252, 140)
        Me.cmdQC.Name = "cmdQC"
        Me.cmdQC.Size = New System.Drawing.Size(93, 23)
        Me.cmdQC.TabIndex = 155635
        Me.cmdQC.Text = "Configure"
        Me.cmdQC.UseVisualStyleBackColor = True
        Me.cmdQC.Visible = False
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label175.Location = New System.Drawing.Point(7, 143)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(143, 16)
        Me.Label175.TabIndex = 155634
        Me.Label175.Text = "Enable Quality Module"
        '
        'cmdWorkOrder
        '
        Me.cmdWorkOrder.Location = New System.Drawing.Point(252, 84)
        Me.cmdWorkOrder.Name = "cmdWorkOrder"
        Me.cmdWorkOrder.Size = New System.Drawing.Size(93, 23)
        Me.cmdWorkOrder.TabIndex = 155632
        Me.cmdWorkOrder.Text = "Configure"
        Me.cmdWorkOrder.UseVisualStyleBackColor = True
        Me.cmdWorkOrder.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(7, 87)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(123, 16)
        Me.Label19.TabIndex = 155631
        Me.Label19.Text = "Enable Work Order"
        '
        'cmdProcessManage
        '
        Me.cmdProcessManage.Location = New System.Drawing.Point(252, 58)
        Me.cmdProcessManage.Name = "cmdProcessManage"
        Me.cmdProcessManage.Size = New System.Drawing.Size(93, 23)
        Me.cmdProcessManage.TabIndex = 155630
        Me.cmdProcessManage.Text = "Configure"
        Me.cmdProcessManage.UseVisualStyleBackColor = True
        Me.cmdProcessManage.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(186, 16)
        Me.Label16.TabIndex = 155629
        Me.Label16.Text = "Enable Process Management"
        '
        'cmdIndent
        '
        Me.cmdIndent.Location = New System.Drawing.Point(252, 32)
        Me.cmdIndent.Name = "cmdIndent"
        Me.cmdIndent.Size = New System.Drawing.Size(93, 23)
        Me.cmdIndent.TabIndex = 155626
        Me.cmdIndent.Text = "Configure"
        Me.cmdIndent.UseVisualStyleBackColor = True
        Me.cmdIndent.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 35)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 16)
        Me.Label10.TabIndex = 155625
        Me.Label10.Text = "Enable Indenting"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(7, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(154, 16)
        Me.Label22.TabIndex = 155624
        Me.Label22.Text = "Enable Planning Module"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(990, 528)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(93, 23)
        Me.Button24.TabIndex = 15
        Me.Button24.Text = "Next - F2 =>>"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(9, 528)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(93, 23)
        Me.Button25.TabIndex = 155608
        Me.Button25.Text = "<<= F1 - Back"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'txtJobCardNo
        '
        Me.txtJobCardNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtJobCardNo.Location = New System.Drawing.Point(222, 112)
        Me.txtJobCardNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtJobCardNo.Name = "txtJobCardNo"
        Me.txtJobCardNo.Size = New System.Drawing.Size(22, 22)
        Me.txtJobCardNo.TabIndex = 5
        Me.txtJobCardNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtJobCardNo.TextControl = "N"
        Me.txtJobCardNo.TextDecimalLen = 2
        Me.txtJobCardNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtJobCardNo.TextListLocked = TextListLocked.LockFalse
        Me.txtJobCardNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtJobCardNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtJobCardNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtJobCardNo.TextLoadType = TextLoadType.YesNo
        Me.txtJobCardNo.TextLocked = TextLocked.LockFalse
        Me.txtJobCardNo.TextMaxLength = 0
        Me.txtJobCardNo.TextPasswordChar = Nothing
        '
        'txtEnableMasterApproval
        '
        Me.txtEnableMasterApproval.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableMasterApproval.Location = New System.Drawing.Point(222, 273)
        Me.txtEnableMasterApproval.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMasterApproval.Name = "txtEnableMasterApproval"
        Me.txtEnableMasterApproval.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMasterApproval.TabIndex = 12
        Me.txtEnableMasterApproval.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableMasterApproval.TextControl = "N"
        Me.txtEnableMasterApproval.TextDecimalLen = 2
        Me.txtEnableMasterApproval.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableMasterApproval.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableMasterApproval.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableMasterApproval.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMasterApproval.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableMasterApproval.TextLoadType = TextLoadType.YesNo
        Me.txtEnableMasterApproval.TextLocked = TextLocked.LockFalse
        Me.txtEnableMasterApproval.TextMaxLength = 0
        Me.txtEnableMasterApproval.TextPasswordChar = Nothing
        '
        'txtEnableVchApproval
        '
        Me.txtEnableVchApproval.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableVchApproval.Location = New System.Drawing.Point(222, 300)
        Me.txtEnableVchApproval.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableVchApproval.Name = "txtEnableVchApproval"
        Me.txtEnableVchApproval.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableVchApproval.TabIndex = 13
        Me.txtEnableVchApproval.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableVchApproval.TextControl = "N"
        Me.txtEnableVchApproval.TextDecimalLen = 2
        Me.txtEnableVchApproval.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableVchApproval.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableVchApproval.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableVchApproval.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableVchApproval.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableVchApproval.TextLoadType = TextLoadType.YesNo
        Me.txtEnableVchApproval.TextLocked = TextLocked.LockFalse
        Me.txtEnableVchApproval.TextMaxLength = 0
        Me.txtEnableVchApproval.TextPasswordChar = Nothing
        '
        'txtEnableSeriesGrouping
        '
        Me.txtEnableSeriesGrouping.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSeriesGrouping.Location = New System.Drawing.Point(222, 248)
        Me.txtEnableSeriesGrouping.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSeriesGrouping.Name = "txtEnableSeriesGrouping"
    End Sub

End Class
