Partial Class frmMC
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblStkTransfer = New System.Windows.Forms.Label
        Me.lblPurAcc = New System.Windows.Forms.Label
        Me.lblSaleAcc = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblStkAcc = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtBillRefGrp = New CybeVia.KPListBox
        Me.lblCrDPur = New System.Windows.Forms.Label
        Me.lblCrDsale = New System.Windows.Forms.Label
        Me.txtCrSaleDays = New CybeVia.KPTextBox
        Me.txtCrDaysPur = New CybeVia.KPTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSpcBillRefGrp = New CybeVia.KPTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.KpGroup3 = New CybeVia.KPGroup
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAdd4 = New CybeVia.KPTextBox
        Me.txtAdd2 = New CybeVia.KPTextBox
        Me.txtAdd1 = New CybeVia.KPTextBox
        Me.txtAdd3 = New CybeVia.KPTextBox
        Me.TabOptFld = New System.Windows.Forms.TabPage
        Me.LM11 = New CybeVia.KPListBox
        Me.LM12 = New CybeVia.KPListBox
        Me.LM13 = New CybeVia.KPListBox
        Me.LM14 = New CybeVia.KPListBox
        Me.LM15 = New CybeVia.KPListBox
        Me.LM16 = New CybeVia.KPListBox
        Me.LM17 = New CybeVia.KPListBox
        Me.LM18 = New CybeVia.KPListBox
        Me.LM19 = New CybeVia.KPListBox
        Me.LM20 = New CybeVia.KPListBox
        Me.LM1 = New CybeVia.KPListBox
        Me.LM10 = New CybeVia.KPListBox
        Me.LM9 = New CybeVia.KPListBox
        Me.LM8 = New CybeVia.KPListBox
        Me.LM7 = New CybeVia.KPListBox
        Me.LM6 = New CybeVia.KPListBox
        Me.LM5 = New CybeVia.KPListBox
        Me.LM4 = New CybeVia.KPListBox
        Me.LM3 = New CybeVia.KPListBox
        Me.LM2 = New CybeVia.KPListBox
        Me.lblOp20 = New System.Windows.Forms.Label
        Me.lblOp19 = New System.Windows.Forms.Label
        Me.lblOp18 = New System.Windows.Forms.Label
        Me.lblOp17 = New System.Windows.Forms.Label
        Me.lblOp16 = New System.Windows.Forms.Label
        Me.lblOp15 = New System.Windows.Forms.Label
        Me.lblOp14 = New System.Windows.Forms.Label
        Me.lblOp13 = New System.Windows.Forms.Label
        Me.lblOp12 = New System.Windows.Forms.Label
        Me.lblOp11 = New System.Windows.Forms.Label
        Me.lblOp10 = New System.Windows.Forms.Label
        Me.lblOp9 = New System.Windows.Forms.Label
        Me.lblOp8 = New System.Windows.Forms.Label
        Me.lblOp7 = New System.Windows.Forms.Label
        Me.lblOp6 = New System.Windows.Forms.Label
        Me.lblOp5 = New System.Windows.Forms.Label
        Me.lblOp4 = New System.Windows.Forms.Label
        Me.lblOp3 = New System.Windows.Forms.Label
        Me.lblOp2 = New System.Windows.Forms.Label
        Me.lblOp1 = New System.Windows.Forms.Label
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.txtOp20 = New CybeVia.KPTextBox
        Me.txtOp19 = New CybeVia.KPTextBox
        Me.txtOp18 = New CybeVia.KPTextBox
        Me.txtOp17 = New CybeVia.KPTextBox
        Me.txtOp16 = New CybeVia.KPTextBox
        Me.txtOp15 = New CybeVia.KPTextBox
        Me.txtOp14 = New CybeVia.KPTextBox
        Me.txtOp13 = New CybeVia.KPTextBox
        Me.txtOp12 = New CybeVia.KPTextBox
        Me.txtOp11 = New CybeVia.KPTextBox
        Me.txtOp10 = New CybeVia.KPTextBox
        Me.txtOp9 = New CybeVia.KPTextBox
        Me.txtOp8 = New CybeVia.KPTextBox
        Me.txtOp7 = New CybeVia.KPTextBox
        Me.txtOp6 = New CybeVia.KPTextBox
        Me.txtOp5 = New CybeVia.KPTextBox
        Me.txtOp4 = New CybeVia.KPTextBox
        Me.txtOp3 = New CybeVia.KPTextBox
        Me.txtOp2 = New CybeVia.KPTextBox
        Me.txtOp1 = New CybeVia.KPTextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtEnableBinNo = New CybeVia.KPTextBox
        Me.txtAccStkYesNo = New CybeVia.KPTextBox
        Me.txtSalesAcc = New CybeVia.KPListBox
        Me.txtPurAccount = New CybeVia.KPListBox
        Me.txtStkTransfer = New CybeVia.KPListBox
        Me.txtGrpName = New CybeVia.KPListBox
        Me.txtAlias = New CybeVia.KPTextBox
        Me.txtPrintName = New CybeVia.KPTextBox
        Me.txtStkAccount = New CybeVia.KPListBox
        Me.txtName = New CybeVia.KPTextBox
        Me.txtRefBalSheet = New CybeVia.KPTextBox
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.LblCheckListDetail = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPinCode = New CybeVia.KPTextBox
        Me.txtStation = New CybeVia.KPTextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtState = New CybeVia.KPListBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabOptFld.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStkTransfer
        '
        Me.lblStkTransfer.AutoSize = True
        Me.lblStkTransfer.Enabled = False
        Me.lblStkTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStkTransfer.Location = New System.Drawing.Point(527, 122)
        Me.lblStkTransfer.Name = "lblStkTransfer"
        Me.lblStkTransfer.Size = New System.Drawing.Size(279, 16)
        Me.lblStkTransfer.TabIndex = 15061
        Me.lblStkTransfer.Text = "Select Account for Inventory Vouchers posting"
        '
        'lblPurAcc
        '
        Me.lblPurAcc.AutoSize = True
        Me.lblPurAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurAcc.Location = New System.Drawing.Point(527, 97)
        Me.lblPurAcc.Name = "lblPurAcc"
        Me.lblPurAcc.Size = New System.Drawing.Size(89, 16)
        Me.lblPurAcc.TabIndex = 15060
        Me.lblPurAcc.Text = "Purc. Account"
        '
        'lblSaleAcc
        '
        Me.lblSaleAcc.AutoSize = True
        Me.lblSaleAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleAcc.Location = New System.Drawing.Point(527, 72)
        Me.lblSaleAcc.Name = "lblSaleAcc"
        Me.lblSaleAcc.Size = New System.Drawing.Size(94, 16)
        Me.lblSaleAcc.TabIndex = 15059
        Me.lblSaleAcc.Text = "Sales Account"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(527, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(210, 16)
        Me.Label7.TabIndex = 15058
        Me.Label7.Text = "Reflect the stock in Balance Sheet"
        '
        'lblStkAcc
        '
        Me.lblStkAcc.AutoSize = True
        Me.lblStkAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStkAcc.Location = New System.Drawing.Point(12, 147)
        Me.lblStkAcc.Name = "lblStkAcc"
        Me.lblStkAcc.Size = New System.Drawing.Size(93, 16)
        Me.lblStkAcc.TabIndex = 15057
        Me.lblStkAcc.Text = "Stock Account"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 16)
        Me.Label5.TabIndex = 15056
        Me.Label5.Text = "Group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 15055
        Me.Label3.Text = "Print Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15054
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15053
        Me.Label1.Text = "Name"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabOptFld)
        Me.TabControl1.Location = New System.Drawing.Point(12, 207)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(910, 393)
        Me.TabControl1.TabIndex = 11
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.txtState)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtPinCode)
        Me.TabPage1.Controls.Add(Me.txtStation)
        Me.TabPage1.Controls.Add(Me.Label48)
        Me.TabPage1.Controls.Add(Me.txtBillRefGrp)
        Me.TabPage1.Controls.Add(Me.lblCrDPur)
        Me.TabPage1.Controls.Add(Me.lblCrDsale)
        Me.TabPage1.Controls.Add(Me.txtCrSaleDays)
        Me.TabPage1.Controls.Add(Me.txtCrDaysPur)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtSpcBillRefGrp)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.KpGroup3)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtAdd4)
        Me.TabPage1.Controls.Add(Me.txtAdd2)
        Me.TabPage1.Controls.Add(Me.txtAdd1)
        Me.TabPage1.Controls.Add(Me.txtAdd3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(902, 367)
        Me.TabPage1.TabIndex = 8
        Me.TabPage1.Text = "Address"
        '
        'txtBillRefGrp
        '
        Me.txtBillRefGrp.BlockMasterType_CodeAllocate = 0
        Me.txtBillRefGrp.ListBinMC_CodeAllocate = 201
        Me.txtBillRefGrp.ListLoadType = CybeVia.ListLoadType.RefGrp
        Me.txtBillRefGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtBillRefGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtBillRefGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtBillRefGrp.Location = New System.Drawing.Point(212, 282)
        Me.txtBillRefGrp.Name = "txtBillRefGrp"
        Me.txtBillRefGrp.Size = New System.Drawing.Size(291, 24)
        Me.txtBillRefGrp.TabIndex = 19
        Me.txtBillRefGrp.TextControl = ""
        Me.txtBillRefGrp.TextGridListName = ""
        Me.txtBillRefGrp.TextListBefore = ""
        Me.txtBillRefGrp.TextListHeight = 114
        Me.txtBillRefGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBillRefGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtBillRefGrp.Visible = False
        '
        'lblCrDPur
        '
        Me.lblCrDPur.AutoSize = True
        Me.lblCrDPur.Enabled = False
        Me.lblCrDPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDPur.Location = New System.Drawing.Point(292, 320)
        Me.lblCrDPur.Name = "lblCrDPur"
        Me.lblCrDPur.Size = New System.Drawing.Size(129, 16)
        Me.lblCrDPur.TabIndex = 15168
        Me.lblCrDPur.Text = "Credit Days for Purc."
        '
        'lblCrDsale
        '
        Me.lblCrDsale.AutoSize = True
        Me.lblCrDsale.Enabled = False
        Me.lblCrDsale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDsale.Location = New System.Drawing.Point(26, 320)
        Me.lblCrDsale.Name = "lblCrDsale"
        Me.lblCrDsale.Size = New System.Drawing.Size(127, 16)
        Me.lblCrDsale.TabIndex = 15167
        Me.lblCrDsale.Text = "Credit Days for Sale"
        '
        'txtCrSaleDays
        '
        Me.txtCrSaleDays.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCrSaleDays.Location = New System.Drawing.Point(212, 319)
        Me.txtCrSaleDays.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCrSaleDays.Name = "txtCrSaleDays"
        Me.txtCrSaleDays.Size = New System.Drawing.Size(33, 22)
        Me.txtCrSaleDays.TabIndex = 20
        Me.txtCrSaleDays.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCrSaleDays.TextControl = "0"
        Me.txtCrSaleDays.TextDecimalLen = 2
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
        Me.txtCrDaysPur.Location = New System.Drawing.Point(471, 320)
        Me.txtCrDaysPur.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCrDaysPur.Name = "txtCrDaysPur"
        Me.txtCrDaysPur.Size = New System.Drawing.Size(32, 22)
        Me.txtCrDaysPur.TabIndex = 21
        Me.txtCrDaysPur.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCrDaysPur.TextControl = "0"
        Me.txtCrDaysPur.TextDecimalLen = 2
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
        Me.Label10.Location = New System.Drawing.Point(26, 282)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(132, 16)
        Me.Label10.TabIndex = 15166
        Me.Label10.Text = "Bill Reference Group"
        '
        'txtSpcBillRefGrp
        '
        Me.txtSpcBillRefGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcBillRefGrp.Location = New System.Drawing.Point(212, 250)
        Me.txtSpcBillRefGrp.Name = "txtSpcBillRefGrp"
        Me.txtSpcBillRefGrp.Size = New System.Drawing.Size(32, 26)
        Me.txtSpcBillRefGrp.TabIndex = 18
        Me.txtSpcBillRefGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcBillRefGrp.TextControl = "N"
        Me.txtSpcBillRefGrp.TextDecimalLen = 2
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
        Me.Label9.Location = New System.Drawing.Point(26, 252)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(180, 16)
        Me.Label9.TabIndex = 15165
        Me.Label9.Text = "Specify Bill Reference Group"
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(15, 228)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(519, 132)
        Me.KpGroup3.TabIndex = 15169
        Me.KpGroup3.TextControl = "Tag Bill Reference Group"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(796, 341)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Next - F2 =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 16)
        Me.Label4.TabIndex = 15035
        Me.Label4.Text = "Address"
        '
        'txtAdd4
        '
        Me.txtAdd4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd4.Location = New System.Drawing.Point(116, 85)
        Me.txtAdd4.Name = "txtAdd4"
        Me.txtAdd4.Size = New System.Drawing.Size(499, 22)
        Me.txtAdd4.TabIndex = 14
        Me.txtAdd4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd4.TextControl = ""
        Me.txtAdd4.TextDecimalLen = 2
        Me.txtAdd4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd4.TextMaxLength = 50
        Me.txtAdd4.TextPasswordChar = Nothing
        '
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(116, 35)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(499, 22)
        Me.txtAdd2.TabIndex = 12
        Me.txtAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd2.TextControl = ""
        Me.txtAdd2.TextDecimalLen = 2
        Me.txtAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd2.TextMaxLength = 50
        Me.txtAdd2.TextPasswordChar = Nothing
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(116, 10)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(499, 22)
        Me.txtAdd1.TabIndex = 11
        Me.txtAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd1.TextControl = ""
        Me.txtAdd1.TextDecimalLen = 2
        Me.txtAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd1.TextMaxLength = 50
        Me.txtAdd1.TextPasswordChar = Nothing
        '
        'txtAdd3
        '
        Me.txtAdd3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd3.Location = New System.Drawing.Point(116, 60)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(499, 22)
        Me.txtAdd3.TabIndex = 13
        Me.txtAdd3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd3.TextControl = ""
        Me.txtAdd3.TextDecimalLen = 2
        Me.txtAdd3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd3.TextMaxLength = 50
        Me.txtAdd3.TextPasswordChar = Nothing
        '
        'TabOptFld
        '
        Me.TabOptFld.BackColor = System.Drawing.SystemColors.Control
        Me.TabOptFld.Controls.Add(Me.LM11)
        Me.TabOptFld.Controls.Add(Me.LM12)
        Me.TabOptFld.Controls.Add(Me.LM13)
        Me.TabOptFld.Controls.Add(Me.LM14)
        Me.TabOptFld.Controls.Add(Me.LM15)
        Me.TabOptFld.Controls.Add(Me.LM16)
        Me.TabOptFld.Controls.Add(Me.LM17)
        Me.TabOptFld.Controls.Add(Me.LM18)
        Me.TabOptFld.Controls.Add(Me.LM19)
        Me.TabOptFld.Controls.Add(Me.LM20)
        Me.TabOptFld.Controls.Add(Me.LM1)
        Me.TabOptFld.Controls.Add(Me.LM10)
        Me.TabOptFld.Controls.Add(Me.LM9)
        Me.TabOptFld.Controls.Add(Me.LM8)
        Me.TabOptFld.Controls.Add(Me.LM7)
        Me.TabOptFld.Controls.Add(Me.LM6)
        Me.TabOptFld.Controls.Add(Me.LM5)
        Me.TabOptFld.Controls.Add(Me.LM4)
        Me.TabOptFld.Controls.Add(Me.LM3)
        Me.TabOptFld.Controls.Add(Me.LM2)
        Me.TabOptFld.Controls.Add(Me.lblOp20)
        Me.TabOptFld.Controls.Add(Me.lblOp19)
        Me.TabOptFld.Controls.Add(Me.lblOp18)
        Me.TabOptFld.Controls.Add(Me.lblOp17)
        Me.TabOptFld.Controls.Add(Me.lblOp16)
        Me.TabOptFld.Controls.Add(Me.lblOp15)
        Me.TabOptFld.Controls.Add(Me.lblOp14)
        Me.TabOptFld.Controls.Add(Me.lblOp13)
        Me.TabOptFld.Controls.Add(Me.lblOp12)
        Me.TabOptFld.Controls.Add(Me.lblOp11)
        Me.TabOptFld.Controls.Add(Me.lblOp10)
        Me.TabOptFld.Controls.Add(Me.lblOp9)
        Me.TabOptFld.Controls.Add(Me.lblOp8)
        Me.TabOptFld.Controls.Add(Me.lblOp7)
        Me.TabOptFld.Controls.Add(Me.lblOp6)
        Me.TabOptFld.Controls.Add(Me.lblOp5)
        Me.TabOptFld.Controls.Add(Me.lblOp4)
        Me.TabOptFld.Controls.Add(Me.lblOp3)
        Me.TabOptFld.Controls.Add(Me.lblOp2)
        Me.TabOptFld.Controls.Add(Me.lblOp1)
        Me.TabOptFld.Controls.Add(Me.Button10)
        Me.TabOptFld.Controls.Add(Me.Button11)
        Me.TabOptFld.Controls.Add(Me.txtOp20)
        Me.TabOptFld.Controls.Add(Me.txtOp19)
        Me.TabOptFld.Controls.Add(Me.txtOp18)
        Me.TabOptFld.Controls.Add(Me.txtOp17)
        Me.TabOptFld.Controls.Add(Me.txtOp16)
        Me.TabOptFld.Controls.Add(Me.txtOp15)
        Me.TabOptFld.Controls.Add(Me.txtOp14)
        Me.TabOptFld.Controls.Add(Me.txtOp13)
        Me.TabOptFld.Controls.Add(Me.txtOp12)
        Me.TabOptFld.Controls.Add(Me.txtOp11)
        Me.TabOptFld.Controls.Add(Me.txtOp10)
        Me.TabOptFld.Controls.Add(Me.txtOp9)
        Me.TabOptFld.Controls.Add(Me.txtOp8)
        Me.TabOptFld.Controls.Add(Me.txtOp7)
        Me.TabOptFld.Controls.Add(Me.txtOp6)
        Me.TabOptFld.Controls.Add(Me.txtOp5)
        Me.TabOptFld.Controls.Add(Me.txtOp4)
        Me.TabOptFld.Controls.Add(Me.txtOp3)
        Me.TabOptFld.Controls.Add(Me.txtOp2)
        Me.TabOptFld.Controls.Add(Me.txtOp1)
        Me.TabOptFld.Location = New System.Drawing.Point(4, 22)
        Me.TabOptFld.Name = "TabOptFld"
        Me.TabOptFld.Padding = New System.Windows.Forms.Padding(3)
        Me.TabOptFld.Size = New System.Drawing.Size(902, 367)
        Me.TabOptFld.TabIndex = 7
        Me.TabOptFld.Text = "Optional Feilds"
        '
        'LM11
        '
        Me.LM11.BlockMasterType_CodeAllocate = 0
        Me.LM11.ListBinMC_CodeAllocate = 201
        Me.LM11.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM11.ListParameterGrpCode_CodeAllocate = -1
        Me.LM11.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM11.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM11.Location = New System.Drawing.Point(485, 280)
        Me.LM11.Name = "LM11"
        Me.LM11.Size = New System.Drawing.Size(26, 21)
        Me.LM11.TabIndex = 15328
        Me.LM11.TextControl = ""
        Me.LM11.TextGridListName = ""
        Me.LM11.TextListBefore = ""
        Me.LM11.TextListHeight = 114
        Me.LM11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM11.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM11.Visible = False
        '
        'LM12
        '
        Me.LM12.BlockMasterType_CodeAllocate = 0
        Me.LM12.ListBinMC_CodeAllocate = 201
        Me.LM12.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM12.ListParameterGrpCode_CodeAllocate = -1
        Me.LM12.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM12.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM12.Location = New System.Drawing.Point(520, 282)
        Me.LM12.Name = "LM12"
        Me.LM12.Size = New System.Drawing.Size(26, 21)
        Me.LM12.TabIndex = 15329
        Me.LM12.TextControl = ""
        Me.LM12.TextGridListName = ""
        Me.LM12.TextListBefore = ""
        Me.LM12.TextListHeight = 114
        Me.LM12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM12.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM12.Visible = False
        '
        'LM13
        '
        Me.LM13.BlockMasterType_CodeAllocate = 0
        Me.LM13.ListBinMC_CodeAllocate = 201
        Me.LM13.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM13.ListParameterGrpCode_CodeAllocate = -1
        Me.LM13.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM13.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM13.Location = New System.Drawing.Point(552, 282)
        Me.LM13.Name = "LM13"
        Me.LM13.Size = New System.Drawing.Size(26, 21)
        Me.LM13.TabIndex = 15330
        Me.LM13.TextControl = ""
        Me.LM13.TextGridListName = ""
        Me.LM13.TextListBefore = ""
        Me.LM13.TextListHeight = 114
        Me.LM13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM13.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM13.Visible = False
        '
        'LM14
        '
        Me.LM14.BlockMasterType_CodeAllocate = 0
        Me.LM14.ListBinMC_CodeAllocate = 201
        Me.LM14.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM14.ListParameterGrpCode_CodeAllocate = -1
        Me.LM14.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM14.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM14.Location = New System.Drawing.Point(582, 282)
        Me.LM14.Name = "LM14"
        Me.LM14.Size = New System.Drawing.Size(26, 21)
        Me.LM14.TabIndex = 15331
        Me.LM14.TextControl = ""
        Me.LM14.TextGridListName = ""
        Me.LM14.TextListBefore = ""
        Me.LM14.TextListHeight = 114
        Me.LM14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM14.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM14.Visible = False
        '
        'LM15
        '
        Me.LM15.BlockMasterType_CodeAllocate = 0
        Me.LM15.ListBinMC_CodeAllocate = 201
        Me.LM15.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM15.ListParameterGrpCode_CodeAllocate = -1
        Me.LM15.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM15.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM15.Location = New System.Drawing.Point(614, 282)
        Me.LM15.Name = "LM15"
        Me.LM15.Size = New System.Drawing.Size(26, 21)
        Me.LM15.TabIndex = 15332
        Me.LM15.TextControl = ""
        Me.LM15.TextGridListName = ""
        Me.LM15.TextListBefore = ""
        Me.LM15.TextListHeight = 114
        Me.LM15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM15.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM15.Visible = False
        '
        'LM16
        '
        Me.LM16.BlockMasterType_CodeAllocate = 0
        Me.LM16.ListBinMC_CodeAllocate = 201
        Me.LM16.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM16.ListParameterGrpCode_CodeAllocate = -1
        Me.LM16.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM16.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM16.Location = New System.Drawing.Point(485, 307)
        Me.LM16.Name = "LM16"
        Me.LM16.Size = New System.Drawing.Size(26, 21)
        Me.LM16.TabIndex = 15333
        Me.LM16.TextControl = ""
        Me.LM16.TextGridListName = ""
        Me.LM16.TextListBefore = ""
        Me.LM16.TextListHeight = 114
        Me.LM16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM16.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM16.Visible = False
        '
        'LM17
        '
        Me.LM17.BlockMasterType_CodeAllocate = 0
        Me.LM17.ListBinMC_CodeAllocate = 201
        Me.LM17.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM17.ListParameterGrpCode_CodeAllocate = -1
        Me.LM17.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM17.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM17.Location = New System.Drawing.Point(520, 309)
        Me.LM17.Name = "LM17"
        Me.LM17.Size = New System.Drawing.Size(26, 21)
        Me.LM17.TabIndex = 15334
        Me.LM17.TextControl = ""
        Me.LM17.TextGridListName = ""
        Me.LM17.TextListBefore = ""
        Me.LM17.TextListHeight = 114
        Me.LM17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM17.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM17.Visible = False
        '
        'LM18
        '
        Me.LM18.BlockMasterType_CodeAllocate = 0
        Me.LM18.ListBinMC_CodeAllocate = 201
        Me.LM18.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM18.ListParameterGrpCode_CodeAllocate = -1
        Me.LM18.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM18.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM18.Location = New System.Drawing.Point(552, 309)
        Me.LM18.Name = "LM18"
        Me.LM18.Size = New System.Drawing.Size(26, 21)
        Me.LM18.TabIndex = 15335
        Me.LM18.TextControl = ""
        Me.LM18.TextGridListName = ""
        Me.LM18.TextListBefore = ""
        Me.LM18.TextListHeight = 114
        Me.LM18.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM18.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM18.Visible = False
        '
        'LM19
        '
        Me.LM19.BlockMasterType_CodeAllocate = 0
        Me.LM19.ListBinMC_CodeAllocate = 201
        Me.LM19.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM19.ListParameterGrpCode_CodeAllocate = -1
        Me.LM19.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM19.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM19.Location = New System.Drawing.Point(582, 307)
        Me.LM19.Name = "LM19"
        Me.LM19.Size = New System.Drawing.Size(26, 21)
        Me.LM19.TabIndex = 15336
        Me.LM19.TextControl = ""
        Me.LM19.TextGridListName = ""
        Me.LM19.TextListBefore = ""
        Me.LM19.TextListHeight = 114
        Me.LM19.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM19.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM19.Visible = False
        '
        'LM20
        '
        Me.LM20.BlockMasterType_CodeAllocate = 0
        Me.LM20.ListBinMC_CodeAllocate = 201
        Me.LM20.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM20.ListParameterGrpCode_CodeAllocate = -1
        Me.LM20.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM20.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM20.Location = New System.Drawing.Point(618, 309)
        Me.LM20.Name = "LM20"
        Me.LM20.Size = New System.Drawing.Size(26, 21)
        Me.LM20.TabIndex = 15337
        Me.LM20.TextControl = ""
        Me.LM20.TextGridListName = ""
        Me.LM20.TextListBefore = ""
        Me.LM20.TextListHeight = 114
        Me.LM20.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM20.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM20.Visible = False
        '
        'LM1
        '
        Me.LM1.BlockMasterType_CodeAllocate = 0
        Me.LM1.ListBinMC_CodeAllocate = 201
        Me.LM1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM1.ListParameterGrpCode_CodeAllocate = -1
        Me.LM1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM1.Location = New System.Drawing.Point(273, 280)
        Me.LM1.Name = "LM1"
        Me.LM1.Size = New System.Drawing.Size(26, 21)
        Me.LM1.TabIndex = 15318
        Me.LM1.TextControl = ""
        Me.LM1.TextGridListName = ""
        Me.LM1.TextListBefore = ""
        Me.LM1.TextListHeight = 114
        Me.LM1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM1.Visible = False
        '
        'LM10
        '
        Me.LM10.BlockMasterType_CodeAllocate = 0
        Me.LM10.ListBinMC_CodeAllocate = 201
        Me.LM10.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM10.ListParameterGrpCode_CodeAllocate = -1
        Me.LM10.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM10.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM10.Location = New System.Drawing.Point(401, 307)
        Me.LM10.Name = "LM10"
        Me.LM10.Size = New System.Drawing.Size(26, 21)
        Me.LM10.TabIndex = 15327
        Me.LM10.TextControl = ""
        Me.LM10.TextGridListName = ""
        Me.LM10.TextListBefore = ""
        Me.LM10.TextListHeight = 114
        Me.LM10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM10.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM10.Visible = False
        '
        'LM9
        '
        Me.LM9.BlockMasterType_CodeAllocate = 0
        Me.LM9.ListBinMC_CodeAllocate = 201
        Me.LM9.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM9.ListParameterGrpCode_CodeAllocate = -1
        Me.LM9.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM9.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM9.Location = New System.Drawing.Point(369, 307)
        Me.LM9.Name = "LM9"
        Me.LM9.Size = New System.Drawing.Size(26, 21)
        Me.LM9.TabIndex = 15326
        Me.LM9.TextControl = ""
        Me.LM9.TextGridListName = ""
        Me.LM9.TextListBefore = ""
        Me.LM9.TextListHeight = 114
        Me.LM9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM9.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM9.Visible = False
        '
        'LM8
        '
        Me.LM8.BlockMasterType_CodeAllocate = 0
        Me.LM8.ListBinMC_CodeAllocate = 201
        Me.LM8.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM8.ListParameterGrpCode_CodeAllocate = -1
        Me.LM8.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM8.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM8.Location = New System.Drawing.Point(337, 307)
        Me.LM8.Name = "LM8"
        Me.LM8.Size = New System.Drawing.Size(26, 21)
        Me.LM8.TabIndex = 15325
        Me.LM8.TextControl = ""
        Me.LM8.TextGridListName = ""
        Me.LM8.TextListBefore = ""
        Me.LM8.TextListHeight = 114
        Me.LM8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM8.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM8.Visible = False
        '
        'LM7
        '
        Me.LM7.BlockMasterType_CodeAllocate = 0
        Me.LM7.ListBinMC_CodeAllocate = 201
        Me.LM7.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM7.ListParameterGrpCode_CodeAllocate = -1
        Me.LM7.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM7.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM7.Location = New System.Drawing.Point(305, 307)
        Me.LM7.Name = "LM7"
        Me.LM7.Size = New System.Drawing.Size(26, 21)
        Me.LM7.TabIndex = 15324
        Me.LM7.TextControl = ""
        Me.LM7.TextGridListName = ""
        Me.LM7.TextListBefore = ""
        Me.LM7.TextListHeight = 114
        Me.LM7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM7.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM7.Visible = False
        '
        'LM6
        '
        Me.LM6.BlockMasterType_CodeAllocate = 0
        Me.LM6.ListBinMC_CodeAllocate = 201
        Me.LM6.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM6.ListParameterGrpCode_CodeAllocate = -1
        Me.LM6.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM6.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM6.Location = New System.Drawing.Point(273, 307)
        Me.LM6.Name = "LM6"
        Me.LM6.Size = New System.Drawing.Size(26, 21)
        Me.LM6.TabIndex = 15323
        Me.LM6.TextControl = ""
        Me.LM6.TextGridListName = ""
        Me.LM6.TextListBefore = ""
        Me.LM6.TextListHeight = 114
        Me.LM6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM6.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM6.Visible = False
        '
        'LM5
        '
        Me.LM5.BlockMasterType_CodeAllocate = 0
        Me.LM5.ListBinMC_CodeAllocate = 201
        Me.LM5.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM5.ListParameterGrpCode_CodeAllocate = -1
        Me.LM5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM5.Location = New System.Drawing.Point(401, 280)
        Me.LM5.Name = "LM5"
        Me.LM5.Size = New System.Drawing.Size(26, 21)
        Me.LM5.TabIndex = 15322
        Me.LM5.TextControl = ""
        Me.LM5.TextGridListName = ""
        Me.LM5.TextListBefore = ""
        Me.LM5.TextListHeight = 114
        Me.LM5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM5.Visible = False
        '
        'LM4
        '
        Me.LM4.BlockMasterType_CodeAllocate = 0
        Me.LM4.ListBinMC_CodeAllocate = 201
        Me.LM4.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM4.ListParameterGrpCode_CodeAllocate = -1
        Me.LM4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM4.Location = New System.Drawing.Point(369, 280)
        Me.LM4.Name = "LM4"
        Me.LM4.Size = New System.Drawing.Size(26, 21)
        Me.LM4.TabIndex = 15321
        Me.LM4.TextControl = ""
        Me.LM4.TextGridListName = ""
        Me.LM4.TextListBefore = ""
        Me.LM4.TextListHeight = 114
        Me.LM4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM4.Visible = False
        '
        'LM3
        '
        Me.LM3.BlockMasterType_CodeAllocate = 0
        Me.LM3.ListBinMC_CodeAllocate = 201
        Me.LM3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM3.ListParameterGrpCode_CodeAllocate = -1
        Me.LM3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM3.Location = New System.Drawing.Point(337, 280)
        Me.LM3.Name = "LM3"
        Me.LM3.Size = New System.Drawing.Size(26, 21)
        Me.LM3.TabIndex = 15320
        Me.LM3.TextControl = ""
        Me.LM3.TextGridListName = ""
        Me.LM3.TextListBefore = ""
        Me.LM3.TextListHeight = 114
        Me.LM3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM3.Visible = False
        '
        'LM2
        '
        Me.LM2.BlockMasterType_CodeAllocate = 0
        Me.LM2.ListBinMC_CodeAllocate = 201
        Me.LM2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM2.ListParameterGrpCode_CodeAllocate = -1
        Me.LM2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM2.Location = New System.Drawing.Point(305, 280)
        Me.LM2.Name = "LM2"
        Me.LM2.Size = New System.Drawing.Size(26, 21)
        Me.LM2.TabIndex = 15319
        Me.LM2.TextControl = ""
        Me.LM2.TextGridListName = ""
        Me.LM2.TextListBefore = ""
        Me.LM2.TextListHeight = 114
        Me.LM2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM2.Visible = False
        '
        'lblOp20
        '
        Me.lblOp20.AutoSize = True
        Me.lblOp20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp20.Location = New System.Drawing.Point(465, 237)
        Me.lblOp20.Name = "lblOp20"
        Me.lblOp20.Size = New System.Drawing.Size(75, 16)
        Me.lblOp20.TabIndex = 15242
        Me.lblOp20.Text = "Optional 20"
        Me.lblOp20.Visible = False
        '
        'lblOp19
        '
        Me.lblOp19.AutoSize = True
        Me.lblOp19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp19.Location = New System.Drawing.Point(465, 212)
        Me.lblOp19.Name = "lblOp19"
        Me.lblOp19.Size = New System.Drawing.Size(75, 16)
        Me.lblOp19.TabIndex = 15241
        Me.lblOp19.Text = "Optional 19"
        Me.lblOp19.Visible = False
        '
        'lblOp18
        '
        Me.lblOp18.AutoSize = True
        Me.lblOp18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp18.Location = New System.Drawing.Point(465, 187)
        Me.lblOp18.Name = "lblOp18"
        Me.lblOp18.Size = New System.Drawing.Size(75, 16)
        Me.lblOp18.TabIndex = 15240
        Me.lblOp18.Text = "Optional 18"
        Me.lblOp18.Visible = False
        '
        'lblOp17
        '
        Me.lblOp17.AutoSize = True
        Me.lblOp17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp17.Location = New System.Drawing.Point(465, 162)
        Me.lblOp17.Name = "lblOp17"
        Me.lblOp17.Size = New System.Drawing.Size(75, 16)
        Me.lblOp17.TabIndex = 15239
        Me.lblOp17.Text = "Optional 17"
        Me.lblOp17.Visible = False
        '
        'lblOp16
        '
        Me.lblOp16.AutoSize = True
        Me.lblOp16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp16.Location = New System.Drawing.Point(465, 137)
        Me.lblOp16.Name = "lblOp16"
        Me.lblOp16.Size = New System.Drawing.Size(75, 16)
        Me.lblOp16.TabIndex = 15238
        Me.lblOp16.Text = "Optional 16"
        Me.lblOp16.Visible = False
        '
        'lblOp15
        '
        Me.lblOp15.AutoSize = True
        Me.lblOp15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp15.Location = New System.Drawing.Point(465, 112)
        Me.lblOp15.Name = "lblOp15"
        Me.lblOp15.Size = New System.Drawing.Size(75, 16)
        Me.lblOp15.TabIndex = 15237
        Me.lblOp15.Text = "Optional 15"
        Me.lblOp15.Visible = False
        '
        'lblOp14
        '
        Me.lblOp14.AutoSize = True
        Me.lblOp14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp14.Location = New System.Drawing.Point(465, 87)
        Me.lblOp14.Name = "lblOp14"
        Me.lblOp14.Size = New System.Drawing.Size(75, 16)
        Me.lblOp14.TabIndex = 15236
        Me.lblOp14.Text = "Optional 14"
        Me.lblOp14.Visible = False
        '
        'lblOp13
        '
        Me.lblOp13.AutoSize = True
        Me.lblOp13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp13.Location = New System.Drawing.Point(465, 62)
        Me.lblOp13.Name = "lblOp13"
        Me.lblOp13.Size = New System.Drawing.Size(75, 16)
        Me.lblOp13.TabIndex = 15235
        Me.lblOp13.Text = "Optional 13"
        Me.lblOp13.Visible = False
        '
        'lblOp12
        '
        Me.lblOp12.AutoSize = True
        Me.lblOp12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp12.Location = New System.Drawing.Point(465, 37)
        Me.lblOp12.Name = "lblOp12"
        Me.lblOp12.Size = New System.Drawing.Size(75, 16)
        Me.lblOp12.TabIndex = 15234
        Me.lblOp12.Text = "Optional 12"
        Me.lblOp12.Visible = False
        '
        'lblOp11
        '
        Me.lblOp11.AutoSize = True
        Me.lblOp11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp11.Location = New System.Drawing.Point(465, 12)
        Me.lblOp11.Name = "lblOp11"
        Me.lblOp11.Size = New System.Drawing.Size(75, 16)
        Me.lblOp11.TabIndex = 15233
        Me.lblOp11.Text = "Optional 11"
        Me.lblOp11.Visible = False
        '
        'lblOp10
        '
        Me.lblOp10.AutoSize = True
        Me.lblOp10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp10.Location = New System.Drawing.Point(12, 237)
        Me.lblOp10.Name = "lblOp10"
        Me.lblOp10.Size = New System.Drawing.Size(75, 16)
        Me.lblOp10.TabIndex = 15232
        Me.lblOp10.Text = "Optional 10"
        Me.lblOp10.Visible = False
        '
        'lblOp9
        '
        Me.lblOp9.AutoSize = True
        Me.lblOp9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp9.Location = New System.Drawing.Point(12, 212)
        Me.lblOp9.Name = "lblOp9"
        Me.lblOp9.Size = New System.Drawing.Size(68, 16)
        Me.lblOp9.TabIndex = 15231
        Me.lblOp9.Text = "Optional 9"
        Me.lblOp9.Visible = False
        '
        'lblOp8
        '
        Me.lblOp8.AutoSize = True
        Me.lblOp8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp8.Location = New System.Drawing.Point(12, 187)
        Me.lblOp8.Name = "lblOp8"
        Me.lblOp8.Size = New System.Drawing.Size(68, 16)
        Me.lblOp8.TabIndex = 15230
        Me.lblOp8.Text = "Optional 8"
        Me.lblOp8.Visible = False
        '
        'lblOp7
        '
        Me.lblOp7.AutoSize = True
        Me.lblOp7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp7.Location = New System.Drawing.Point(12, 162)
        Me.lblOp7.Name = "lblOp7"
        Me.lblOp7.Size = New System.Drawing.Size(68, 16)
        Me.lblOp7.TabIndex = 15229
        Me.lblOp7.Text = "Optional 7"
        Me.lblOp7.Visible = False
        '
        'lblOp6
        '
        Me.lblOp6.AutoSize = True
        Me.lblOp6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp6.Location = New System.Drawing.Point(12, 137)
        Me.lblOp6.Name = "lblOp6"
        Me.lblOp6.Size = New System.Drawing.Size(68, 16)
        Me.lblOp6.TabIndex = 15228
        Me.lblOp6.Text = "Optional 6"
        Me.lblOp6.Visible = False
        '
        'lblOp5
        '
        Me.lblOp5.AutoSize = True
        Me.lblOp5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp5.Location = New System.Drawing.Point(12, 112)
        Me.lblOp5.Name = "lblOp5"
        Me.lblOp5.Size = New System.Drawing.Size(68, 16)
        Me.lblOp5.TabIndex = 15227
        Me.lblOp5.Text = "Optional 5"
        Me.lblOp5.Visible = False
        '
        'lblOp4
        '
        Me.lblOp4.AutoSize = True
        Me.lblOp4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp4.Location = New System.Drawing.Point(12, 87)
        Me.lblOp4.Name = "lblOp4"
        Me.lblOp4.Size = New System.Drawing.Size(68, 16)
        Me.lblOp4.TabIndex = 15226
        Me.lblOp4.Text = "Optional 4"
        Me.lblOp4.Visible = False
        '
        'lblOp3
        '
        Me.lblOp3.AutoSize = True
        Me.lblOp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp3.Location = New System.Drawing.Point(12, 62)
        Me.lblOp3.Name = "lblOp3"
        Me.lblOp3.Size = New System.Drawing.Size(68, 16)
        Me.lblOp3.TabIndex = 15225
        Me.lblOp3.Text = "Optional 3"
        Me.lblOp3.Visible = False
        '
        'lblOp2
        '
        Me.lblOp2.AutoSize = True
        Me.lblOp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp2.Location = New System.Drawing.Point(12, 37)
        Me.lblOp2.Name = "lblOp2"
        Me.lblOp2.Size = New System.Drawing.Size(68, 16)
        Me.lblOp2.TabIndex = 15224
        Me.lblOp2.Text = "Optional 2"
        Me.lblOp2.Visible = False
        '
        'lblOp1
        '
        Me.lblOp1.AutoSize = True
        Me.lblOp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp1.Location = New System.Drawing.Point(12, 12)
        Me.lblOp1.Name = "lblOp1"
        Me.lblOp1.Size = New System.Drawing.Size(68, 16)
        Me.lblOp1.TabIndex = 15223
        Me.lblOp1.Text = "Optional 1"
        Me.lblOp1.Visible = False
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(12, 335)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(93, 23)
        Me.Button10.TabIndex = 110
        Me.Button10.Text = "<<= F1 - Back"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(792, 335)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(93, 23)
        Me.Button11.TabIndex = 111
        Me.Button11.Text = "Next - F2 =>>"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'txtOp20
        '
        Me.txtOp20.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp20.Location = New System.Drawing.Point(578, 235)
        Me.txtOp20.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp20.Name = "txtOp20"
        Me.txtOp20.Size = New System.Drawing.Size(307, 22)
        Me.txtOp20.TabIndex = 15222
        Me.txtOp20.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp20.TextControl = ""
        Me.txtOp20.TextDecimalLen = 2
        Me.txtOp20.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp20.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp20.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp20.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp20.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp20.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp20.TextMaxLength = 40
        Me.txtOp20.TextPasswordChar = Nothing
        Me.txtOp20.Visible = False
        '
        'txtOp19
        '
        Me.txtOp19.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp19.Location = New System.Drawing.Point(578, 210)
        Me.txtOp19.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp19.Name = "txtOp19"
        Me.txtOp19.Size = New System.Drawing.Size(307, 22)
        Me.txtOp19.TabIndex = 15221
        Me.txtOp19.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp19.TextControl = ""
        Me.txtOp19.TextDecimalLen = 2
        Me.txtOp19.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp19.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp19.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp19.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp19.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp19.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp19.TextMaxLength = 40
        Me.txtOp19.TextPasswordChar = Nothing
        Me.txtOp19.Visible = False
        '
        'txtOp18
        '
        Me.txtOp18.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp18.Location = New System.Drawing.Point(580, 185)
        Me.txtOp18.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp18.Name = "txtOp18"
        Me.txtOp18.Size = New System.Drawing.Size(307, 22)
        Me.txtOp18.TabIndex = 15220
        Me.txtOp18.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp18.TextControl = ""
        Me.txtOp18.TextDecimalLen = 2
        Me.txtOp18.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp18.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp18.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp18.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp18.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp18.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp18.TextMaxLength = 40
        Me.txtOp18.TextPasswordChar = Nothing
        Me.txtOp18.Visible = False
        '
        'txtOp17
        '
        Me.txtOp17.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp17.Location = New System.Drawing.Point(578, 160)
        Me.txtOp17.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp17.Name = "txtOp17"
        Me.txtOp17.Size = New System.Drawing.Size(307, 22)
        Me.txtOp17.TabIndex = 15219
        Me.txtOp17.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp17.TextControl = ""
        Me.txtOp17.TextDecimalLen = 2
        Me.txtOp17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp17.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp17.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp17.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp17.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp17.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp17.TextMaxLength = 40
        Me.txtOp17.TextPasswordChar = Nothing
        Me.txtOp17.Visible = False
        '
        'txtOp16
        '
        Me.txtOp16.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp16.Location = New System.Drawing.Point(578, 135)
        Me.txtOp16.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp16.Name = "txtOp16"
        Me.txtOp16.Size = New System.Drawing.Size(307, 22)
        Me.txtOp16.TabIndex = 15218
        Me.txtOp16.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp16.TextControl = ""
        Me.txtOp16.TextDecimalLen = 2
        Me.txtOp16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp16.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp16.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp16.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp16.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp16.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp16.TextMaxLength = 40
        Me.txtOp16.TextPasswordChar = Nothing
        Me.txtOp16.Visible = False
        '
        'txtOp15
        '
        Me.txtOp15.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp15.Location = New System.Drawing.Point(578, 110)
        Me.txtOp15.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp15.Name = "txtOp15"
        Me.txtOp15.Size = New System.Drawing.Size(307, 22)
        Me.txtOp15.TabIndex = 15217
        Me.txtOp15.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp15.TextControl = ""
        Me.txtOp15.TextDecimalLen = 2
        Me.txtOp15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp15.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp15.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp15.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp15.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp15.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp15.TextMaxLength = 40
        Me.txtOp15.TextPasswordChar = Nothing
        Me.txtOp15.Visible = False
        '
        'txtOp14
        '
        Me.txtOp14.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp14.Location = New System.Drawing.Point(578, 85)
        Me.txtOp14.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp14.Name = "txtOp14"
        Me.txtOp14.Size = New System.Drawing.Size(307, 22)
        Me.txtOp14.TabIndex = 15216
        Me.txtOp14.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp14.TextControl = ""
        Me.txtOp14.TextDecimalLen = 2
        Me.txtOp14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp14.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp14.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp14.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp14.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp14.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp14.TextMaxLength = 40
        Me.txtOp14.TextPasswordChar = Nothing
        Me.txtOp14.Visible = False
        '
        'txtOp13
        '
        Me.txtOp13.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp13.Location = New System.Drawing.Point(578, 60)
        Me.txtOp13.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp13.Name = "txtOp13"
        Me.txtOp13.Size = New System.Drawing.Size(307, 22)
        Me.txtOp13.TabIndex = 15215
        Me.txtOp13.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp13.TextControl = ""
        Me.txtOp13.TextDecimalLen = 2
        Me.txtOp13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp13.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp13.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp13.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp13.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp13.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp13.TextMaxLength = 40
        Me.txtOp13.TextPasswordChar = Nothing
        Me.txtOp13.Visible = False
        '
        'txtOp12
        '
        Me.txtOp12.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp12.Location = New System.Drawing.Point(578, 35)
        Me.txtOp12.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp12.Name = "txtOp12"
        Me.txtOp12.Size = New System.Drawing.Size(307, 22)
        Me.txtOp12.TabIndex = 15214
        Me.txtOp12.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp12.TextControl = ""
        Me.txtOp12.TextDecimalLen = 2
        Me.txtOp12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp12.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp12.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp12.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp12.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp12.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp12.TextMaxLength = 40
        Me.txtOp12.TextPasswordChar = Nothing
        Me.txtOp12.Visible = False
        '
        'txtOp11
        '
        Me.txtOp11.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp11.Location = New System.Drawing.Point(578, 10)
        Me.txtOp11.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp11.Name = "txtOp11"
        Me.txtOp11.Size = New System.Drawing.Size(307, 22)
        Me.txtOp11.TabIndex = 15213
        Me.txtOp11.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp11.TextControl = ""
        Me.txtOp11.TextDecimalLen = 2
        Me.txtOp11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp11.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp11.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp11.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp11.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp11.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp11.TextMaxLength = 40
        Me.txtOp11.TextPasswordChar = Nothing
        Me.txtOp11.Visible = False
        '
        'txtOp10
        '
        Me.txtOp10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp10.Location = New System.Drawing.Point(139, 235)
        Me.txtOp10.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp10.Name = "txtOp10"
        Me.txtOp10.Size = New System.Drawing.Size(307, 22)
        Me.txtOp10.TabIndex = 15212
        Me.txtOp10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp10.TextControl = ""
        Me.txtOp10.TextDecimalLen = 2
        Me.txtOp10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp10.TextMaxLength = 40
        Me.txtOp10.TextPasswordChar = Nothing
        Me.txtOp10.Visible = False
        '
        'txtOp9
        '
        Me.txtOp9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp9.Location = New System.Drawing.Point(139, 210)
        Me.txtOp9.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp9.Name = "txtOp9"
        Me.txtOp9.Size = New System.Drawing.Size(307, 22)
        Me.txtOp9.TabIndex = 15211
        Me.txtOp9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp9.TextControl = ""
        Me.txtOp9.TextDecimalLen = 2
        Me.txtOp9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp9.TextMaxLength = 40
        Me.txtOp9.TextPasswordChar = Nothing
        Me.txtOp9.Visible = False
        '
        'txtOp8
        '
        Me.txtOp8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp8.Location = New System.Drawing.Point(139, 185)
        Me.txtOp8.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp8.Name = "txtOp8"
        Me.txtOp8.Size = New System.Drawing.Size(307, 22)
        Me.txtOp8.TabIndex = 15210
        Me.txtOp8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp8.TextControl = ""
        Me.txtOp8.TextDecimalLen = 2
        Me.txtOp8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp8.TextMaxLength = 40
        Me.txtOp8.TextPasswordChar = Nothing
        Me.txtOp8.Visible = False
        '
        'txtOp7
        '
        Me.txtOp7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp7.Location = New System.Drawing.Point(139, 160)
        Me.txtOp7.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp7.Name = "txtOp7"
        Me.txtOp7.Size = New System.Drawing.Size(307, 22)
        Me.txtOp7.TabIndex = 15209
        Me.txtOp7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp7.TextControl = ""
        Me.txtOp7.TextDecimalLen = 2
        Me.txtOp7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp7.TextMaxLength = 40
        Me.txtOp7.TextPasswordChar = Nothing
        Me.txtOp7.Visible = False
        '
        'txtOp6
        '
        Me.txtOp6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp6.Location = New System.Drawing.Point(139, 135)
        Me.txtOp6.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp6.Name = "txtOp6"
        Me.txtOp6.Size = New System.Drawing.Size(307, 22)
        Me.txtOp6.TabIndex = 15208
        Me.txtOp6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp6.TextControl = ""
        Me.txtOp6.TextDecimalLen = 2
        Me.txtOp6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp6.TextMaxLength = 40
        Me.txtOp6.TextPasswordChar = Nothing
        Me.txtOp6.Visible = False
        '
        'txtOp5
        '
        Me.txtOp5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp5.Location = New System.Drawing.Point(139, 110)
        Me.txtOp5.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp5.Name = "txtOp5"
        Me.txtOp5.Size = New System.Drawing.Size(307, 22)
        Me.txtOp5.TabIndex = 15207
        Me.txtOp5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp5.TextControl = ""
        Me.txtOp5.TextDecimalLen = 2
        Me.txtOp5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp5.TextMaxLength = 40
        Me.txtOp5.TextPasswordChar = Nothing
        Me.txtOp5.Visible = False
        '
        'txtOp4
        '
        Me.txtOp4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp4.Location = New System.Drawing.Point(139, 85)
        Me.txtOp4.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp4.Name = "txtOp4"
        Me.txtOp4.Size = New System.Drawing.Size(307, 22)
        Me.txtOp4.TabIndex = 15206
        Me.txtOp4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp4.TextControl = ""
        Me.txtOp4.TextDecimalLen = 2
        Me.txtOp4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp4.TextMaxLength = 40
        Me.txtOp4.TextPasswordChar = Nothing
        Me.txtOp4.Visible = False
        '
        'txtOp3
        '
        Me.txtOp3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp3.Location = New System.Drawing.Point(139, 60)
        Me.txtOp3.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp3.Name = "txtOp3"
        Me.txtOp3.Size = New System.Drawing.Size(307, 22)
        Me.txtOp3.TabIndex = 15205
        Me.txtOp3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp3.TextControl = ""
        Me.txtOp3.TextDecimalLen = 2
        Me.txtOp3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp3.TextMaxLength = 40
        Me.txtOp3.TextPasswordChar = Nothing
        Me.txtOp3.Visible = False
        '
        'txtOp2
        '
        Me.txtOp2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp2.Location = New System.Drawing.Point(139, 35)
        Me.txtOp2.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp2.Name = "txtOp2"
        Me.txtOp2.Size = New System.Drawing.Size(307, 22)
        Me.txtOp2.TabIndex = 15204
        Me.txtOp2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp2.TextControl = ""
        Me.txtOp2.TextDecimalLen = 2
        Me.txtOp2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp2.TextMaxLength = 40
        Me.txtOp2.TextPasswordChar = Nothing
        Me.txtOp2.Visible = False
        '
        'txtOp1
        '
        Me.txtOp1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp1.Location = New System.Drawing.Point(139, 10)
        Me.txtOp1.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp1.Name = "txtOp1"
        Me.txtOp1.Size = New System.Drawing.Size(307, 22)
        Me.txtOp1.TabIndex = 15203
        Me.txtOp1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp1.TextControl = ""
        Me.txtOp1.TextDecimalLen = 2
        Me.txtOp1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp1.TextMaxLength = 40
        Me.txtOp1.TextPasswordChar = Nothing
        Me.txtOp1.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(726, 609)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 112
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(825, 607)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 115
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(527, 178)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(210, 16)
        Me.Label6.TabIndex = 15063
        Me.Label6.Text = "Show Bin Wise Quantity Allocation"
        '
        'txtEnableBinNo
        '
        Me.txtEnableBinNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableBinNo.Location = New System.Drawing.Point(816, 176)
        Me.txtEnableBinNo.Name = "txtEnableBinNo"
        Me.txtEnableBinNo.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableBinNo.TabIndex = 10
        Me.txtEnableBinNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableBinNo.TextControl = "N"
        Me.txtEnableBinNo.TextDecimalLen = 2
        Me.txtEnableBinNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableBinNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableBinNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBinNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableBinNo.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableBinNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableBinNo.TextMaxLength = 0
        Me.txtEnableBinNo.TextPasswordChar = Nothing
        Me.txtEnableBinNo.Visible = False
        '
        'txtAccStkYesNo
        '
        Me.txtAccStkYesNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAccStkYesNo.Location = New System.Drawing.Point(816, 120)
        Me.txtAccStkYesNo.Name = "txtAccStkYesNo"
        Me.txtAccStkYesNo.Size = New System.Drawing.Size(21, 22)
        Me.txtAccStkYesNo.TabIndex = 8
        Me.txtAccStkYesNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAccStkYesNo.TextControl = "N"
        Me.txtAccStkYesNo.TextDecimalLen = 2
        Me.txtAccStkYesNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccStkYesNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAccStkYesNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccStkYesNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAccStkYesNo.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAccStkYesNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAccStkYesNo.TextMaxLength = 0
        Me.txtAccStkYesNo.TextPasswordChar = Nothing
        Me.txtAccStkYesNo.Visible = False
        '
        'txtSalesAcc
        '
        Me.txtSalesAcc.BlockMasterType_CodeAllocate = 0
        Me.txtSalesAcc.ListBinMC_CodeAllocate = 201
        Me.txtSalesAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSalesAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.txtSalesAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesAcc.Location = New System.Drawing.Point(753, 70)
        Me.txtSalesAcc.Name = "txtSalesAcc"
        Me.txtSalesAcc.Size = New System.Drawing.Size(357, 22)
        Me.txtSalesAcc.TabIndex = 6
        Me.txtSalesAcc.TextControl = ""
        Me.txtSalesAcc.TextGridListName = ""
        Me.txtSalesAcc.TextListBefore = ""
        Me.txtSalesAcc.TextListHeight = 114
        Me.txtSalesAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtPurAccount
        '
        Me.txtPurAccount.BlockMasterType_CodeAllocate = 0
        Me.txtPurAccount.ListBinMC_CodeAllocate = 201
        Me.txtPurAccount.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtPurAccount.ListParameterGrpCode_CodeAllocate = -1
        Me.txtPurAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPurAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPurAccount.Location = New System.Drawing.Point(753, 95)
        Me.txtPurAccount.Name = "txtPurAccount"
        Me.txtPurAccount.Size = New System.Drawing.Size(357, 22)
        Me.txtPurAccount.TabIndex = 7
        Me.txtPurAccount.TextControl = ""
        Me.txtPurAccount.TextGridListName = ""
        Me.txtPurAccount.TextListBefore = ""
        Me.txtPurAccount.TextListHeight = 114
        Me.txtPurAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtStkTransfer
        '
        Me.txtStkTransfer.BlockMasterType_CodeAllocate = 0
        Me.txtStkTransfer.ListBinMC_CodeAllocate = 201
        Me.txtStkTransfer.ListLoadType = CybeVia.ListLoadType.AccWOStkGrp
        Me.txtStkTransfer.ListParameterGrpCode_CodeAllocate = -1
        Me.txtStkTransfer.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtStkTransfer.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtStkTransfer.Location = New System.Drawing.Point(528, 148)
        Me.txtStkTransfer.Name = "txtStkTransfer"
        Me.txtStkTransfer.Size = New System.Drawing.Size(395, 22)
        Me.txtStkTransfer.TabIndex = 9
        Me.txtStkTransfer.TextControl = ""
        Me.txtStkTransfer.TextGridListName = ""
        Me.txtStkTransfer.TextListBefore = ""
        Me.txtStkTransfer.TextListHeight = 114
        Me.txtStkTransfer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStkTransfer.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtStkTransfer.Visible = False
        '
        'txtGrpName
        '
        Me.txtGrpName.BlockMasterType_CodeAllocate = 0
        Me.txtGrpName.ListBinMC_CodeAllocate = 201
        Me.txtGrpName.ListLoadType = CybeVia.ListLoadType.MCGrp
        Me.txtGrpName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGrpName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGrpName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGrpName.Location = New System.Drawing.Point(137, 120)
        Me.txtGrpName.Name = "txtGrpName"
        Me.txtGrpName.Size = New System.Drawing.Size(357, 22)
        Me.txtGrpName.TabIndex = 3
        Me.txtGrpName.TextControl = ""
        Me.txtGrpName.TextGridListName = ""
        Me.txtGrpName.TextListBefore = ""
        Me.txtGrpName.TextListHeight = 114
        Me.txtGrpName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrpName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(137, 70)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 22)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 40
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtPrintName
        '
        Me.txtPrintName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintName.Location = New System.Drawing.Point(137, 95)
        Me.txtPrintName.Name = "txtPrintName"
        Me.txtPrintName.Size = New System.Drawing.Size(357, 22)
        Me.txtPrintName.TabIndex = 2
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
        'txtStkAccount
        '
        Me.txtStkAccount.BlockMasterType_CodeAllocate = 0
        Me.txtStkAccount.ListBinMC_CodeAllocate = 201
        Me.txtStkAccount.ListLoadType = CybeVia.ListLoadType.AccUdrStkGrp
        Me.txtStkAccount.ListParameterGrpCode_CodeAllocate = -1
        Me.txtStkAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtStkAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtStkAccount.Location = New System.Drawing.Point(137, 145)
        Me.txtStkAccount.Name = "txtStkAccount"
        Me.txtStkAccount.Size = New System.Drawing.Size(357, 22)
        Me.txtStkAccount.TabIndex = 4
        Me.txtStkAccount.TextControl = ""
        Me.txtStkAccount.TextGridListName = ""
        Me.txtStkAccount.TextListBefore = ""
        Me.txtStkAccount.TextListHeight = 114
        Me.txtStkAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStkAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(137, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 40
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtRefBalSheet
        '
        Me.txtRefBalSheet.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRefBalSheet.Location = New System.Drawing.Point(814, 44)
        Me.txtRefBalSheet.Name = "txtRefBalSheet"
        Me.txtRefBalSheet.Size = New System.Drawing.Size(21, 22)
        Me.txtRefBalSheet.TabIndex = 5
        Me.txtRefBalSheet.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRefBalSheet.TextControl = "Y"
        Me.txtRefBalSheet.TextDecimalLen = 2
        Me.txtRefBalSheet.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRefBalSheet.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRefBalSheet.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRefBalSheet.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRefBalSheet.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRefBalSheet.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRefBalSheet.TextMaxLength = 0
        Me.txtRefBalSheet.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(12, 612)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(708, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 172)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 16)
        Me.Label14.TabIndex = 15178
        Me.Label14.Text = "Pin Code"
        '
        'txtPinCode
        '
        Me.txtPinCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPinCode.Location = New System.Drawing.Point(116, 169)
        Me.txtPinCode.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPinCode.Name = "txtPinCode"
        Me.txtPinCode.Size = New System.Drawing.Size(155, 22)
        Me.txtPinCode.TabIndex = 17
        Me.txtPinCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPinCode.TextControl = ""
        Me.txtPinCode.TextDecimalLen = 2
        Me.txtPinCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPinCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPinCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPinCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPinCode.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtPinCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPinCode.TextMaxLength = 0
        Me.txtPinCode.TextPasswordChar = Nothing
        '
        'txtStation
        '
        Me.txtStation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStation.Location = New System.Drawing.Point(116, 113)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.Size = New System.Drawing.Size(303, 22)
        Me.txtStation.TabIndex = 15
        Me.txtStation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStation.TextControl = ""
        Me.txtStation.TextDecimalLen = 2
        Me.txtStation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStation.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtStation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStation.TextMaxLength = 25
        Me.txtStation.TextPasswordChar = Nothing
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(12, 116)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(83, 16)
        Me.Label48.TabIndex = 15177
        Me.Label48.Text = "From Station"
        '
        'txtState
        '
        Me.txtState.BlockMasterType_CodeAllocate = 0
        Me.txtState.ListBinMC_CodeAllocate = 201
        Me.txtState.ListLoadType = CybeVia.ListLoadType.State
        Me.txtState.ListParameterGrpCode_CodeAllocate = -1
        Me.txtState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(116, 140)
        Me.txtState.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(305, 22)
        Me.txtState.TabIndex = 16
        Me.txtState.TextControl = "Delhi"
        Me.txtState.TextGridListName = ""
        Me.txtState.TextListBefore = ""
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtState.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(12, 143)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(73, 16)
        Me.Label27.TabIndex = 15180
        Me.Label27.Text = "From State"
        '
        'frmMC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1282, 679)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtStkTransfer)
        Me.Controls.Add(Me.txtEnableBinNo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtAccStkYesNo)
        Me.Controls.Add(Me.txtSalesAcc)
        Me.Controls.Add(Me.txtPurAccount)
        Me.Controls.Add(Me.txtGrpName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtPrintName)
        Me.Controls.Add(Me.txtStkAccount)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtRefBalSheet)
        Me.Controls.Add(Me.lblStkTransfer)
        Me.Controls.Add(Me.lblPurAcc)
        Me.Controls.Add(Me.lblSaleAcc)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblStkAcc)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMC"
        Me.ShowInTaskbar = False
        Me.Text = "frmMC"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabOptFld.ResumeLayout(False)
        Me.TabOptFld.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
