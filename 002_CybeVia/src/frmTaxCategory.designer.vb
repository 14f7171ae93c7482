Partial Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabGSTRate = New System.Windows.Forms.TabPage
        Me.lstACessBasis = New CybeVia.KPListDefault
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lstCessBasis = New CybeVia.KPListDefault
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtACessPer = New CybeVia.KPTextBox
        Me.txtSpecifyACess = New CybeVia.KPTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCessPer = New CybeVia.KPTextBox
        Me.txtSpecifyCess = New CybeVia.KPTextBox
        Me.txtTaxMRP = New CybeVia.KPListDefault
        Me.Button3 = New System.Windows.Forms.Button
        Me.txtZeroTax = New CybeVia.KPListDefault
        Me.lblZeroTax = New System.Windows.Forms.Label
        Me.lblTaxMRP = New System.Windows.Forms.Label
        Me.txtCalTaxOn = New CybeVia.KPTextBox
        Me.lblCalTaxOn = New System.Windows.Forms.Label
        Me.txtSGSTRate = New CybeVia.KPTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCGSTRate = New CybeVia.KPTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtIGSTRate = New CybeVia.KPTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtOnMRP = New CybeVia.KPTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabBasisPrice = New System.Windows.Forms.TabPage
        Me.cmdBack = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtBasisCondition = New CybeVia.KPListDefault
        Me.txtBasisAppOn = New CybeVia.KPListDefault
        Me.txtBasisAmt = New CybeVia.KPTextBox
        Me.txtBasisSGST = New CybeVia.KPTextBox
        Me.txtBasisCGST = New CybeVia.KPTextBox
        Me.txtBasisIGST = New CybeVia.KPTextBox
        Me.txtChangeTax = New CybeVia.KPTextBox
        Me.TabChangeTaxRate = New System.Windows.Forms.TabPage
        Me.KpTextBox1 = New CybeVia.KPTextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtGrdYesNo = New CybeVia.KPListDefault
        Me.txtGrdPriceBasedTaxBasis = New CybeVia.KPListDefault
        Me.txtGrdCessAcessBasis = New CybeVia.KPListDefault
        Me.txtGrdOperator = New CybeVia.KPListDefault
        Me.txtGrdDate = New CybeVia.KPTextBox
        Me.txtGrdNumber = New CybeVia.KPTextBox
        Me.txtGrdTaxType = New CybeVia.KPListDefault
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.lblStkAcc = New System.Windows.Forms.Label
        Me.LblCheckListDetail = New System.Windows.Forms.Label
        Me.txtStkAccount = New CybeVia.KPListBox
        Me.txtType = New CybeVia.KPListDefault
        Me.txtName = New CybeVia.KPTextBox
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.TabControl1.SuspendLayout()
        Me.TabGSTRate.SuspendLayout()
        Me.TabBasisPrice.SuspendLayout()
        Me.TabChangeTaxRate.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(235, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 15037
        Me.Label5.Text = "Type"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15036
        Me.Label1.Text = "Name"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabGSTRate)
        Me.TabControl1.Controls.Add(Me.TabBasisPrice)
        Me.TabControl1.Controls.Add(Me.TabChangeTaxRate)
        Me.TabControl1.Location = New System.Drawing.Point(12, 75)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1080, 357)
        Me.TabControl1.TabIndex = 15038
        Me.TabControl1.TabStop = False
        '
        'TabGSTRate
        '
        Me.TabGSTRate.BackColor = System.Drawing.SystemColors.Control
        Me.TabGSTRate.Controls.Add(Me.lstACessBasis)
        Me.TabGSTRate.Controls.Add(Me.Label10)
        Me.TabGSTRate.Controls.Add(Me.Label9)
        Me.TabGSTRate.Controls.Add(Me.lstCessBasis)
        Me.TabGSTRate.Controls.Add(Me.Label8)
        Me.TabGSTRate.Controls.Add(Me.txtACessPer)
        Me.TabGSTRate.Controls.Add(Me.txtSpecifyACess)
        Me.TabGSTRate.Controls.Add(Me.Label4)
        Me.TabGSTRate.Controls.Add(Me.txtCessPer)
        Me.TabGSTRate.Controls.Add(Me.txtSpecifyCess)
        Me.TabGSTRate.Controls.Add(Me.txtTaxMRP)
        Me.TabGSTRate.Controls.Add(Me.Button3)
        Me.TabGSTRate.Controls.Add(Me.txtZeroTax)
        Me.TabGSTRate.Controls.Add(Me.lblZeroTax)
        Me.TabGSTRate.Controls.Add(Me.lblTaxMRP)
        Me.TabGSTRate.Controls.Add(Me.txtCalTaxOn)
        Me.TabGSTRate.Controls.Add(Me.lblCalTaxOn)
        Me.TabGSTRate.Controls.Add(Me.txtSGSTRate)
        Me.TabGSTRate.Controls.Add(Me.Label7)
        Me.TabGSTRate.Controls.Add(Me.txtCGSTRate)
        Me.TabGSTRate.Controls.Add(Me.Label6)
        Me.TabGSTRate.Controls.Add(Me.txtIGSTRate)
        Me.TabGSTRate.Controls.Add(Me.Label2)
        Me.TabGSTRate.Controls.Add(Me.txtOnMRP)
        Me.TabGSTRate.Controls.Add(Me.Label3)
        Me.TabGSTRate.Location = New System.Drawing.Point(4, 22)
        Me.TabGSTRate.Name = "TabGSTRate"
        Me.TabGSTRate.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabGSTRate.Size = New System.Drawing.Size(1072, 331)
        Me.TabGSTRate.TabIndex = 0
        Me.TabGSTRate.Text = "GST Rate Info"
        '
        'lstACessBasis
        '
        Me.lstACessBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstACessBasis.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.lstACessBasis.Location = New System.Drawing.Point(348, 137)
        Me.lstACessBasis.Name = "lstACessBasis"
        Me.lstACessBasis.Size = New System.Drawing.Size(254, 23)
        Me.lstACessBasis.TabIndex = 15
        Me.lstACessBasis.TextControl = ""
        Me.lstACessBasis.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.lstACessBasis.TextListHeight = 114
        Me.lstACessBasis.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(300, 141)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 16)
        Me.Label10.TabIndex = 15072
        Me.Label10.Text = "Basis"
        Me.Label10.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(300, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 16)
        Me.Label9.TabIndex = 15071
        Me.Label9.Text = "Basis"
        Me.Label9.Visible = False
        '
        'lstCessBasis
        '
        Me.lstCessBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCessBasis.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.lstCessBasis.Location = New System.Drawing.Point(348, 113)
        Me.lstCessBasis.Name = "lstCessBasis"
        Me.lstCessBasis.Size = New System.Drawing.Size(254, 23)
        Me.lstCessBasis.TabIndex = 12
        Me.lstCessBasis.TextControl = ""
        Me.lstCessBasis.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.lstCessBasis.TextListHeight = 114
        Me.lstCessBasis.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 140)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 16)
        Me.Label8.TabIndex = 15070
        Me.Label8.Text = "Specify ACess Rate"
        '
        'txtACessPer
        '
        Me.txtACessPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtACessPer.Location = New System.Drawing.Point(184, 137)
        Me.txtACessPer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtACessPer.Name = "txtACessPer"
        Me.txtACessPer.Size = New System.Drawing.Size(109, 22)
        Me.txtACessPer.TabIndex = 14
        Me.txtACessPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtACessPer.TextControl = "0.00"
        Me.txtACessPer.TextDecimalLen = 2
        Me.txtACessPer.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtACessPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtACessPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtACessPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtACessPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtACessPer.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtACessPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtACessPer.TextMaxLength = 0
        Me.txtACessPer.TextPasswordChar = Nothing
        Me.txtACessPer.Visible = False
        '
        'txtSpecifyACess
        '
        Me.txtSpecifyACess.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpecifyACess.Location = New System.Drawing.Point(142, 137)
        Me.txtSpecifyACess.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSpecifyACess.Name = "txtSpecifyACess"
        Me.txtSpecifyACess.Size = New System.Drawing.Size(22, 22)
        Me.txtSpecifyACess.TabIndex = 13
        Me.txtSpecifyACess.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpecifyACess.TextControl = "N"
        Me.txtSpecifyACess.TextDecimalLen = 2
        Me.txtSpecifyACess.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSpecifyACess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpecifyACess.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpecifyACess.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpecifyACess.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpecifyACess.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpecifyACess.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpecifyACess.TextMaxLength = 0
        Me.txtSpecifyACess.TextPasswordChar = Nothing
        Me.txtSpecifyACess.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 16)
        Me.Label4.TabIndex = 15069
        Me.Label4.Text = "Specify Cess Rate"
        '
        'txtCessPer
        '
        Me.txtCessPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCessPer.Location = New System.Drawing.Point(184, 113)
        Me.txtCessPer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCessPer.Name = "txtCessPer"
        Me.txtCessPer.Size = New System.Drawing.Size(109, 22)
        Me.txtCessPer.TabIndex = 11
        Me.txtCessPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCessPer.TextControl = "0.00"
        Me.txtCessPer.TextDecimalLen = 2
        Me.txtCessPer.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtCessPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCessPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCessPer.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCessPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCessPer.TextMaxLength = 0
        Me.txtCessPer.TextPasswordChar = Nothing
        Me.txtCessPer.Visible = False
        '
        'txtSpecifyCess
        '
        Me.txtSpecifyCess.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpecifyCess.Location = New System.Drawing.Point(142, 113)
        Me.txtSpecifyCess.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSpecifyCess.Name = "txtSpecifyCess"
        Me.txtSpecifyCess.Size = New System.Drawing.Size(22, 22)
        Me.txtSpecifyCess.TabIndex = 10
        Me.txtSpecifyCess.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpecifyCess.TextControl = "N"
        Me.txtSpecifyCess.TextDecimalLen = 2
        Me.txtSpecifyCess.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSpecifyCess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpecifyCess.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpecifyCess.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpecifyCess.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpecifyCess.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpecifyCess.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpecifyCess.TextMaxLength = 0
        Me.txtSpecifyCess.TextPasswordChar = Nothing
        Me.txtSpecifyCess.Visible = False
        '
        'txtTaxMRP
        '
        Me.txtTaxMRP.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxMRP.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTaxMRP.Location = New System.Drawing.Point(545, 85)
        Me.txtTaxMRP.Name = "txtTaxMRP"
        Me.txtTaxMRP.Size = New System.Drawing.Size(162, 22)
        Me.txtTaxMRP.TabIndex = 9
        Me.txtTaxMRP.TextControl = ""
        Me.txtTaxMRP.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtTaxMRP.TextListHeight = 114
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(973, 297)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "Next - F2 =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtZeroTax
        '
        Me.txtZeroTax.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeroTax.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtZeroTax.Location = New System.Drawing.Point(361, 10)
        Me.txtZeroTax.Name = "txtZeroTax"
        Me.txtZeroTax.Size = New System.Drawing.Size(128, 23)
        Me.txtZeroTax.TabIndex = 6
        Me.txtZeroTax.TextControl = ""
        Me.txtZeroTax.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtZeroTax.TextListHeight = 114
        '
        'lblZeroTax
        '
        Me.lblZeroTax.AutoSize = True
        Me.lblZeroTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeroTax.Location = New System.Drawing.Point(258, 12)
        Me.lblZeroTax.Name = "lblZeroTax"
        Me.lblZeroTax.Size = New System.Drawing.Size(97, 16)
        Me.lblZeroTax.TabIndex = 15046
        Me.lblZeroTax.Text = "Zero Tax Type"
        '
        'lblTaxMRP
        '
        Me.lblTaxMRP.AutoSize = True
        Me.lblTaxMRP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxMRP.Location = New System.Drawing.Point(411, 88)
        Me.lblTaxMRP.Name = "lblTaxMRP"
        Me.lblTaxMRP.Size = New System.Drawing.Size(120, 16)
        Me.lblTaxMRP.TabIndex = 15044
        Me.lblTaxMRP.Text = "Tax on MRP Mode"
        Me.lblTaxMRP.Visible = False
        '
        'txtCalTaxOn
        '
        Me.txtCalTaxOn.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCalTaxOn.Location = New System.Drawing.Point(295, 85)
        Me.txtCalTaxOn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCalTaxOn.Name = "txtCalTaxOn"
        Me.txtCalTaxOn.Size = New System.Drawing.Size(108, 26)
        Me.txtCalTaxOn.TabIndex = 8
        Me.txtCalTaxOn.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCalTaxOn.TextControl = "100.00"
        Me.txtCalTaxOn.TextDecimalLen = 2
        Me.txtCalTaxOn.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtCalTaxOn.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCalTaxOn.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCalTaxOn.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCalTaxOn.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCalTaxOn.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCalTaxOn.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCalTaxOn.TextMaxLength = 0
        Me.txtCalTaxOn.TextPasswordChar = Nothing
        Me.txtCalTaxOn.Visible = False
        '
        'lblCalTaxOn
        '
        Me.lblCalTaxOn.AutoSize = True
        Me.lblCalTaxOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalTaxOn.Location = New System.Drawing.Point(179, 88)
        Me.lblCalTaxOn.Name = "lblCalTaxOn"
        Me.lblCalTaxOn.Size = New System.Drawing.Size(116, 16)
        Me.lblCalTaxOn.TabIndex = 15042
        Me.lblCalTaxOn.Text = "Calculated Tax on"
        Me.lblCalTaxOn.Visible = False
        '
        'txtSGSTRate
        '
        Me.txtSGSTRate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSGSTRate.Location = New System.Drawing.Point(142, 60)
        Me.txtSGSTRate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSGSTRate.Name = "txtSGSTRate"
        Me.txtSGSTRate.Size = New System.Drawing.Size(108, 24)
        Me.txtSGSTRate.TabIndex = 5
        Me.txtSGSTRate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSGSTRate.TextControl = "0.00"
        Me.txtSGSTRate.TextDecimalLen = 2
        Me.txtSGSTRate.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSGSTRate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGSTRate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSGSTRate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSGSTRate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSGSTRate.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSGSTRate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSGSTRate.TextMaxLength = 0
        Me.txtSGSTRate.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 16)
        Me.Label7.TabIndex = 15040
        Me.Label7.Text = "Tax Rate (SGST)"
        '
        'txtCGSTRate
        '
        Me.txtCGSTRate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGSTRate.Location = New System.Drawing.Point(142, 35)
        Me.txtCGSTRate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCGSTRate.Name = "txtCGSTRate"
        Me.txtCGSTRate.Size = New System.Drawing.Size(108, 26)
        Me.txtCGSTRate.TabIndex = 4
        Me.txtCGSTRate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGSTRate.TextControl = "0.00"
        Me.txtCGSTRate.TextDecimalLen = 2
        Me.txtCGSTRate.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtCGSTRate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGSTRate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGSTRate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGSTRate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGSTRate.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCGSTRate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGSTRate.TextMaxLength = 0
        Me.txtCGSTRate.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 16)
        Me.Label6.TabIndex = 15038
        Me.Label6.Text = "Tax Rate (CGST)"
        '
        'txtIGSTRate
        '
        Me.txtIGSTRate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIGSTRate.Location = New System.Drawing.Point(142, 10)
        Me.txtIGSTRate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtIGSTRate.Name = "txtIGSTRate"
        Me.txtIGSTRate.Size = New System.Drawing.Size(108, 26)
        Me.txtIGSTRate.TabIndex = 3
        Me.txtIGSTRate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIGSTRate.TextControl = "0.00"
        Me.txtIGSTRate.TextDecimalLen = 2
        Me.txtIGSTRate.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtIGSTRate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGSTRate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIGSTRate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIGSTRate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIGSTRate.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtIGSTRate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIGSTRate.TextMaxLength = 0
        Me.txtIGSTRate.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 16)
        Me.Label2.TabIndex = 15036
        Me.Label2.Text = "Tax Rate (IGST)"
        '
        'txtOnMRP
        '
        Me.txtOnMRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOnMRP.Location = New System.Drawing.Point(142, 85)
        Me.txtOnMRP.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtOnMRP.Name = "txtOnMRP"
        Me.txtOnMRP.Size = New System.Drawing.Size(23, 22)
        Me.txtOnMRP.TabIndex = 7
        Me.txtOnMRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOnMRP.TextControl = "N"
        Me.txtOnMRP.TextDecimalLen = 2
        Me.txtOnMRP.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOnMRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOnMRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOnMRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOnMRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOnMRP.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOnMRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOnMRP.TextMaxLength = 0
        Me.txtOnMRP.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 16)
        Me.Label3.TabIndex = 15034
        Me.Label3.Text = "Tax on MRP"
        '
        'TabBasisPrice
        '
        Me.TabBasisPrice.BackColor = System.Drawing.SystemColors.Control
        Me.TabBasisPrice.Controls.Add(Me.cmdBack)
        Me.TabBasisPrice.Controls.Add(Me.Button1)
        Me.TabBasisPrice.Controls.Add(Me.Label13)
        Me.TabBasisPrice.Controls.Add(Me.Label14)
        Me.TabBasisPrice.Controls.Add(Me.Label15)
        Me.TabBasisPrice.Controls.Add(Me.Label11)
        Me.TabBasisPrice.Controls.Add(Me.Label12)
        Me.TabBasisPrice.Controls.Add(Me.txtBasisCondition)
        Me.TabBasisPrice.Controls.Add(Me.txtBasisAppOn)
        Me.TabBasisPrice.Controls.Add(Me.txtBasisAmt)
        Me.TabBasisPrice.Controls.Add(Me.txtBasisSGST)
        Me.TabBasisPrice.Controls.Add(Me.txtBasisCGST)
        Me.TabBasisPrice.Controls.Add(Me.txtBasisIGST)
        Me.TabBasisPrice.Controls.Add(Me.txtChangeTax)
        Me.TabBasisPrice.Location = New System.Drawing.Point(4, 22)
        Me.TabBasisPrice.Name = "TabBasisPrice"
        Me.TabBasisPrice.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabBasisPrice.Size = New System.Drawing.Size(1072, 331)
        Me.TabBasisPrice.TabIndex = 1
        Me.TabBasisPrice.Text = "Prices Based Taxes"
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(6, 301)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack.TabIndex = 15058
        Me.cmdBack.Text = "<< = F1 - Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(973, 301)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "Next - F2 =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(19, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(111, 16)
        Me.Label13.TabIndex = 15056
        Me.Label13.Text = "Tax Rate (SGST)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(19, 87)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(111, 16)
        Me.Label14.TabIndex = 15054
        Me.Label14.Text = "Tax Rate (CGST)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(19, 62)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(105, 16)
        Me.Label15.TabIndex = 15052
        Me.Label15.Text = "Tax Rate (IGST)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(19, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 16)
        Me.Label11.TabIndex = 15048
        Me.Label11.Text = "Applied On"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(237, 16)
        Me.Label12.TabIndex = 15046
        Me.Label12.Text = "Change Tax Rate on the Basis of Price"
        '
        'txtBasisCondition
        '
        Me.txtBasisCondition.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBasisCondition.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtBasisCondition.Location = New System.Drawing.Point(312, 35)
        Me.txtBasisCondition.Name = "txtBasisCondition"
        Me.txtBasisCondition.Size = New System.Drawing.Size(60, 23)
        Me.txtBasisCondition.TabIndex = 22
        Me.txtBasisCondition.TextControl = ""
        Me.txtBasisCondition.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtBasisCondition.TextListHeight = 114
        '
        'txtBasisAppOn
        '
        Me.txtBasisAppOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBasisAppOn.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtBasisAppOn.Location = New System.Drawing.Point(147, 35)
        Me.txtBasisAppOn.Name = "txtBasisAppOn"
        Me.txtBasisAppOn.Size = New System.Drawing.Size(159, 23)
        Me.txtBasisAppOn.TabIndex = 21
        Me.txtBasisAppOn.TextControl = ""
        Me.txtBasisAppOn.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtBasisAppOn.TextListHeight = 114
        '
        'txtBasisAmt
        '
        Me.txtBasisAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBasisAmt.Location = New System.Drawing.Point(378, 35)
        Me.txtBasisAmt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtBasisAmt.Name = "txtBasisAmt"
        Me.txtBasisAmt.Size = New System.Drawing.Size(109, 26)
        Me.txtBasisAmt.TabIndex = 23
        Me.txtBasisAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBasisAmt.TextControl = "0.00"
        Me.txtBasisAmt.TextDecimalLen = 2
        Me.txtBasisAmt.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtBasisAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBasisAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBasisAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBasisAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBasisAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtBasisAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBasisAmt.TextMaxLength = 0
        Me.txtBasisAmt.TextPasswordChar = Nothing
        '
        'txtBasisSGST
        '
        Me.txtBasisSGST.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBasisSGST.Location = New System.Drawing.Point(147, 110)
        Me.txtBasisSGST.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtBasisSGST.Name = "txtBasisSGST"
        Me.txtBasisSGST.Size = New System.Drawing.Size(109, 26)
        Me.txtBasisSGST.TabIndex = 26
        Me.txtBasisSGST.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBasisSGST.TextControl = "0.00"
        Me.txtBasisSGST.TextDecimalLen = 2
        Me.txtBasisSGST.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtBasisSGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBasisSGST.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBasisSGST.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBasisSGST.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBasisSGST.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtBasisSGST.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBasisSGST.TextMaxLength = 0
        Me.txtBasisSGST.TextPasswordChar = Nothing
        '
        'txtBasisCGST
        '
        Me.txtBasisCGST.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBasisCGST.Location = New System.Drawing.Point(147, 85)
        Me.txtBasisCGST.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtBasisCGST.Name = "txtBasisCGST"
        Me.txtBasisCGST.Size = New System.Drawing.Size(109, 22)
        Me.txtBasisCGST.TabIndex = 25
        Me.txtBasisCGST.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBasisCGST.TextControl = "0.00"
        Me.txtBasisCGST.TextDecimalLen = 2
        Me.txtBasisCGST.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtBasisCGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBasisCGST.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBasisCGST.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBasisCGST.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBasisCGST.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtBasisCGST.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBasisCGST.TextMaxLength = 0
        Me.txtBasisCGST.TextPasswordChar = Nothing
        '
        'txtBasisIGST
        '
        Me.txtBasisIGST.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBasisIGST.Location = New System.Drawing.Point(147, 60)
        Me.txtBasisIGST.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtBasisIGST.Name = "txtBasisIGST"
        Me.txtBasisIGST.Size = New System.Drawing.Size(109, 22)
        Me.txtBasisIGST.TabIndex = 24
        Me.txtBasisIGST.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBasisIGST.TextControl = "0.00"
        Me.txtBasisIGST.TextDecimalLen = 2
        Me.txtBasisIGST.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtBasisIGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBasisIGST.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBasisIGST.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBasisIGST.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBasisIGST.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtBasisIGST.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBasisIGST.TextMaxLength = 0
        Me.txtBasisIGST.TextPasswordChar = Nothing
        '
        'txtChangeTax
        '
        Me.txtChangeTax.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChangeTax.Location = New System.Drawing.Point(274, 10)
        Me.txtChangeTax.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtChangeTax.Name = "txtChangeTax"
        Me.txtChangeTax.Size = New System.Drawing.Size(32, 26)
        Me.txtChangeTax.TabIndex = 20
        Me.txtChangeTax.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChangeTax.TextControl = "N"
        Me.txtChangeTax.TextDecimalLen = 2
        Me.txtChangeTax.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtChangeTax.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChangeTax.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChangeTax.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChangeTax.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChangeTax.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChangeTax.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChangeTax.TextMaxLength = 0
        Me.txtChangeTax.TextPasswordChar = Nothing
        '
        'TabChangeTaxRate
        '
        Me.TabChangeTaxRate.BackColor = System.Drawing.SystemColors.Control
        Me.TabChangeTaxRate.Controls.Add(Me.KpTextBox1)
        Me.TabChangeTaxRate.Controls.Add(Me.Label16)
        Me.TabChangeTaxRate.Controls.Add(Me.Button4)
        Me.TabChangeTaxRate.Controls.Add(Me.Button2)
        Me.TabChangeTaxRate.Controls.Add(Me.txtGrdYesNo)
        Me.TabChangeTaxRate.Controls.Add(Me.txtGrdPriceBasedTaxBasis)
        Me.TabChangeTaxRate.Controls.Add(Me.txtGrdCessAcessBasis)
        Me.TabChangeTaxRate.Controls.Add(Me.txtGrdOperator)
        Me.TabChangeTaxRate.Controls.Add(Me.txtGrdDate)
        Me.TabChangeTaxRate.Controls.Add(Me.txtGrdNumber)
        Me.TabChangeTaxRate.Controls.Add(Me.txtGrdTaxType)
        Me.TabChangeTaxRate.Controls.Add(Me.KpGridW1)
        Me.TabChangeTaxRate.Location = New System.Drawing.Point(4, 22)
        Me.TabChangeTaxRate.Name = "TabChangeTaxRate"
        Me.TabChangeTaxRate.Size = New System.Drawing.Size(1072, 331)
        Me.TabChangeTaxRate.TabIndex = 2
        Me.TabChangeTaxRate.Text = "Change in Tax Rates"
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(182, 11)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(23, 22)
        Me.KpTextBox1.TabIndex = 5
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(11, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(175, 16)
        Me.Label16.TabIndex = 15036
        Me.Label16.Text = "Enable Date Wise Tax Rate"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(3, 296)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 29
        Me.Button4.Text = "<< = F1 - Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(971, 297)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Next - F2 =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtGrdYesNo
        '
        Me.txtGrdYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrdYesNo.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtGrdYesNo.Location = New System.Drawing.Point(403, 158)
        Me.txtGrdYesNo.Name = "txtGrdYesNo"
        Me.txtGrdYesNo.Size = New System.Drawing.Size(60, 22)
        Me.txtGrdYesNo.TabIndex = 6
        Me.txtGrdYesNo.TextControl = ""
        Me.txtGrdYesNo.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtGrdYesNo.TextListHeight = 114
        Me.txtGrdYesNo.Visible = False
        '
        'txtGrdPriceBasedTaxBasis
        '
        Me.txtGrdPriceBasedTaxBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrdPriceBasedTaxBasis.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGrdPriceBasedTaxBasis.Location = New System.Drawing.Point(223, 187)
        Me.txtGrdPriceBasedTaxBasis.Name = "txtGrdPriceBasedTaxBasis"
        Me.txtGrdPriceBasedTaxBasis.Size = New System.Drawing.Size(156, 23)
        Me.txtGrdPriceBasedTaxBasis.TabIndex = 6
        Me.txtGrdPriceBasedTaxBasis.TextControl = ""
        Me.txtGrdPriceBasedTaxBasis.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtGrdPriceBasedTaxBasis.TextListHeight = 114
        Me.txtGrdPriceBasedTaxBasis.Visible = False
        '
        'txtGrdCessAcessBasis
        '
        Me.txtGrdCessAcessBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrdCessAcessBasis.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGrdCessAcessBasis.Location = New System.Drawing.Point(223, 158)
        Me.txtGrdCessAcessBasis.Name = "txtGrdCessAcessBasis"
        Me.txtGrdCessAcessBasis.Size = New System.Drawing.Size(156, 23)
        Me.txtGrdCessAcessBasis.TabIndex = 6
        Me.txtGrdCessAcessBasis.TextControl = ""
        Me.txtGrdCessAcessBasis.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtGrdCessAcessBasis.TextListHeight = 114
        Me.txtGrdCessAcessBasis.Visible = False
        '
        'txtGrdOperator
        '
        Me.txtGrdOperator.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrdOperator.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtGrdOperator.Location = New System.Drawing.Point(403, 128)
        Me.txtGrdOperator.Name = "txtGrdOperator"
        Me.txtGrdOperator.Size = New System.Drawing.Size(60, 23)
        Me.txtGrdOperator.TabIndex = 6
        Me.txtGrdOperator.TextControl = ""
        Me.txtGrdOperator.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtGrdOperator.TextListHeight = 114
        Me.txtGrdOperator.Visible = False
        '
        'txtGrdDate
        '
        Me.txtGrdDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGrdDate.Location = New System.Drawing.Point(236, 69)
        Me.txtGrdDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtGrdDate.Name = "txtGrdDate"
        Me.txtGrdDate.Size = New System.Drawing.Size(143, 22)
        Me.txtGrdDate.TabIndex = 6
        Me.txtGrdDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGrdDate.TextControl = "01-01-2021"
        Me.txtGrdDate.TextDecimalLen = 2
        Me.txtGrdDate.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtGrdDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrdDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtGrdDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGrdDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGrdDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtGrdDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGrdDate.TextMaxLength = 0
        Me.txtGrdDate.TextPasswordChar = Nothing
        Me.txtGrdDate.Visible = False
        '
        'txtGrdNumber
        '
        Me.txtGrdNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGrdNumber.Location = New System.Drawing.Point(386, 69)
        Me.txtGrdNumber.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtGrdNumber.Name = "txtGrdNumber"
        Me.txtGrdNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtGrdNumber.TabIndex = 6
        Me.txtGrdNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGrdNumber.TextControl = "0.00"
        Me.txtGrdNumber.TextDecimalLen = 2
        Me.txtGrdNumber.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtGrdNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrdNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGrdNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGrdNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGrdNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtGrdNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGrdNumber.TextMaxLength = 0
        Me.txtGrdNumber.TextPasswordChar = Nothing
        Me.txtGrdNumber.Visible = False
        '
        'txtGrdTaxType
        '
        Me.txtGrdTaxType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrdTaxType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGrdTaxType.Location = New System.Drawing.Point(223, 128)
        Me.txtGrdTaxType.Name = "txtGrdTaxType"
        Me.txtGrdTaxType.Size = New System.Drawing.Size(156, 23)
        Me.txtGrdTaxType.TabIndex = 6
        Me.txtGrdTaxType.TextControl = ""
        Me.txtGrdTaxType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtGrdTaxType.TextListHeight = 114
        Me.txtGrdTaxType.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 44)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1058, 245)
        Me.KpGridW1.TabIndex = 6
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(895, 440)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15039
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(994, 438)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15040
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblStkAcc
        '
        Me.lblStkAcc.AutoSize = True
        Me.lblStkAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStkAcc.Location = New System.Drawing.Point(415, 47)
        Me.lblStkAcc.Name = "lblStkAcc"
        Me.lblStkAcc.Size = New System.Drawing.Size(93, 16)
        Me.lblStkAcc.TabIndex = 15059
        Me.lblStkAcc.Text = "Stock Account"
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(15, 445)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(600, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'txtStkAccount
        '
        Me.txtStkAccount.BlockMasterType_CodeAllocate = 0
        Me.txtStkAccount.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtStkAccount.ListLoadType = CybeVia.ListLoadType.AccUdrStkGrp
        Me.txtStkAccount.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtStkAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtStkAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtStkAccount.Location = New System.Drawing.Point(511, 45)
        Me.txtStkAccount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtStkAccount.Name = "txtStkAccount"
        Me.txtStkAccount.Size = New System.Drawing.Size(290, 22)
        Me.txtStkAccount.TabIndex = 2
        Me.txtStkAccount.TextControl = ""
        Me.txtStkAccount.TextGridListName = ""
        Me.txtStkAccount.TextListBefore = ""
        Me.txtStkAccount.TextListHeight = 114
        Me.txtStkAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStkAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtType
        '
        Me.txtType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtType.Location = New System.Drawing.Point(278, 45)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(128, 23)
        Me.txtType.TabIndex = 1
        Me.txtType.TextControl = ""
        Me.txtType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtType.TextListHeight = 114
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(62, 45)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(165, 26)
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
        Me.txtName.TextMaxLength = 0
        Me.txtName.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 24)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1106, 455)
        Me.KpGroup1.TabIndex = 2
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(960, 535)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'frmTaxCategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1040, 580)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtStkAccount)
        Me.Controls.Add(Me.lblStkAcc)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmTaxCategory"
        Me.ShowInTaskbar = False
        Me.Text = "frmTaxCategory"
        Me.TabControl1.ResumeLayout(False)
        Me.TabGSTRate.ResumeLayout(False)
        Me.TabGSTRate.PerformLayout()
        Me.TabBasisPrice.ResumeLayout(False)
        Me.TabBasisPrice.PerformLayout()
        Me.TabChangeTaxRate.ResumeLayout(False)
        Me.TabChangeTaxRate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
