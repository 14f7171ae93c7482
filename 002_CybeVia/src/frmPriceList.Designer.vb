Partial Class frmPriceList
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceList))
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ItemWise = New System.Windows.Forms.TabPage()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.cmdSaveTab1 = New System.Windows.Forms.Button()
        Me.txtItemDisMark = New CybeVia.KPTextBox()
        Me.txtItemNumber = New CybeVia.KPTextBox()
        Me.cmdTab1Up = New System.Windows.Forms.Button()
        Me.cmdTab1Down = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.LstItemRange1 = New CybeVia.KPListDefault()
        Me.txtTab1Item = New CybeVia.KPListBox()
        Me.LstItemGrp1 = New CybeVia.KPListBox()
        Me.LstPriceType1 = New CybeVia.KPListDefault()
        Me.LstPriceList1 = New CybeVia.KPListDefault()
        Me.txtDate1 = New CybeVia.KPTextBox()
        Me.GridItemWise = New CybeVia.KPGridW()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.SerialNoWise = New System.Windows.Forms.TabPage()
        Me.cmdSaveTab2 = New System.Windows.Forms.Button()
        Me.LstItemName2 = New CybeVia.KPListBox()
        Me.txtDate2 = New CybeVia.KPTextBox()
        Me.txtSrNumber = New CybeVia.KPTextBox()
        Me.cmdTab2Up = New System.Windows.Forms.Button()
        Me.cmdTab2Down = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GridSerialNo = New CybeVia.KPGridW()
        Me.BatchWise = New System.Windows.Forms.TabPage()
        Me.cmdSaveTab3 = New System.Windows.Forms.Button()
        Me.txtBatchDisMark = New CybeVia.KPTextBox()
        Me.txtBatchNumber = New CybeVia.KPTextBox()
        Me.cmdTab3Up = New System.Windows.Forms.Button()
        Me.cmdTab3Down = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LstItemName3 = New CybeVia.KPListBox()
        Me.txtDate3 = New CybeVia.KPTextBox()
        Me.GridBatch = New CybeVia.KPGridW()
        Me.ParameterWise = New System.Windows.Forms.TabPage()
        Me.txtUBCBatchNo = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LstItemName4 = New CybeVia.KPListBox()
        Me.txtDate4 = New CybeVia.KPTextBox()
        Me.txtApplyOn1 = New CybeVia.KPListDefault()
        Me.txtPara5Predine1 = New CybeVia.KPListBox()
        Me.txtPara5Predine2 = New CybeVia.KPListBox()
        Me.txtPara5Predine3 = New CybeVia.KPListBox()
        Me.txtPara5Predine4 = New CybeVia.KPListBox()
        Me.txtPara5Predine5 = New CybeVia.KPListBox()
        Me.txtPara5Open1 = New CybeVia.KPTextBox()
        Me.txtPara5Open2 = New CybeVia.KPTextBox()
        Me.txtPara5Open3 = New CybeVia.KPTextBox()
        Me.txtPara5Open4 = New CybeVia.KPTextBox()
        Me.txtPara5Open5 = New CybeVia.KPTextBox()
        Me.txtTab5MRP = New CybeVia.KPTextBox()
        Me.txtTab5SalePrice = New CybeVia.KPTextBox()
        Me.txtTab5SalePrice2 = New CybeVia.KPTextBox()
        Me.txtTab5SalePrice3 = New CybeVia.KPTextBox()
        Me.txtTab5Discount = New CybeVia.KPTextBox()
        Me.txtTab5Markup = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblMainPrice5 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblPar5App5 = New System.Windows.Forms.Label()
        Me.lblPar5App4 = New System.Windows.Forms.Label()
        Me.lblPar5App3 = New System.Windows.Forms.Label()
        Me.lblPar5App2 = New System.Windows.Forms.Label()
        Me.lblPar5App1 = New System.Windows.Forms.Label()
        Me.cmdSaveTab4 = New System.Windows.Forms.Button()
        Me.cmdTab4Up = New System.Windows.Forms.Button()
        Me.cmdTab4Down = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GridParameter = New CybeVia.KPGridW()
        Me.MRPWise = New System.Windows.Forms.TabPage()
        Me.cmdSaveTab5 = New System.Windows.Forms.Button()
        Me.txtMRPNumber = New CybeVia.KPTextBox()
        Me.cmdTab5Up = New System.Windows.Forms.Button()
        Me.cmdTab5Down = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.LstItemName5 = New CybeVia.KPListBox()
        Me.txtDate5 = New CybeVia.KPTextBox()
        Me.GridMRP = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TabControl1.SuspendLayout()
        Me.ItemWise.SuspendLayout()
        Me.SerialNoWise.SuspendLayout()
        Me.BatchWise.SuspendLayout()
        Me.ParameterWise.SuspendLayout()
        Me.MRPWise.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 7)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(203, 20)
        Me.Label9.TabIndex = 15266
        Me.Label9.Text = "Select Item Master Range"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 41)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 20)
        Me.Label1.TabIndex = 15267
        Me.Label1.Text = "Select Item Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 73)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 20)
        Me.Label2.TabIndex = 15268
        Me.Label2.Text = "Select Item Group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 140)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 20)
        Me.Label3.TabIndex = 15269
        Me.Label3.Text = "Select Price List"
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(1392, 742)
        Me.CmdQuit.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(100, 28)
        Me.CmdQuit.TabIndex = 51
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 175)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 20)
        Me.Label4.TabIndex = 15272
        Me.Label4.Text = "Date"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.ItemWise)
        Me.TabControl1.Controls.Add(Me.SerialNoWise)
        Me.TabControl1.Controls.Add(Me.BatchWise)
        Me.TabControl1.Controls.Add(Me.ParameterWise)
        Me.TabControl1.Controls.Add(Me.MRPWise)
        Me.TabControl1.Location = New System.Drawing.Point(8, 37)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1483, 655)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'ItemWise
        '
        Me.ItemWise.BackColor = System.Drawing.Color.LightGray
        Me.ItemWise.Controls.Add(Me.Button10)
        Me.ItemWise.Controls.Add(Me.Button9)
        Me.ItemWise.Controls.Add(Me.cmdSaveTab1)
        Me.ItemWise.Controls.Add(Me.txtItemDisMark)
        Me.ItemWise.Controls.Add(Me.txtItemNumber)
        Me.ItemWise.Controls.Add(Me.cmdTab1Up)
        Me.ItemWise.Controls.Add(Me.cmdTab1Down)
        Me.ItemWise.Controls.Add(Me.cmdNext)
        Me.ItemWise.Controls.Add(Me.LstItemRange1)
        Me.ItemWise.Controls.Add(Me.txtTab1Item)
        Me.ItemWise.Controls.Add(Me.LstItemGrp1)
        Me.ItemWise.Controls.Add(Me.LstPriceType1)
        Me.ItemWise.Controls.Add(Me.LstPriceList1)
        Me.ItemWise.Controls.Add(Me.txtDate1)
        Me.ItemWise.Controls.Add(Me.GridItemWise)
        Me.ItemWise.Controls.Add(Me.Label22)
        Me.ItemWise.Controls.Add(Me.Label9)
        Me.ItemWise.Controls.Add(Me.Label4)
        Me.ItemWise.Controls.Add(Me.Label1)
        Me.ItemWise.Controls.Add(Me.Label2)
        Me.ItemWise.Controls.Add(Me.Label3)
        Me.ItemWise.Location = New System.Drawing.Point(4, 25)
        Me.ItemWise.Margin = New System.Windows.Forms.Padding(4)
        Me.ItemWise.Name = "ItemWise"
        Me.ItemWise.Padding = New System.Windows.Forms.Padding(4)
        Me.ItemWise.Size = New System.Drawing.Size(1475, 626)
        Me.ItemWise.TabIndex = 0
        Me.ItemWise.Text = "Item Wise"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(504, 201)
        Me.Button10.Margin = New System.Windows.Forms.Padding(4)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(327, 26)
        Me.Button10.TabIndex = 15278
        Me.Button10.Text = "Pick Prices From Last Updated Price List"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Visible = False
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(231, 203)
        Me.Button9.Margin = New System.Windows.Forms.Padding(4)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(261, 25)
        Me.Button9.TabIndex = 15277
        Me.Button9.Text = "Pick Prices From Item Master"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Visible = False
        '
        'cmdSaveTab1
        '
        Me.cmdSaveTab1.Location = New System.Drawing.Point(1275, 591)
        Me.cmdSaveTab1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSaveTab1.Name = "cmdSaveTab1"
        Me.cmdSaveTab1.Size = New System.Drawing.Size(100, 28)
        Me.cmdSaveTab1.TabIndex = 8
        Me.cmdSaveTab1.Text = "Save"
        Me.cmdSaveTab1.UseVisualStyleBackColor = True
        '
        'txtItemDisMark
        '
        Me.txtItemDisMark.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDisMark.Location = New System.Drawing.Point(460, 377)
        Me.txtItemDisMark.Margin = New System.Windows.Forms.Padding(5)
        Me.txtItemDisMark.Name = "txtItemDisMark"
        Me.txtItemDisMark.Size = New System.Drawing.Size(191, 27)
        Me.txtItemDisMark.TabIndex = 7
        Me.txtItemDisMark.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDisMark.TextControl = ""
        Me.txtItemDisMark.TextDecimalLen = 2
        Me.txtItemDisMark.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDisMark.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDisMark.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDisMark.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDisMark.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDisMark.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDisMark.TextMaxLength = 0
        Me.txtItemDisMark.TextPasswordChar = Nothing
        Me.txtItemDisMark.Visible = False
        '
        'txtItemNumber
        '
        Me.txtItemNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemNumber.Location = New System.Drawing.Point(435, 267)
        Me.txtItemNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.txtItemNumber.Name = "txtItemNumber"
        Me.txtItemNumber.Size = New System.Drawing.Size(191, 27)
        Me.txtItemNumber.TabIndex = 7
        Me.txtItemNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemNumber.TextControl = ""
        Me.txtItemNumber.TextDecimalLen = 2
        Me.txtItemNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtItemNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemNumber.TextMaxLength = 0
        Me.txtItemNumber.TextPasswordChar = Nothing
        Me.txtItemNumber.Visible = False
        '
        'cmdTab1Up
        '
        Me.cmdTab1Up.Image = CType(resources.GetObject("cmdTab1Up.Image"), System.Drawing.Image)
        Me.cmdTab1Up.Location = New System.Drawing.Point(1397, 133)
        Me.cmdTab1Up.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab1Up.Name = "cmdTab1Up"
        Me.cmdTab1Up.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab1Up.TabIndex = 6
        Me.cmdTab1Up.UseVisualStyleBackColor = True
        Me.cmdTab1Up.Visible = False
        '
        'cmdTab1Down
        '
        Me.cmdTab1Down.Image = CType(resources.GetObject("cmdTab1Down.Image"), System.Drawing.Image)
        Me.cmdTab1Down.Location = New System.Drawing.Point(1399, 134)
        Me.cmdTab1Down.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab1Down.Name = "cmdTab1Down"
        Me.cmdTab1Down.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab1Down.TabIndex = 6
        Me.cmdTab1Down.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(1383, 591)
        Me.cmdNext.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(84, 28)
        Me.cmdNext.TabIndex = 9
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'LstItemRange1
        '
        Me.LstItemRange1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstItemRange1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstItemRange1.Location = New System.Drawing.Point(233, 4)
        Me.LstItemRange1.Margin = New System.Windows.Forms.Padding(4)
        Me.LstItemRange1.Name = "LstItemRange1"
        Me.LstItemRange1.Size = New System.Drawing.Size(279, 33)
        Me.LstItemRange1.TabIndex = 0
        Me.LstItemRange1.TextControl = ""
        Me.LstItemRange1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstItemRange1.TextListHeight = 114
        '
        'txtTab1Item
        '
        Me.txtTab1Item.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtTab1Item.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab1Item.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtTab1Item.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab1Item.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab1Item.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab1Item.Location = New System.Drawing.Point(233, 37)
        Me.txtTab1Item.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTab1Item.Name = "txtTab1Item"
        Me.txtTab1Item.Size = New System.Drawing.Size(279, 27)
        Me.txtTab1Item.TabIndex = 1
        Me.txtTab1Item.TextControl = ""
        Me.txtTab1Item.TextGridListName = ""
        Me.txtTab1Item.TextListBefore = ""
        Me.txtTab1Item.TextListHeight = 114
        Me.txtTab1Item.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Item.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTab1Item.Visible = False
        '
        'LstItemGrp1
        '
        Me.LstItemGrp1.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LstItemGrp1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LstItemGrp1.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.LstItemGrp1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LstItemGrp1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LstItemGrp1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LstItemGrp1.Location = New System.Drawing.Point(233, 69)
        Me.LstItemGrp1.Margin = New System.Windows.Forms.Padding(5)
        Me.LstItemGrp1.Name = "LstItemGrp1"
        Me.LstItemGrp1.Size = New System.Drawing.Size(279, 27)
        Me.LstItemGrp1.TabIndex = 2
        Me.LstItemGrp1.TextControl = ""
        Me.LstItemGrp1.TextGridListName = ""
        Me.LstItemGrp1.TextListBefore = ""
        Me.LstItemGrp1.TextListHeight = 114
        Me.LstItemGrp1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LstItemGrp1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LstItemGrp1.Visible = False
        '
        'LstPriceType1
        '
        Me.LstPriceType1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstPriceType1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstPriceType1.Location = New System.Drawing.Point(233, 103)
        Me.LstPriceType1.Margin = New System.Windows.Forms.Padding(4)
        Me.LstPriceType1.Name = "LstPriceType1"
        Me.LstPriceType1.Size = New System.Drawing.Size(280, 27)
        Me.LstPriceType1.TabIndex = 3
        Me.LstPriceType1.TextControl = ""
        Me.LstPriceType1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstPriceType1.TextListHeight = 114
        Me.LstPriceType1.Visible = False
        '
        'LstPriceList1
        '
        Me.LstPriceList1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstPriceList1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstPriceList1.Location = New System.Drawing.Point(233, 137)
        Me.LstPriceList1.Margin = New System.Windows.Forms.Padding(4)
        Me.LstPriceList1.Name = "LstPriceList1"
        Me.LstPriceList1.Size = New System.Drawing.Size(280, 27)
        Me.LstPriceList1.TabIndex = 4
        Me.LstPriceList1.TextControl = ""
        Me.LstPriceList1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstPriceList1.TextListHeight = 114
        Me.LstPriceList1.Visible = False
        '
        'txtDate1
        '
        Me.txtDate1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate1.Location = New System.Drawing.Point(233, 171)
        Me.txtDate1.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Size = New System.Drawing.Size(135, 27)
        Me.txtDate1.TabIndex = 5
        Me.txtDate1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate1.TextControl = "04-01-2018"
        Me.txtDate1.TextDecimalLen = 2
        Me.txtDate1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate1.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate1.TextMaxLength = 0
        Me.txtDate1.TextPasswordChar = Nothing
        '
        'GridItemWise
        '
        Me.GridItemWise.BackColor = System.Drawing.Color.Transparent
        Me.GridItemWise.Enabled = False
        Me.GridItemWise.Location = New System.Drawing.Point(8, 231)
        Me.GridItemWise.Margin = New System.Windows.Forms.Padding(5)
        Me.GridItemWise.Name = "GridItemWise"
        Me.GridItemWise.Size = New System.Drawing.Size(1451, 357)
        Me.GridItemWise.TabIndex = 7
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Enabled = False
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(8, 107)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(130, 20)
        Me.Label22.TabIndex = 15274
        Me.Label22.Text = "Select List Type"
        '
        'SerialNoWise
        '
        Me.SerialNoWise.BackColor = System.Drawing.Color.LightGray
        Me.SerialNoWise.Controls.Add(Me.cmdSaveTab2)
        Me.SerialNoWise.Controls.Add(Me.LstItemName2)
        Me.SerialNoWise.Controls.Add(Me.txtDate2)
        Me.SerialNoWise.Controls.Add(Me.txtSrNumber)
        Me.SerialNoWise.Controls.Add(Me.cmdTab2Up)
        Me.SerialNoWise.Controls.Add(Me.cmdTab2Down)
        Me.SerialNoWise.Controls.Add(Me.Button6)
        Me.SerialNoWise.Controls.Add(Me.Button3)
        Me.SerialNoWise.Controls.Add(Me.Label6)
        Me.SerialNoWise.Controls.Add(Me.Label7)
        Me.SerialNoWise.Controls.Add(Me.GridSerialNo)
        Me.SerialNoWise.Location = New System.Drawing.Point(4, 25)
        Me.SerialNoWise.Margin = New System.Windows.Forms.Padding(4)
        Me.SerialNoWise.Name = "SerialNoWise"
        Me.SerialNoWise.Padding = New System.Windows.Forms.Padding(4)
        Me.SerialNoWise.Size = New System.Drawing.Size(1475, 626)
        Me.SerialNoWise.TabIndex = 1
        Me.SerialNoWise.Text = "Serial No Wise"
        '
        'cmdSaveTab2
        '
        Me.cmdSaveTab2.Location = New System.Drawing.Point(1275, 591)
        Me.cmdSaveTab2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSaveTab2.Name = "cmdSaveTab2"
        Me.cmdSaveTab2.Size = New System.Drawing.Size(100, 28)
        Me.cmdSaveTab2.TabIndex = 17
        Me.cmdSaveTab2.Text = "Save"
        Me.cmdSaveTab2.UseVisualStyleBackColor = True
        '
        'LstItemName2
        '
        Me.LstItemName2.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LstItemName2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LstItemName2.ListLoadType = CybeVia.ListLoadType.Item
        Me.LstItemName2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LstItemName2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LstItemName2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LstItemName2.Location = New System.Drawing.Point(233, 5)
        Me.LstItemName2.Margin = New System.Windows.Forms.Padding(5)
        Me.LstItemName2.Name = "LstItemName2"
        Me.LstItemName2.Size = New System.Drawing.Size(279, 27)
        Me.LstItemName2.TabIndex = 11
        Me.LstItemName2.TextControl = ""
        Me.LstItemName2.TextGridListName = ""
        Me.LstItemName2.TextListBefore = ""
        Me.LstItemName2.TextListHeight = 114
        Me.LstItemName2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LstItemName2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LstItemName2.Visible = False
        '
        'txtDate2
        '
        Me.txtDate2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate2.Location = New System.Drawing.Point(233, 36)
        Me.txtDate2.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Size = New System.Drawing.Size(135, 27)
        Me.txtDate2.TabIndex = 13
        Me.txtDate2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate2.TextControl = "04-01-2018"
        Me.txtDate2.TextDecimalLen = 2
        Me.txtDate2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate2.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate2.TextMaxLength = 0
        Me.txtDate2.TextPasswordChar = Nothing
        '
        'txtSrNumber
        '
        Me.txtSrNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSrNumber.Location = New System.Drawing.Point(628, 244)
        Me.txtSrNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSrNumber.Name = "txtSrNumber"
        Me.txtSrNumber.Size = New System.Drawing.Size(191, 27)
        Me.txtSrNumber.TabIndex = 16
        Me.txtSrNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSrNumber.TextControl = ""
        Me.txtSrNumber.TextDecimalLen = 2
        Me.txtSrNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSrNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSrNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSrNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSrNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSrNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSrNumber.TextMaxLength = 0
        Me.txtSrNumber.TextPasswordChar = Nothing
        Me.txtSrNumber.Visible = False
        '
        'cmdTab2Up
        '
        Me.cmdTab2Up.Image = CType(resources.GetObject("cmdTab2Up.Image"), System.Drawing.Image)
        Me.cmdTab2Up.Location = New System.Drawing.Point(1401, 65)
        Me.cmdTab2Up.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab2Up.Name = "cmdTab2Up"
        Me.cmdTab2Up.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab2Up.TabIndex = 14
        Me.cmdTab2Up.UseVisualStyleBackColor = True
        Me.cmdTab2Up.Visible = False
        '
        'cmdTab2Down
        '
        Me.cmdTab2Down.Image = CType(resources.GetObject("cmdTab2Down.Image"), System.Drawing.Image)
        Me.cmdTab2Down.Location = New System.Drawing.Point(1401, 65)
        Me.cmdTab2Down.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab2Down.Name = "cmdTab2Down"
        Me.cmdTab2Down.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab2Down.TabIndex = 15
        Me.cmdTab2Down.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(8, 591)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(83, 28)
        Me.Button6.TabIndex = 15282
        Me.Button6.Text = "<<= Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(1383, 591)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(77, 28)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "Next =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 39)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 20)
        Me.Label6.TabIndex = 15280
        Me.Label6.Text = "Date"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 9)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(142, 20)
        Me.Label7.TabIndex = 15278
        Me.Label7.Text = "Select Item Name"
        '
        'GridSerialNo
        '
        Me.GridSerialNo.BackColor = System.Drawing.Color.Transparent
        Me.GridSerialNo.Enabled = False
        Me.GridSerialNo.Location = New System.Drawing.Point(8, 139)
        Me.GridSerialNo.Margin = New System.Windows.Forms.Padding(5)
        Me.GridSerialNo.Name = "GridSerialNo"
        Me.GridSerialNo.Size = New System.Drawing.Size(1451, 366)
        Me.GridSerialNo.TabIndex = 16
        '
        'BatchWise
        '
        Me.BatchWise.BackColor = System.Drawing.Color.LightGray
        Me.BatchWise.Controls.Add(Me.cmdSaveTab3)
        Me.BatchWise.Controls.Add(Me.txtBatchDisMark)
        Me.BatchWise.Controls.Add(Me.txtBatchNumber)
        Me.BatchWise.Controls.Add(Me.cmdTab3Up)
        Me.BatchWise.Controls.Add(Me.cmdTab3Down)
        Me.BatchWise.Controls.Add(Me.Button1)
        Me.BatchWise.Controls.Add(Me.Button2)
        Me.BatchWise.Controls.Add(Me.Label11)
        Me.BatchWise.Controls.Add(Me.Label12)
        Me.BatchWise.Controls.Add(Me.LstItemName3)
        Me.BatchWise.Controls.Add(Me.txtDate3)
        Me.BatchWise.Controls.Add(Me.GridBatch)
        Me.BatchWise.Location = New System.Drawing.Point(4, 25)
        Me.BatchWise.Margin = New System.Windows.Forms.Padding(4)
        Me.BatchWise.Name = "BatchWise"
        Me.BatchWise.Size = New System.Drawing.Size(1475, 626)
        Me.BatchWise.TabIndex = 2
        Me.BatchWise.Text = "Batch Wise"
        '
        'cmdSaveTab3
        '
        Me.cmdSaveTab3.Location = New System.Drawing.Point(1275, 591)
        Me.cmdSaveTab3.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSaveTab3.Name = "cmdSaveTab3"
        Me.cmdSaveTab3.Size = New System.Drawing.Size(100, 28)
        Me.cmdSaveTab3.TabIndex = 27
        Me.cmdSaveTab3.Text = "Save"
        Me.cmdSaveTab3.UseVisualStyleBackColor = True
        '
        'txtBatchDisMark
        '
        Me.txtBatchDisMark.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBatchDisMark.Location = New System.Drawing.Point(653, 353)
        Me.txtBatchDisMark.Margin = New System.Windows.Forms.Padding(5)
        Me.txtBatchDisMark.Name = "txtBatchDisMark"
        Me.txtBatchDisMark.Size = New System.Drawing.Size(191, 27)
        Me.txtBatchDisMark.TabIndex = 26
        Me.txtBatchDisMark.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBatchDisMark.TextControl = ""
        Me.txtBatchDisMark.TextDecimalLen = 2
        Me.txtBatchDisMark.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBatchDisMark.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBatchDisMark.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBatchDisMark.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBatchDisMark.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBatchDisMark.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBatchDisMark.TextMaxLength = 0
        Me.txtBatchDisMark.TextPasswordChar = Nothing
        Me.txtBatchDisMark.Visible = False
        '
        'txtBatchNumber
        '
        Me.txtBatchNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBatchNumber.Location = New System.Drawing.Point(628, 244)
        Me.txtBatchNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.txtBatchNumber.Name = "txtBatchNumber"
        Me.txtBatchNumber.Size = New System.Drawing.Size(191, 27)
        Me.txtBatchNumber.TabIndex = 26
        Me.txtBatchNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBatchNumber.TextControl = ""
        Me.txtBatchNumber.TextDecimalLen = 2
        Me.txtBatchNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBatchNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBatchNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBatchNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBatchNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtBatchNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBatchNumber.TextMaxLength = 0
        Me.txtBatchNumber.TextPasswordChar = Nothing
        Me.txtBatchNumber.Visible = False
        '
        'cmdTab3Up
        '
        Me.cmdTab3Up.Image = CType(resources.GetObject("cmdTab3Up.Image"), System.Drawing.Image)
        Me.cmdTab3Up.Location = New System.Drawing.Point(1400, 73)
        Me.cmdTab3Up.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab3Up.Name = "cmdTab3Up"
        Me.cmdTab3Up.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab3Up.TabIndex = 24
        Me.cmdTab3Up.UseVisualStyleBackColor = True
        Me.cmdTab3Up.Visible = False
        '
        'cmdTab3Down
        '
        Me.cmdTab3Down.Image = CType(resources.GetObject("cmdTab3Down.Image"), System.Drawing.Image)
        Me.cmdTab3Down.Location = New System.Drawing.Point(1400, 73)
        Me.cmdTab3Down.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab3Down.Name = "cmdTab3Down"
        Me.cmdTab3Down.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab3Down.TabIndex = 25
        Me.cmdTab3Down.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 591)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 28)
        Me.Button1.TabIndex = 15282
        Me.Button1.Text = "<<= Back"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1383, 591)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(77, 28)
        Me.Button2.TabIndex = 28
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 39)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 20)
        Me.Label11.TabIndex = 15280
        Me.Label11.Text = "Date"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 9)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(142, 20)
        Me.Label12.TabIndex = 15278
        Me.Label12.Text = "Select Item Name"
        '
        'LstItemName3
        '
        Me.LstItemName3.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LstItemName3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LstItemName3.ListLoadType = CybeVia.ListLoadType.Item
        Me.LstItemName3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LstItemName3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LstItemName3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LstItemName3.Location = New System.Drawing.Point(233, 5)
        Me.LstItemName3.Margin = New System.Windows.Forms.Padding(5)
        Me.LstItemName3.Name = "LstItemName3"
        Me.LstItemName3.Size = New System.Drawing.Size(279, 27)
        Me.LstItemName3.TabIndex = 21
        Me.LstItemName3.TextControl = ""
        Me.LstItemName3.TextGridListName = ""
        Me.LstItemName3.TextListBefore = ""
        Me.LstItemName3.TextListHeight = 114
        Me.LstItemName3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LstItemName3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LstItemName3.Visible = False
        '
        'txtDate3
        '
        Me.txtDate3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate3.Location = New System.Drawing.Point(233, 36)
        Me.txtDate3.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDate3.Name = "txtDate3"
        Me.txtDate3.Size = New System.Drawing.Size(135, 27)
        Me.txtDate3.TabIndex = 23
        Me.txtDate3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate3.TextControl = "04-01-2018"
        Me.txtDate3.TextDecimalLen = 2
        Me.txtDate3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate3.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate3.TextMaxLength = 0
        Me.txtDate3.TextPasswordChar = Nothing
        '
        'GridBatch
        '
        Me.GridBatch.BackColor = System.Drawing.Color.Transparent
        Me.GridBatch.Enabled = False
        Me.GridBatch.Location = New System.Drawing.Point(8, 139)
        Me.GridBatch.Margin = New System.Windows.Forms.Padding(5)
        Me.GridBatch.Name = "GridBatch"
        Me.GridBatch.Size = New System.Drawing.Size(1451, 366)
        Me.GridBatch.TabIndex = 26
        '
        'ParameterWise
        '
        Me.ParameterWise.BackColor = System.Drawing.Color.LightGray
        Me.ParameterWise.Controls.Add(Me.txtUBCBatchNo)
        Me.ParameterWise.Controls.Add(Me.Label10)
        Me.ParameterWise.Controls.Add(Me.LstItemName4)
        Me.ParameterWise.Controls.Add(Me.txtDate4)
        Me.ParameterWise.Controls.Add(Me.txtApplyOn1)
        Me.ParameterWise.Controls.Add(Me.txtPara5Predine1)
        Me.ParameterWise.Controls.Add(Me.txtPara5Predine2)
        Me.ParameterWise.Controls.Add(Me.txtPara5Predine3)
        Me.ParameterWise.Controls.Add(Me.txtPara5Predine4)
        Me.ParameterWise.Controls.Add(Me.txtPara5Predine5)
        Me.ParameterWise.Controls.Add(Me.txtPara5Open1)
        Me.ParameterWise.Controls.Add(Me.txtPara5Open2)
        Me.ParameterWise.Controls.Add(Me.txtPara5Open3)
        Me.ParameterWise.Controls.Add(Me.txtPara5Open4)
        Me.ParameterWise.Controls.Add(Me.txtPara5Open5)
        Me.ParameterWise.Controls.Add(Me.txtTab5MRP)
        Me.ParameterWise.Controls.Add(Me.txtTab5SalePrice)
        Me.ParameterWise.Controls.Add(Me.txtTab5SalePrice2)
        Me.ParameterWise.Controls.Add(Me.txtTab5SalePrice3)
        Me.ParameterWise.Controls.Add(Me.txtTab5Discount)
        Me.ParameterWise.Controls.Add(Me.txtTab5Markup)
        Me.ParameterWise.Controls.Add(Me.Label8)
        Me.ParameterWise.Controls.Add(Me.Label5)
        Me.ParameterWise.Controls.Add(Me.Label35)
        Me.ParameterWise.Controls.Add(Me.Label36)
        Me.ParameterWise.Controls.Add(Me.lblMainPrice5)
        Me.ParameterWise.Controls.Add(Me.Label38)
        Me.ParameterWise.Controls.Add(Me.Label34)
        Me.ParameterWise.Controls.Add(Me.lblPar5App5)
        Me.ParameterWise.Controls.Add(Me.lblPar5App4)
        Me.ParameterWise.Controls.Add(Me.lblPar5App3)
        Me.ParameterWise.Controls.Add(Me.lblPar5App2)
        Me.ParameterWise.Controls.Add(Me.lblPar5App1)
        Me.ParameterWise.Controls.Add(Me.cmdSaveTab4)
        Me.ParameterWise.Controls.Add(Me.cmdTab4Up)
        Me.ParameterWise.Controls.Add(Me.cmdTab4Down)
        Me.ParameterWise.Controls.Add(Me.Button4)
        Me.ParameterWise.Controls.Add(Me.Button5)
        Me.ParameterWise.Controls.Add(Me.Label15)
        Me.ParameterWise.Controls.Add(Me.Label16)
        Me.ParameterWise.Controls.Add(Me.GridParameter)
        Me.ParameterWise.Location = New System.Drawing.Point(4, 25)
        Me.ParameterWise.Margin = New System.Windows.Forms.Padding(4)
        Me.ParameterWise.Name = "ParameterWise"
        Me.ParameterWise.Size = New System.Drawing.Size(1475, 626)
        Me.ParameterWise.TabIndex = 3
        Me.ParameterWise.Text = "Parameter Wise"
        '
        'txtUBCBatchNo
        '
        Me.txtUBCBatchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUBCBatchNo.Location = New System.Drawing.Point(164, 5)
        Me.txtUBCBatchNo.Margin = New System.Windows.Forms.Padding(5)
        Me.txtUBCBatchNo.Name = "txtUBCBatchNo"
        Me.txtUBCBatchNo.Size = New System.Drawing.Size(279, 26)
        Me.txtUBCBatchNo.TabIndex = 31
        Me.txtUBCBatchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUBCBatchNo.TextControl = ""
        Me.txtUBCBatchNo.TextDecimalLen = 2
        Me.txtUBCBatchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUBCBatchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUBCBatchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUBCBatchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUBCBatchNo.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtUBCBatchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUBCBatchNo.TextMaxLength = 0
        Me.txtUBCBatchNo.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(467, 9)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 20)
        Me.Label10.TabIndex = 15386
        Me.Label10.Text = "Item Name"
        '
        'LstItemName4
        '
        Me.LstItemName4.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LstItemName4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LstItemName4.ListLoadType = CybeVia.ListLoadType.Item
        Me.LstItemName4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LstItemName4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LstItemName4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LstItemName4.Location = New System.Drawing.Point(164, 5)
        Me.LstItemName4.Margin = New System.Windows.Forms.Padding(5)
        Me.LstItemName4.Name = "LstItemName4"
        Me.LstItemName4.Size = New System.Drawing.Size(279, 26)
        Me.LstItemName4.TabIndex = 31
        Me.LstItemName4.TextControl = ""
        Me.LstItemName4.TextGridListName = ""
        Me.LstItemName4.TextListBefore = ""
        Me.LstItemName4.TextListHeight = 114
        Me.LstItemName4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LstItemName4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LstItemName4.Visible = False
        '
        'txtDate4
        '
        Me.txtDate4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate4.Location = New System.Drawing.Point(164, 36)
        Me.txtDate4.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.Size = New System.Drawing.Size(135, 27)
        Me.txtDate4.TabIndex = 32
        Me.txtDate4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate4.TextControl = "04-01-2018"
        Me.txtDate4.TextDecimalLen = 2
        Me.txtDate4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate4.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate4.TextMaxLength = 0
        Me.txtDate4.TextPasswordChar = Nothing
        '
        'txtApplyOn1
        '
        Me.txtApplyOn1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApplyOn1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtApplyOn1.Location = New System.Drawing.Point(164, 69)
        Me.txtApplyOn1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtApplyOn1.Name = "txtApplyOn1"
        Me.txtApplyOn1.Size = New System.Drawing.Size(179, 30)
        Me.txtApplyOn1.TabIndex = 33
        Me.txtApplyOn1.TextControl = ""
        Me.txtApplyOn1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtApplyOn1.TextListHeight = 114
        '
        'txtPara5Predine1
        '
        Me.txtPara5Predine1.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine1.ListLoadType = CybeVia.ListLoadType.Parameter1
        Me.txtPara5Predine1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine1.Location = New System.Drawing.Point(164, 106)
        Me.txtPara5Predine1.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Predine1.Name = "txtPara5Predine1"
        Me.txtPara5Predine1.Size = New System.Drawing.Size(160, 30)
        Me.txtPara5Predine1.TabIndex = 34
        Me.txtPara5Predine1.TextControl = ""
        Me.txtPara5Predine1.TextGridListName = ""
        Me.txtPara5Predine1.TextListBefore = ""
        Me.txtPara5Predine1.TextListHeight = 114
        Me.txtPara5Predine1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine1.Visible = False
        '
        'txtPara5Predine2
        '
        Me.txtPara5Predine2.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine2.ListLoadType = CybeVia.ListLoadType.Parameter2
        Me.txtPara5Predine2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine2.Location = New System.Drawing.Point(449, 107)
        Me.txtPara5Predine2.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Predine2.Name = "txtPara5Predine2"
        Me.txtPara5Predine2.Size = New System.Drawing.Size(160, 30)
        Me.txtPara5Predine2.TabIndex = 35
        Me.txtPara5Predine2.TextControl = ""
        Me.txtPara5Predine2.TextGridListName = ""
        Me.txtPara5Predine2.TextListBefore = ""
        Me.txtPara5Predine2.TextListHeight = 114
        Me.txtPara5Predine2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine2.Visible = False
        '
        'txtPara5Predine3
        '
        Me.txtPara5Predine3.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine3.ListLoadType = CybeVia.ListLoadType.Parameter3
        Me.txtPara5Predine3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine3.Location = New System.Drawing.Point(733, 107)
        Me.txtPara5Predine3.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Predine3.Name = "txtPara5Predine3"
        Me.txtPara5Predine3.Size = New System.Drawing.Size(160, 30)
        Me.txtPara5Predine3.TabIndex = 36
        Me.txtPara5Predine3.TextControl = ""
        Me.txtPara5Predine3.TextGridListName = ""
        Me.txtPara5Predine3.TextListBefore = ""
        Me.txtPara5Predine3.TextListHeight = 114
        Me.txtPara5Predine3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine3.Visible = False
        '
        'txtPara5Predine4
        '
        Me.txtPara5Predine4.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine4.ListLoadType = CybeVia.ListLoadType.Parameter4
        Me.txtPara5Predine4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine4.Location = New System.Drawing.Point(1017, 107)
        Me.txtPara5Predine4.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Predine4.Name = "txtPara5Predine4"
        Me.txtPara5Predine4.Size = New System.Drawing.Size(160, 30)
        Me.txtPara5Predine4.TabIndex = 37
        Me.txtPara5Predine4.TextControl = ""
        Me.txtPara5Predine4.TextGridListName = ""
        Me.txtPara5Predine4.TextListBefore = ""
        Me.txtPara5Predine4.TextListHeight = 114
        Me.txtPara5Predine4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine4.Visible = False
        '
        'txtPara5Predine5
        '
        Me.txtPara5Predine5.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPara5Predine5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine5.ListLoadType = CybeVia.ListLoadType.Parameter5
        Me.txtPara5Predine5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine5.Location = New System.Drawing.Point(1301, 108)
        Me.txtPara5Predine5.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Predine5.Name = "txtPara5Predine5"
        Me.txtPara5Predine5.Size = New System.Drawing.Size(160, 30)
        Me.txtPara5Predine5.TabIndex = 38
        Me.txtPara5Predine5.TextControl = ""
        Me.txtPara5Predine5.TextGridListName = ""
        Me.txtPara5Predine5.TextListBefore = ""
        Me.txtPara5Predine5.TextListHeight = 114
        Me.txtPara5Predine5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine5.Visible = False
        '
        'txtPara5Open1
        '
        Me.txtPara5Open1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open1.Location = New System.Drawing.Point(164, 106)
        Me.txtPara5Open1.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Open1.Name = "txtPara5Open1"
        Me.txtPara5Open1.Size = New System.Drawing.Size(160, 27)
        Me.txtPara5Open1.TabIndex = 34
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
        'txtPara5Open2
        '
        Me.txtPara5Open2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open2.Location = New System.Drawing.Point(449, 108)
        Me.txtPara5Open2.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Open2.Name = "txtPara5Open2"
        Me.txtPara5Open2.Size = New System.Drawing.Size(160, 27)
        Me.txtPara5Open2.TabIndex = 35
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
        'txtPara5Open3
        '
        Me.txtPara5Open3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open3.Location = New System.Drawing.Point(733, 107)
        Me.txtPara5Open3.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Open3.Name = "txtPara5Open3"
        Me.txtPara5Open3.Size = New System.Drawing.Size(160, 27)
        Me.txtPara5Open3.TabIndex = 36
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
        'txtPara5Open4
        '
        Me.txtPara5Open4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open4.Location = New System.Drawing.Point(1017, 107)
        Me.txtPara5Open4.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Open4.Name = "txtPara5Open4"
        Me.txtPara5Open4.Size = New System.Drawing.Size(160, 27)
        Me.txtPara5Open4.TabIndex = 37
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
        'txtPara5Open5
        '
        Me.txtPara5Open5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPara5Open5.Location = New System.Drawing.Point(1301, 110)
        Me.txtPara5Open5.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPara5Open5.Name = "txtPara5Open5"
        Me.txtPara5Open5.Size = New System.Drawing.Size(160, 27)
        Me.txtPara5Open5.TabIndex = 38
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
        'txtTab5MRP
        '
        Me.txtTab5MRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5MRP.Location = New System.Drawing.Point(164, 143)
        Me.txtTab5MRP.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTab5MRP.Name = "txtTab5MRP"
        Me.txtTab5MRP.Size = New System.Drawing.Size(160, 27)
        Me.txtTab5MRP.TabIndex = 39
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
        Me.txtTab5SalePrice.Location = New System.Drawing.Point(449, 143)
        Me.txtTab5SalePrice.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTab5SalePrice.Name = "txtTab5SalePrice"
        Me.txtTab5SalePrice.Size = New System.Drawing.Size(160, 27)
        Me.txtTab5SalePrice.TabIndex = 40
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
        'txtTab5SalePrice2
        '
        Me.txtTab5SalePrice2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5SalePrice2.Location = New System.Drawing.Point(733, 143)
        Me.txtTab5SalePrice2.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTab5SalePrice2.Name = "txtTab5SalePrice2"
        Me.txtTab5SalePrice2.Size = New System.Drawing.Size(160, 27)
        Me.txtTab5SalePrice2.TabIndex = 41
        Me.txtTab5SalePrice2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5SalePrice2.TextControl = "0.00"
        Me.txtTab5SalePrice2.TextDecimalLen = 2
        Me.txtTab5SalePrice2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5SalePrice2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5SalePrice2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5SalePrice2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5SalePrice2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab5SalePrice2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5SalePrice2.TextMaxLength = 0
        Me.txtTab5SalePrice2.TextPasswordChar = Nothing
        '
        'txtTab5SalePrice3
        '
        Me.txtTab5SalePrice3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5SalePrice3.Location = New System.Drawing.Point(1017, 143)
        Me.txtTab5SalePrice3.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTab5SalePrice3.Name = "txtTab5SalePrice3"
        Me.txtTab5SalePrice3.Size = New System.Drawing.Size(160, 27)
        Me.txtTab5SalePrice3.TabIndex = 42
        Me.txtTab5SalePrice3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5SalePrice3.TextControl = "0.00"
        Me.txtTab5SalePrice3.TextDecimalLen = 2
        Me.txtTab5SalePrice3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5SalePrice3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5SalePrice3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5SalePrice3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5SalePrice3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab5SalePrice3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5SalePrice3.TextMaxLength = 0
        Me.txtTab5SalePrice3.TextPasswordChar = Nothing
        '
        'txtTab5Discount
        '
        Me.txtTab5Discount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5Discount.Location = New System.Drawing.Point(164, 178)
        Me.txtTab5Discount.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTab5Discount.Name = "txtTab5Discount"
        Me.txtTab5Discount.Size = New System.Drawing.Size(160, 27)
        Me.txtTab5Discount.TabIndex = 43
        Me.txtTab5Discount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5Discount.TextControl = "0.00"
        Me.txtTab5Discount.TextDecimalLen = 2
        Me.txtTab5Discount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Discount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5Discount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5Discount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5Discount.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTab5Discount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5Discount.TextMaxLength = 0
        Me.txtTab5Discount.TextPasswordChar = Nothing
        '
        'txtTab5Markup
        '
        Me.txtTab5Markup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5Markup.Location = New System.Drawing.Point(449, 178)
        Me.txtTab5Markup.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTab5Markup.Name = "txtTab5Markup"
        Me.txtTab5Markup.Size = New System.Drawing.Size(160, 27)
        Me.txtTab5Markup.TabIndex = 44
        Me.txtTab5Markup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5Markup.TextControl = "0.00"
        Me.txtTab5Markup.TextDecimalLen = 2
        Me.txtTab5Markup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Markup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5Markup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5Markup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5Markup.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTab5Markup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5Markup.TextMaxLength = 0
        Me.txtTab5Markup.TextPasswordChar = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(901, 145)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 20)
        Me.Label8.TabIndex = 15385
        Me.Label8.Text = "Sales Price3"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(617, 145)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 20)
        Me.Label5.TabIndex = 15383
        Me.Label5.Text = "Sales Price2"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(333, 181)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(99, 20)
        Me.Label35.TabIndex = 15381
        Me.Label35.Text = "Comp. Mark"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(8, 145)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(46, 20)
        Me.Label36.TabIndex = 15380
        Me.Label36.Text = "MRP"
        '
        'lblMainPrice5
        '
        Me.lblMainPrice5.AutoSize = True
        Me.lblMainPrice5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice5.Location = New System.Drawing.Point(333, 145)
        Me.lblMainPrice5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMainPrice5.Name = "lblMainPrice5"
        Me.lblMainPrice5.Size = New System.Drawing.Size(104, 20)
        Me.lblMainPrice5.TabIndex = 15379
        Me.lblMainPrice5.Text = "Sales Price1"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(8, 181)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(97, 20)
        Me.Label38.TabIndex = 15378
        Me.Label38.Text = "Comp. Disc"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(8, 73)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(77, 20)
        Me.Label34.TabIndex = 15377
        Me.Label34.Text = "Apply On"
        '
        'lblPar5App5
        '
        Me.lblPar5App5.AutoSize = True
        Me.lblPar5App5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App5.Location = New System.Drawing.Point(1185, 112)
        Me.lblPar5App5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPar5App5.Name = "lblPar5App5"
        Me.lblPar5App5.Size = New System.Drawing.Size(101, 20)
        Me.lblPar5App5.TabIndex = 15376
        Me.lblPar5App5.Text = "Parameter 5"
        '
        'lblPar5App4
        '
        Me.lblPar5App4.AutoSize = True
        Me.lblPar5App4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App4.Location = New System.Drawing.Point(901, 111)
        Me.lblPar5App4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPar5App4.Name = "lblPar5App4"
        Me.lblPar5App4.Size = New System.Drawing.Size(101, 20)
        Me.lblPar5App4.TabIndex = 15375
        Me.lblPar5App4.Text = "Parameter 4"
        '
        'lblPar5App3
        '
        Me.lblPar5App3.AutoSize = True
        Me.lblPar5App3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App3.Location = New System.Drawing.Point(617, 111)
        Me.lblPar5App3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPar5App3.Name = "lblPar5App3"
        Me.lblPar5App3.Size = New System.Drawing.Size(101, 20)
        Me.lblPar5App3.TabIndex = 15374
        Me.lblPar5App3.Text = "Parameter 3"
        '
        'lblPar5App2
        '
        Me.lblPar5App2.AutoSize = True
        Me.lblPar5App2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App2.Location = New System.Drawing.Point(333, 111)
        Me.lblPar5App2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPar5App2.Name = "lblPar5App2"
        Me.lblPar5App2.Size = New System.Drawing.Size(101, 20)
        Me.lblPar5App2.TabIndex = 15373
        Me.lblPar5App2.Text = "Parameter 2"
        '
        'lblPar5App1
        '
        Me.lblPar5App1.AutoSize = True
        Me.lblPar5App1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPar5App1.Location = New System.Drawing.Point(8, 111)
        Me.lblPar5App1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPar5App1.Name = "lblPar5App1"
        Me.lblPar5App1.Size = New System.Drawing.Size(101, 20)
        Me.lblPar5App1.TabIndex = 15372
        Me.lblPar5App1.Text = "Parameter 1"
        '
        'cmdSaveTab4
        '
        Me.cmdSaveTab4.Location = New System.Drawing.Point(1275, 591)
        Me.cmdSaveTab4.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSaveTab4.Name = "cmdSaveTab4"
        Me.cmdSaveTab4.Size = New System.Drawing.Size(100, 28)
        Me.cmdSaveTab4.TabIndex = 201
        Me.cmdSaveTab4.Text = "Save"
        Me.cmdSaveTab4.UseVisualStyleBackColor = True
        '
        'cmdTab4Up
        '
        Me.cmdTab4Up.Image = CType(resources.GetObject("cmdTab4Up.Image"), System.Drawing.Image)
        Me.cmdTab4Up.Location = New System.Drawing.Point(1400, 149)
        Me.cmdTab4Up.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab4Up.Name = "cmdTab4Up"
        Me.cmdTab4Up.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab4Up.TabIndex = 45
        Me.cmdTab4Up.UseVisualStyleBackColor = True
        Me.cmdTab4Up.Visible = False
        '
        'cmdTab4Down
        '
        Me.cmdTab4Down.Image = CType(resources.GetObject("cmdTab4Down.Image"), System.Drawing.Image)
        Me.cmdTab4Down.Location = New System.Drawing.Point(1400, 150)
        Me.cmdTab4Down.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab4Down.Name = "cmdTab4Down"
        Me.cmdTab4Down.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab4Down.TabIndex = 45
        Me.cmdTab4Down.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(8, 591)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(83, 28)
        Me.Button4.TabIndex = 48
        Me.Button4.Text = "<<= Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(1383, 591)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(77, 28)
        Me.Button5.TabIndex = 202
        Me.Button5.Text = "Next =>>"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 39)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 20)
        Me.Label15.TabIndex = 15280
        Me.Label15.Text = "Date"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 9)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(142, 20)
        Me.Label16.TabIndex = 15278
        Me.Label16.Text = "Select Item Name"
        '
        'GridParameter
        '
        Me.GridParameter.BackColor = System.Drawing.Color.Transparent
        Me.GridParameter.Enabled = False
        Me.GridParameter.Location = New System.Drawing.Point(8, 219)
        Me.GridParameter.Margin = New System.Windows.Forms.Padding(5)
        Me.GridParameter.Name = "GridParameter"
        Me.GridParameter.Size = New System.Drawing.Size(1451, 286)
        Me.GridParameter.TabIndex = 200
        '
        'MRPWise
        '
        Me.MRPWise.BackColor = System.Drawing.Color.LightGray
        Me.MRPWise.Controls.Add(Me.cmdSaveTab5)
        Me.MRPWise.Controls.Add(Me.txtMRPNumber)
        Me.MRPWise.Controls.Add(Me.cmdTab5Up)
        Me.MRPWise.Controls.Add(Me.cmdTab5Down)
        Me.MRPWise.Controls.Add(Me.Button7)
        Me.MRPWise.Controls.Add(Me.Button8)
        Me.MRPWise.Controls.Add(Me.Label19)
        Me.MRPWise.Controls.Add(Me.Label20)
        Me.MRPWise.Controls.Add(Me.LstItemName5)
        Me.MRPWise.Controls.Add(Me.txtDate5)
        Me.MRPWise.Controls.Add(Me.GridMRP)
        Me.MRPWise.Location = New System.Drawing.Point(4, 25)
        Me.MRPWise.Margin = New System.Windows.Forms.Padding(4)
        Me.MRPWise.Name = "MRPWise"
        Me.MRPWise.Size = New System.Drawing.Size(1475, 626)
        Me.MRPWise.TabIndex = 4
        Me.MRPWise.Text = "MRP Wise"
        '
        'cmdSaveTab5
        '
        Me.cmdSaveTab5.Location = New System.Drawing.Point(1275, 591)
        Me.cmdSaveTab5.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSaveTab5.Name = "cmdSaveTab5"
        Me.cmdSaveTab5.Size = New System.Drawing.Size(100, 28)
        Me.cmdSaveTab5.TabIndex = 47
        Me.cmdSaveTab5.Text = "Save"
        Me.cmdSaveTab5.UseVisualStyleBackColor = True
        '
        'txtMRPNumber
        '
        Me.txtMRPNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMRPNumber.Location = New System.Drawing.Point(628, 244)
        Me.txtMRPNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.txtMRPNumber.Name = "txtMRPNumber"
        Me.txtMRPNumber.Size = New System.Drawing.Size(191, 27)
        Me.txtMRPNumber.TabIndex = 46
        Me.txtMRPNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMRPNumber.TextControl = ""
        Me.txtMRPNumber.TextDecimalLen = 2
        Me.txtMRPNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMRPNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMRPNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMRPNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMRPNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMRPNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMRPNumber.TextMaxLength = 0
        Me.txtMRPNumber.TextPasswordChar = Nothing
        Me.txtMRPNumber.Visible = False
        '
        'cmdTab5Up
        '
        Me.cmdTab5Up.Image = CType(resources.GetObject("cmdTab5Up.Image"), System.Drawing.Image)
        Me.cmdTab5Up.Location = New System.Drawing.Point(1400, 69)
        Me.cmdTab5Up.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab5Up.Name = "cmdTab5Up"
        Me.cmdTab5Up.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab5Up.TabIndex = 44
        Me.cmdTab5Up.UseVisualStyleBackColor = True
        Me.cmdTab5Up.Visible = False
        '
        'cmdTab5Down
        '
        Me.cmdTab5Down.Image = CType(resources.GetObject("cmdTab5Down.Image"), System.Drawing.Image)
        Me.cmdTab5Down.Location = New System.Drawing.Point(1400, 69)
        Me.cmdTab5Down.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTab5Down.Name = "cmdTab5Down"
        Me.cmdTab5Down.Size = New System.Drawing.Size(59, 62)
        Me.cmdTab5Down.TabIndex = 45
        Me.cmdTab5Down.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(8, 591)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(83, 28)
        Me.Button7.TabIndex = 15282
        Me.Button7.Text = "<<= Back"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(1383, 591)
        Me.Button8.Margin = New System.Windows.Forms.Padding(4)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(77, 28)
        Me.Button8.TabIndex = 48
        Me.Button8.Text = "Next =>>"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 39)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 20)
        Me.Label19.TabIndex = 15280
        Me.Label19.Text = "Date"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Enabled = False
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 9)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(142, 20)
        Me.Label20.TabIndex = 15278
        Me.Label20.Text = "Select Item Name"
        '
        'LstItemName5
        '
        Me.LstItemName5.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LstItemName5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LstItemName5.ListLoadType = CybeVia.ListLoadType.Item
        Me.LstItemName5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LstItemName5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LstItemName5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LstItemName5.Location = New System.Drawing.Point(233, 5)
        Me.LstItemName5.Margin = New System.Windows.Forms.Padding(5)
        Me.LstItemName5.Name = "LstItemName5"
        Me.LstItemName5.Size = New System.Drawing.Size(279, 27)
        Me.LstItemName5.TabIndex = 41
        Me.LstItemName5.TextControl = ""
        Me.LstItemName5.TextGridListName = ""
        Me.LstItemName5.TextListBefore = ""
        Me.LstItemName5.TextListHeight = 114
        Me.LstItemName5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LstItemName5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LstItemName5.Visible = False
        '
        'txtDate5
        '
        Me.txtDate5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate5.Location = New System.Drawing.Point(233, 36)
        Me.txtDate5.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDate5.Name = "txtDate5"
        Me.txtDate5.Size = New System.Drawing.Size(135, 27)
        Me.txtDate5.TabIndex = 43
        Me.txtDate5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate5.TextControl = "04-01-2018"
        Me.txtDate5.TextDecimalLen = 2
        Me.txtDate5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate5.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate5.TextMaxLength = 0
        Me.txtDate5.TextPasswordChar = Nothing
        '
        'GridMRP
        '
        Me.GridMRP.BackColor = System.Drawing.Color.Transparent
        Me.GridMRP.Enabled = False
        Me.GridMRP.Location = New System.Drawing.Point(8, 139)
        Me.GridMRP.Margin = New System.Windows.Forms.Padding(5)
        Me.GridMRP.Name = "GridMRP"
        Me.GridMRP.Size = New System.Drawing.Size(1451, 366)
        Me.GridMRP.TabIndex = 46
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, 1)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 1
        Me.KpBackScreen1.TabStop = False
        '
        'frmPriceList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1737, 890)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPriceList"
        Me.ShowInTaskbar = False
        Me.Text = "frmPriceList"
        Me.TabControl1.ResumeLayout(False)
        Me.ItemWise.ResumeLayout(False)
        Me.ItemWise.PerformLayout()
        Me.SerialNoWise.ResumeLayout(False)
        Me.SerialNoWise.PerformLayout()
        Me.BatchWise.ResumeLayout(False)
        Me.BatchWise.PerformLayout()
        Me.ParameterWise.ResumeLayout(False)
        Me.ParameterWise.PerformLayout()
        Me.MRPWise.ResumeLayout(False)
        Me.MRPWise.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
