Partial Class frmSaleType2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCess = New CybeVia.KPTextBox
        Me.txtIGST = New CybeVia.KPTextBox
        Me.txtSGST = New CybeVia.KPTextBox
        Me.txtCGST = New CybeVia.KPTextBox
        Me.lblIGST = New System.Windows.Forms.Label
        Me.txtADDCess = New CybeVia.KPTextBox
        Me.lblAddCess = New System.Windows.Forms.Label
        Me.lblCess = New System.Windows.Forms.Label
        Me.lblSGST = New System.Windows.Forms.Label
        Me.lblCGST = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblTaxSGST = New System.Windows.Forms.Label
        Me.lblTaxCGST = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.lblAccInfo = New System.Windows.Forms.Label
        Me.lblGoods = New System.Windows.Forms.Label
        Me.lblService = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblTaxIGST = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdNext = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtCapitalPurchase = New CybeVia.KPTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTaxInvoice = New CybeVia.KPTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtEComm = New CybeVia.KPListBox
        Me.txtMRPMode = New CybeVia.KPListDefault
        Me.lblTaxMRPMode = New System.Windows.Forms.Label
        Me.txtSaleEComm = New CybeVia.KPTextBox
        Me.txtHideItmRate = New CybeVia.KPTextBox
        Me.lblHideItmRate = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtSkipGst = New CybeVia.KPTextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtCalTaxOn = New CybeVia.KPTextBox
        Me.txtCalMRP = New CybeVia.KPTextBox
        Me.txtTaxIncusive = New CybeVia.KPTextBox
        Me.lblCalTaxOn = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblTaxInclusive = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.TabDocument = New System.Windows.Forms.TabPage
        Me.Button31 = New System.Windows.Forms.Button
        Me.txtInvDescr = New CybeVia.KPTextBox
        Me.txtInvHeading = New CybeVia.KPTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabAccounting = New System.Windows.Forms.TabPage
        Me.txtTaxation = New CybeVia.KPListDefault
        Me.txtRegion = New CybeVia.KPListDefault
        Me.txtTypeTrans = New CybeVia.KPListDefault
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtSalesAcc = New CybeVia.KPListBox
        Me.txtServiceAcc = New CybeVia.KPListBox
        Me.txtAdjTax = New CybeVia.KPTextBox
        Me.txtTaxCGST = New CybeVia.KPListBox
        Me.txtTaxSGST = New CybeVia.KPListBox
        Me.txtTaxIGST = New CybeVia.KPListBox
        Me.txtTaxcess = New CybeVia.KPListBox
        Me.txtTaxAcess = New CybeVia.KPListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNumber = New CybeVia.KPTextBox
        Me.txtAccInfo = New CybeVia.KPListDefault
        Me.ListCGSTAcc = New CybeVia.KPListBox
        Me.ListSaleAcc = New CybeVia.KPListBox
        Me.ListIGSTAcc = New CybeVia.KPListBox
        Me.ListSGSTAcc = New CybeVia.KPListBox
        Me.ListTaxable = New CybeVia.KPListDefault
        Me.ListTaxType = New CybeVia.KPListDefault
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.LblCheckListDetail = New System.Windows.Forms.Label
        Me.txtSaleTypeName = New CybeVia.KPTextBox
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabDocument.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabAccounting.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCess)
        Me.GroupBox1.Controls.Add(Me.txtIGST)
        Me.GroupBox1.Controls.Add(Me.txtSGST)
        Me.GroupBox1.Controls.Add(Me.txtCGST)
        Me.GroupBox1.Controls.Add(Me.lblIGST)
        Me.GroupBox1.Controls.Add(Me.txtADDCess)
        Me.GroupBox1.Controls.Add(Me.lblAddCess)
        Me.GroupBox1.Controls.Add(Me.lblCess)
        Me.GroupBox1.Controls.Add(Me.lblSGST)
        Me.GroupBox1.Controls.Add(Me.lblCGST)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 81)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(324, 169)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tax Calculation"
        '
        'txtCess
        '
        Me.txtCess.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCess.Location = New System.Drawing.Point(129, 90)
        Me.txtCess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCess.Name = "txtCess"
        Me.txtCess.Size = New System.Drawing.Size(98, 25)
        Me.txtCess.TabIndex = 8
        Me.txtCess.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCess.TextControl = "0.00"
        Me.txtCess.TextDecimalLen = 2
        Me.txtCess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCess.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCess.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCess.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCess.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCess.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCess.TextMaxLength = 0
        Me.txtCess.TextPasswordChar = Nothing
        Me.txtCess.Visible = False
        '
        'txtIGST
        '
        Me.txtIGST.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIGST.Location = New System.Drawing.Point(129, 65)
        Me.txtIGST.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIGST.Name = "txtIGST"
        Me.txtIGST.Size = New System.Drawing.Size(98, 27)
        Me.txtIGST.TabIndex = 7
        Me.txtIGST.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIGST.TextControl = "0.00"
        Me.txtIGST.TextDecimalLen = 2
        Me.txtIGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGST.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIGST.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIGST.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIGST.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtIGST.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIGST.TextMaxLength = 0
        Me.txtIGST.TextPasswordChar = Nothing
        Me.txtIGST.Visible = False
        '
        'txtSGST
        '
        Me.txtSGST.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSGST.Location = New System.Drawing.Point(129, 40)
        Me.txtSGST.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSGST.Name = "txtSGST"
        Me.txtSGST.Size = New System.Drawing.Size(98, 27)
        Me.txtSGST.TabIndex = 6
        Me.txtSGST.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSGST.TextControl = "0.00"
        Me.txtSGST.TextDecimalLen = 2
        Me.txtSGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGST.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSGST.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSGST.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSGST.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSGST.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSGST.TextMaxLength = 0
        Me.txtSGST.TextPasswordChar = Nothing
        '
        'txtCGST
        '
        Me.txtCGST.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGST.Location = New System.Drawing.Point(129, 15)
        Me.txtCGST.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCGST.Name = "txtCGST"
        Me.txtCGST.Size = New System.Drawing.Size(98, 27)
        Me.txtCGST.TabIndex = 5
        Me.txtCGST.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGST.TextControl = "0.00"
        Me.txtCGST.TextDecimalLen = 2
        Me.txtCGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGST.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGST.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGST.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGST.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCGST.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGST.TextMaxLength = 0
        Me.txtCGST.TextPasswordChar = Nothing
        '
        'lblIGST
        '
        Me.lblIGST.AutoSize = True
        Me.lblIGST.Enabled = False
        Me.lblIGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIGST.ForeColor = System.Drawing.Color.Black
        Me.lblIGST.Location = New System.Drawing.Point(13, 67)
        Me.lblIGST.Name = "lblIGST"
        Me.lblIGST.Size = New System.Drawing.Size(54, 16)
        Me.lblIGST.TabIndex = 15056
        Me.lblIGST.Text = "IGST %"
        '
        'txtADDCess
        '
        Me.txtADDCess.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtADDCess.Location = New System.Drawing.Point(129, 115)
        Me.txtADDCess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtADDCess.Name = "txtADDCess"
        Me.txtADDCess.Size = New System.Drawing.Size(98, 27)
        Me.txtADDCess.TabIndex = 9
        Me.txtADDCess.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtADDCess.TextControl = "0.00"
        Me.txtADDCess.TextDecimalLen = 2
        Me.txtADDCess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtADDCess.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtADDCess.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtADDCess.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtADDCess.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtADDCess.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtADDCess.TextMaxLength = 0
        Me.txtADDCess.TextPasswordChar = Nothing
        Me.txtADDCess.Visible = False
        '
        'lblAddCess
        '
        Me.lblAddCess.AutoSize = True
        Me.lblAddCess.Enabled = False
        Me.lblAddCess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddCess.ForeColor = System.Drawing.Color.Black
        Me.lblAddCess.Location = New System.Drawing.Point(13, 117)
        Me.lblAddCess.Name = "lblAddCess"
        Me.lblAddCess.Size = New System.Drawing.Size(85, 16)
        Me.lblAddCess.TabIndex = 15055
        Me.lblAddCess.Text = "Add. Cess %"
        '
        'lblCess
        '
        Me.lblCess.AutoSize = True
        Me.lblCess.Enabled = False
        Me.lblCess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCess.ForeColor = System.Drawing.Color.Black
        Me.lblCess.Location = New System.Drawing.Point(13, 92)
        Me.lblCess.Name = "lblCess"
        Me.lblCess.Size = New System.Drawing.Size(54, 16)
        Me.lblCess.TabIndex = 15054
        Me.lblCess.Text = "Cess %"
        '
        'lblSGST
        '
        Me.lblSGST.AutoSize = True
        Me.lblSGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSGST.ForeColor = System.Drawing.Color.Black
        Me.lblSGST.Location = New System.Drawing.Point(13, 42)
        Me.lblSGST.Name = "lblSGST"
        Me.lblSGST.Size = New System.Drawing.Size(60, 16)
        Me.lblSGST.TabIndex = 15052
        Me.lblSGST.Text = "SGST %"
        '
        'lblCGST
        '
        Me.lblCGST.AutoSize = True
        Me.lblCGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCGST.ForeColor = System.Drawing.Color.Black
        Me.lblCGST.Location = New System.Drawing.Point(12, 17)
        Me.lblCGST.Name = "lblCGST"
        Me.lblCGST.Size = New System.Drawing.Size(60, 16)
        Me.lblCGST.TabIndex = 15051
        Me.lblCGST.Text = "CGST %"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(450, 62)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(208, 16)
        Me.Label17.TabIndex = 15054
        Me.Label17.Text = "Adjust Tax/Cess in Sales Account"
        '
        'lblTaxSGST
        '
        Me.lblTaxSGST.AutoSize = True
        Me.lblTaxSGST.Enabled = False
        Me.lblTaxSGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxSGST.ForeColor = System.Drawing.Color.Black
        Me.lblTaxSGST.Location = New System.Drawing.Point(450, 112)
        Me.lblTaxSGST.Name = "lblTaxSGST"
        Me.lblTaxSGST.Size = New System.Drawing.Size(175, 16)
        Me.lblTaxSGST.TabIndex = 15065
        Me.lblTaxSGST.Text = "Defualt Tax Account (SGST)"
        '
        'lblTaxCGST
        '
        Me.lblTaxCGST.AutoSize = True
        Me.lblTaxCGST.Enabled = False
        Me.lblTaxCGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxCGST.ForeColor = System.Drawing.Color.Black
        Me.lblTaxCGST.Location = New System.Drawing.Point(450, 87)
        Me.lblTaxCGST.Name = "lblTaxCGST"
        Me.lblTaxCGST.Size = New System.Drawing.Size(175, 16)
        Me.lblTaxCGST.TabIndex = 15064
        Me.lblTaxCGST.Text = "Defualt Tax Account (CGST)"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(976, 458)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "Next - F2 =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(6, 458)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack.TabIndex = 18
        Me.cmdBack.Text = "<< = F1 - Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'lblAccInfo
        '
        Me.lblAccInfo.AutoSize = True
        Me.lblAccInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblAccInfo.Name = "lblAccInfo"
        Me.lblAccInfo.Size = New System.Drawing.Size(152, 16)
        Me.lblAccInfo.TabIndex = 15058
        Me.lblAccInfo.Text = "Account Posting Method"
        '
        'lblGoods
        '
        Me.lblGoods.AutoSize = True
        Me.lblGoods.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGoods.Location = New System.Drawing.Point(450, 12)
        Me.lblGoods.Name = "lblGoods"
        Me.lblGoods.Size = New System.Drawing.Size(139, 16)
        Me.lblGoods.TabIndex = 15059
        Me.lblGoods.Text = "Defualt Account Sales"
        '
        'lblService
        '
        Me.lblService.AutoSize = True
        Me.lblService.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblService.Location = New System.Drawing.Point(450, 37)
        Me.lblService.Name = "lblService"
        Me.lblService.Size = New System.Drawing.Size(157, 16)
        Me.lblService.TabIndex = 15060
        Me.lblService.Text = "Defualt Account Services"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 16)
        Me.Label7.TabIndex = 15052
        Me.Label7.Text = "Type of Transaction"
        '
        'lblTaxIGST
        '
        Me.lblTaxIGST.AutoSize = True
        Me.lblTaxIGST.Enabled = False
        Me.lblTaxIGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxIGST.ForeColor = System.Drawing.Color.Black
        Me.lblTaxIGST.Location = New System.Drawing.Point(450, 137)
        Me.lblTaxIGST.Name = "lblTaxIGST"
        Me.lblTaxIGST.Size = New System.Drawing.Size(169, 16)
        Me.lblTaxIGST.TabIndex = 15066
        Me.lblTaxIGST.Text = "Defualt Tax Account (IGST)"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(903, 605)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15038
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 16)
        Me.Label1.TabIndex = 15040
        Me.Label1.Text = "Sale Type"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(973, 414)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 20
        Me.cmdNext.Text = "Next - F2 =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtCapitalPurchase)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtTaxInvoice)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtEComm)
        Me.GroupBox2.Controls.Add(Me.txtMRPMode)
        Me.GroupBox2.Controls.Add(Me.lblTaxMRPMode)
        Me.GroupBox2.Controls.Add(Me.txtSaleEComm)
        Me.GroupBox2.Controls.Add(Me.txtHideItmRate)
        Me.GroupBox2.Controls.Add(Me.lblHideItmRate)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.txtSkipGst)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.txtCalTaxOn)
        Me.GroupBox2.Controls.Add(Me.txtCalMRP)
        Me.GroupBox2.Controls.Add(Me.txtTaxIncusive)
        Me.GroupBox2.Controls.Add(Me.lblCalTaxOn)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lblTaxInclusive)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(350, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(538, 241)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Other Info."
        '
        'txtCapitalPurchase
        '
        Me.txtCapitalPurchase.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCapitalPurchase.Location = New System.Drawing.Point(236, 220)
        Me.txtCapitalPurchase.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCapitalPurchase.Name = "txtCapitalPurchase"
        Me.txtCapitalPurchase.Size = New System.Drawing.Size(32, 27)
        Me.txtCapitalPurchase.TabIndex = 19
        Me.txtCapitalPurchase.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCapitalPurchase.TextControl = "N"
        Me.txtCapitalPurchase.TextDecimalLen = 2
        Me.txtCapitalPurchase.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCapitalPurchase.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCapitalPurchase.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCapitalPurchase.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCapitalPurchase.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCapitalPurchase.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCapitalPurchase.TextMaxLength = 0
        Me.txtCapitalPurchase.TextPasswordChar = Nothing
        Me.txtCapitalPurchase.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(13, 222)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 16)
        Me.Label9.TabIndex = 15075
        Me.Label9.Text = "Capital Purchase"
        '
        'txtTaxInvoice
        '
        Me.txtTaxInvoice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTaxInvoice.Location = New System.Drawing.Point(236, 195)
        Me.txtTaxInvoice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxInvoice.Name = "txtTaxInvoice"
        Me.txtTaxInvoice.Size = New System.Drawing.Size(32, 27)
        Me.txtTaxInvoice.TabIndex = 18
        Me.txtTaxInvoice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTaxInvoice.TextControl = "Y"
        Me.txtTaxInvoice.TextDecimalLen = 2
        Me.txtTaxInvoice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxInvoice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTaxInvoice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTaxInvoice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTaxInvoice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTaxInvoice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTaxInvoice.TextMaxLength = 0
        Me.txtTaxInvoice.TextPasswordChar = Nothing
        Me.txtTaxInvoice.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(13, 197)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 16)
        Me.Label8.TabIndex = 15073
        Me.Label8.Text = "Tax Invoice"
        '
        'txtEComm
        '
        Me.txtEComm.BlockMasterType_CodeAllocate = 0
        Me.txtEComm.ListBinMC_CodeAllocate = 201
        Me.txtEComm.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtEComm.ListParameterGrpCode_CodeAllocate = -1
        Me.txtEComm.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtEComm.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtEComm.Location = New System.Drawing.Point(236, 40)
        Me.txtEComm.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEComm.Name = "txtEComm"
        Me.txtEComm.Size = New System.Drawing.Size(280, 22)
        Me.txtEComm.TabIndex = 11
        Me.txtEComm.TextControl = ""
        Me.txtEComm.TextGridListName = ""
        Me.txtEComm.TextListBefore = ""
        Me.txtEComm.TextListHeight = 114
        Me.txtEComm.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEComm.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtEComm.Visible = False
        '
        'txtMRPMode
        '
        Me.txtMRPMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRPMode.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtMRPMode.Location = New System.Drawing.Point(236, 90)
        Me.txtMRPMode.Name = "txtMRPMode"
        Me.txtMRPMode.Size = New System.Drawing.Size(213, 22)
        Me.txtMRPMode.TabIndex = 13
        Me.txtMRPMode.TextControl = ""
        Me.txtMRPMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMRPMode.TextListHeight = 114
        Me.txtMRPMode.Visible = False
        '
        'lblTaxMRPMode
        '
        Me.lblTaxMRPMode.AutoSize = True
        Me.lblTaxMRPMode.Enabled = False
        Me.lblTaxMRPMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxMRPMode.ForeColor = System.Drawing.Color.Black
        Me.lblTaxMRPMode.Location = New System.Drawing.Point(13, 92)
        Me.lblTaxMRPMode.Name = "lblTaxMRPMode"
        Me.lblTaxMRPMode.Size = New System.Drawing.Size(120, 16)
        Me.lblTaxMRPMode.TabIndex = 15071
        Me.lblTaxMRPMode.Text = "Tax on MRP mode"
        '
        'txtSaleEComm
        '
        Me.txtSaleEComm.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleEComm.Location = New System.Drawing.Point(236, 15)
        Me.txtSaleEComm.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleEComm.Name = "txtSaleEComm"
        Me.txtSaleEComm.Size = New System.Drawing.Size(30, 27)
        Me.txtSaleEComm.TabIndex = 10
        Me.txtSaleEComm.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleEComm.TextControl = "N"
        Me.txtSaleEComm.TextDecimalLen = 2
        Me.txtSaleEComm.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleEComm.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleEComm.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleEComm.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleEComm.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSaleEComm.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleEComm.TextMaxLength = 0
        Me.txtSaleEComm.TextPasswordChar = Nothing
        '
        'txtHideItmRate
        '
        Me.txtHideItmRate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHideItmRate.Location = New System.Drawing.Point(236, 140)
        Me.txtHideItmRate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHideItmRate.Name = "txtHideItmRate"
        Me.txtHideItmRate.Size = New System.Drawing.Size(30, 27)
        Me.txtHideItmRate.TabIndex = 16
        Me.txtHideItmRate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHideItmRate.TextControl = "N"
        Me.txtHideItmRate.TextDecimalLen = 2
        Me.txtHideItmRate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHideItmRate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHideItmRate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHideItmRate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHideItmRate.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtHideItmRate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHideItmRate.TextMaxLength = 0
        Me.txtHideItmRate.TextPasswordChar = Nothing
        Me.txtHideItmRate.Visible = False
        '
        'lblHideItmRate
        '
        Me.lblHideItmRate.AutoSize = True
        Me.lblHideItmRate.Enabled = False
        Me.lblHideItmRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHideItmRate.ForeColor = System.Drawing.Color.Black
        Me.lblHideItmRate.Location = New System.Drawing.Point(13, 142)
        Me.lblHideItmRate.Name = "lblHideItmRate"
        Me.lblHideItmRate.Size = New System.Drawing.Size(174, 16)
        Me.lblHideItmRate.TabIndex = 15068
        Me.lblHideItmRate.Text = "Hide Item Tax Rate Window"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(452, 117)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(60, 16)
        Me.Label28.TabIndex = 15067
        Me.Label28.Text = "% of Amt"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Enabled = False
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(13, 42)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(165, 16)
        Me.Label27.TabIndex = 15066
        Me.Label27.Text = "E-Commerce Portal Name"
        '
        'txtSkipGst
        '
        Me.txtSkipGst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSkipGst.Location = New System.Drawing.Point(236, 167)
        Me.txtSkipGst.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSkipGst.Name = "txtSkipGst"
        Me.txtSkipGst.Size = New System.Drawing.Size(32, 27)
        Me.txtSkipGst.TabIndex = 17
        Me.txtSkipGst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSkipGst.TextControl = "N"
        Me.txtSkipGst.TextDecimalLen = 2
        Me.txtSkipGst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSkipGst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSkipGst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSkipGst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSkipGst.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSkipGst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSkipGst.TextMaxLength = 0
        Me.txtSkipGst.TextPasswordChar = Nothing
        Me.txtSkipGst.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Enabled = False
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(13, 169)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(130, 16)
        Me.Label26.TabIndex = 15064
        Me.Label26.Text = "Skip in GST Reports"
        '
        'txtCalTaxOn
        '
        Me.txtCalTaxOn.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCalTaxOn.Location = New System.Drawing.Point(390, 115)
        Me.txtCalTaxOn.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCalTaxOn.Name = "txtCalTaxOn"
        Me.txtCalTaxOn.Size = New System.Drawing.Size(59, 27)
        Me.txtCalTaxOn.TabIndex = 15
        Me.txtCalTaxOn.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCalTaxOn.TextControl = "100.00"
        Me.txtCalTaxOn.TextDecimalLen = 2
        Me.txtCalTaxOn.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCalTaxOn.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCalTaxOn.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCalTaxOn.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCalTaxOn.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCalTaxOn.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCalTaxOn.TextMaxLength = 0
        Me.txtCalTaxOn.TextPasswordChar = Nothing
        Me.txtCalTaxOn.Visible = False
        '
        'txtCalMRP
        '
        Me.txtCalMRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCalMRP.Location = New System.Drawing.Point(236, 65)
        Me.txtCalMRP.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCalMRP.Name = "txtCalMRP"
        Me.txtCalMRP.Size = New System.Drawing.Size(30, 27)
        Me.txtCalMRP.TabIndex = 12
        Me.txtCalMRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCalMRP.TextControl = "N"
        Me.txtCalMRP.TextDecimalLen = 2
        Me.txtCalMRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCalMRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCalMRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCalMRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCalMRP.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCalMRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCalMRP.TextMaxLength = 0
        Me.txtCalMRP.TextPasswordChar = Nothing
        Me.txtCalMRP.Visible = False
        '
        'txtTaxIncusive
        '
        Me.txtTaxIncusive.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTaxIncusive.Location = New System.Drawing.Point(236, 115)
        Me.txtTaxIncusive.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxIncusive.Name = "txtTaxIncusive"
        Me.txtTaxIncusive.Size = New System.Drawing.Size(30, 27)
        Me.txtTaxIncusive.TabIndex = 14
        Me.txtTaxIncusive.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTaxIncusive.TextControl = "N"
        Me.txtTaxIncusive.TextDecimalLen = 2
        Me.txtTaxIncusive.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxIncusive.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTaxIncusive.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTaxIncusive.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTaxIncusive.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTaxIncusive.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTaxIncusive.TextMaxLength = 0
        Me.txtTaxIncusive.TextPasswordChar = Nothing
        Me.txtTaxIncusive.Visible = False
        '
        'lblCalTaxOn
        '
        Me.lblCalTaxOn.AutoSize = True
        Me.lblCalTaxOn.Enabled = False
        Me.lblCalTaxOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalTaxOn.ForeColor = System.Drawing.Color.Black
        Me.lblCalTaxOn.Location = New System.Drawing.Point(275, 117)
        Me.lblCalTaxOn.Name = "lblCalTaxOn"
        Me.lblCalTaxOn.Size = New System.Drawing.Size(111, 16)
        Me.lblCalTaxOn.TabIndex = 15056
        Me.lblCalTaxOn.Text = "Calculate Tax on "
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(13, 67)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(169, 16)
        Me.Label18.TabIndex = 15052
        Me.Label18.Text = "Calculate Tax on Item MRP"
        '
        'lblTaxInclusive
        '
        Me.lblTaxInclusive.AutoSize = True
        Me.lblTaxInclusive.Enabled = False
        Me.lblTaxInclusive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxInclusive.ForeColor = System.Drawing.Color.Black
        Me.lblTaxInclusive.Location = New System.Drawing.Point(13, 117)
        Me.lblTaxInclusive.Name = "lblTaxInclusive"
        Me.lblTaxInclusive.Size = New System.Drawing.Size(148, 16)
        Me.lblTaxInclusive.TabIndex = 15051
        Me.lblTaxInclusive.Text = "Tax Inclusive Item Price"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(12, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(216, 16)
        Me.Label20.TabIndex = 15050
        Me.Label20.Text = "Sales Through E-Commerce Portal"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1002, 603)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15039
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(3, 458)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 30
        Me.Button2.Text = "<< = F1 - Back"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(12, 61)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(122, 16)
        Me.Label21.TabIndex = 15056
        Me.Label21.Text = "Invoice Description"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(12, 34)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(106, 16)
        Me.Label22.TabIndex = 15055
        Me.Label22.Text = "Invoice Heading"
        '
        'TabDocument
        '
        Me.TabDocument.BackColor = System.Drawing.Color.Transparent
        Me.TabDocument.Controls.Add(Me.Button31)
        Me.TabDocument.Controls.Add(Me.Button2)
        Me.TabDocument.Controls.Add(Me.Label21)
        Me.TabDocument.Controls.Add(Me.Label22)
        Me.TabDocument.Controls.Add(Me.txtInvDescr)
        Me.TabDocument.Controls.Add(Me.txtInvHeading)
        Me.TabDocument.Location = New System.Drawing.Point(4, 22)
        Me.TabDocument.Name = "TabDocument"
        Me.TabDocument.Size = New System.Drawing.Size(1072, 485)
        Me.TabDocument.TabIndex = 5
        Me.TabDocument.Text = "Document Printing"
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(973, 459)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(93, 23)
        Me.Button31.TabIndex = 15057
        Me.Button31.Text = "Next - F2 =>>"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'txtInvDescr
        '
        Me.txtInvDescr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInvDescr.Location = New System.Drawing.Point(140, 61)
        Me.txtInvDescr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInvDescr.Name = "txtInvDescr"
        Me.txtInvDescr.Size = New System.Drawing.Size(626, 27)
        Me.txtInvDescr.TabIndex = 35
        Me.txtInvDescr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInvDescr.TextControl = ""
        Me.txtInvDescr.TextDecimalLen = 2
        Me.txtInvDescr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInvDescr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInvDescr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInvDescr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInvDescr.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtInvDescr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInvDescr.TextMaxLength = 50
        Me.txtInvDescr.TextPasswordChar = Nothing
        '
        'txtInvHeading
        '
        Me.txtInvHeading.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInvHeading.Location = New System.Drawing.Point(140, 28)
        Me.txtInvHeading.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInvHeading.Name = "txtInvHeading"
        Me.txtInvHeading.Size = New System.Drawing.Size(626, 27)
        Me.txtInvHeading.TabIndex = 34
        Me.txtInvHeading.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInvHeading.TextControl = ""
        Me.txtInvHeading.TextDecimalLen = 2
        Me.txtInvHeading.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInvHeading.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInvHeading.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInvHeading.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInvHeading.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtInvHeading.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInvHeading.TextMaxLength = 50
        Me.txtInvHeading.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 16)
        Me.Label6.TabIndex = 15050
        Me.Label6.Text = "Region"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabAccounting)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabDocument)
        Me.TabControl1.Location = New System.Drawing.Point(12, 78)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1080, 511)
        Me.TabControl1.TabIndex = 15037
        Me.TabControl1.TabStop = False
        '
        'TabAccounting
        '
        Me.TabAccounting.BackColor = System.Drawing.Color.Transparent
        Me.TabAccounting.Controls.Add(Me.cmdNext)
        Me.TabAccounting.Controls.Add(Me.txtTaxation)
        Me.TabAccounting.Controls.Add(Me.txtRegion)
        Me.TabAccounting.Controls.Add(Me.txtTypeTrans)
        Me.TabAccounting.Controls.Add(Me.GroupBox2)
        Me.TabAccounting.Controls.Add(Me.GroupBox1)
        Me.TabAccounting.Controls.Add(Me.Label7)
        Me.TabAccounting.Controls.Add(Me.Label6)
        Me.TabAccounting.Controls.Add(Me.Label3)
        Me.TabAccounting.Location = New System.Drawing.Point(4, 22)
        Me.TabAccounting.Name = "TabAccounting"
        Me.TabAccounting.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAccounting.Size = New System.Drawing.Size(1072, 485)
        Me.TabAccounting.TabIndex = 0
        Me.TabAccounting.Text = "Taxtation Info."
        '
        'txtTaxation
        '
        Me.txtTaxation.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxation.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtTaxation.Location = New System.Drawing.Point(149, 10)
        Me.txtTaxation.Name = "txtTaxation"
        Me.txtTaxation.Size = New System.Drawing.Size(195, 27)
        Me.txtTaxation.TabIndex = 2
        Me.txtTaxation.TextControl = ""
        Me.txtTaxation.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTaxation.TextListHeight = 114
        '
        'txtRegion
        '
        Me.txtRegion.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegion.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtRegion.Location = New System.Drawing.Point(149, 35)
        Me.txtRegion.Name = "txtRegion"
        Me.txtRegion.Size = New System.Drawing.Size(195, 25)
        Me.txtRegion.TabIndex = 3
        Me.txtRegion.TextControl = ""
        Me.txtRegion.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRegion.TextListHeight = 114
        '
        'txtTypeTrans
        '
        Me.txtTypeTrans.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTypeTrans.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtTypeTrans.Location = New System.Drawing.Point(149, 60)
        Me.txtTypeTrans.Name = "txtTypeTrans"
        Me.txtTypeTrans.Size = New System.Drawing.Size(195, 25)
        Me.txtTypeTrans.TabIndex = 4
        Me.txtTypeTrans.TextControl = "Others"
        Me.txtTypeTrans.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTypeTrans.TextListHeight = 114
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 16)
        Me.Label3.TabIndex = 15048
        Me.Label3.Text = "Taxation Type"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.txtSalesAcc)
        Me.TabPage1.Controls.Add(Me.txtServiceAcc)
        Me.TabPage1.Controls.Add(Me.txtAdjTax)
        Me.TabPage1.Controls.Add(Me.txtTaxCGST)
        Me.TabPage1.Controls.Add(Me.txtTaxSGST)
        Me.TabPage1.Controls.Add(Me.txtTaxIGST)
        Me.TabPage1.Controls.Add(Me.txtTaxcess)
        Me.TabPage1.Controls.Add(Me.txtTaxAcess)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.lblTaxIGST)
        Me.TabPage1.Controls.Add(Me.lblTaxSGST)
        Me.TabPage1.Controls.Add(Me.lblTaxCGST)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.cmdBack)
        Me.TabPage1.Controls.Add(Me.lblAccInfo)
        Me.TabPage1.Controls.Add(Me.lblGoods)
        Me.TabPage1.Controls.Add(Me.lblService)
        Me.TabPage1.Controls.Add(Me.txtNumber)
        Me.TabPage1.Controls.Add(Me.txtAccInfo)
        Me.TabPage1.Controls.Add(Me.ListCGSTAcc)
        Me.TabPage1.Controls.Add(Me.ListSaleAcc)
        Me.TabPage1.Controls.Add(Me.ListIGSTAcc)
        Me.TabPage1.Controls.Add(Me.ListSGSTAcc)
        Me.TabPage1.Controls.Add(Me.ListTaxable)
        Me.TabPage1.Controls.Add(Me.ListTaxType)
        Me.TabPage1.Controls.Add(Me.KpGridW1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1072, 485)
        Me.TabPage1.TabIndex = 6
        Me.TabPage1.Text = "Accounting Info."
        '
        'txtSalesAcc
        '
        Me.txtSalesAcc.BlockMasterType_CodeAllocate = 0
        Me.txtSalesAcc.ListBinMC_CodeAllocate = 201
        Me.txtSalesAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSalesAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.txtSalesAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesAcc.Location = New System.Drawing.Point(673, 10)
        Me.txtSalesAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSalesAcc.Name = "txtSalesAcc"
        Me.txtSalesAcc.Size = New System.Drawing.Size(268, 22)
        Me.txtSalesAcc.TabIndex = 20
        Me.txtSalesAcc.TextControl = "Sales"
        Me.txtSalesAcc.TextGridListName = ""
        Me.txtSalesAcc.TextListBefore = ""
        Me.txtSalesAcc.TextListHeight = 114
        Me.txtSalesAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtServiceAcc
        '
        Me.txtServiceAcc.BlockMasterType_CodeAllocate = 0
        Me.txtServiceAcc.ListBinMC_CodeAllocate = 201
        Me.txtServiceAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtServiceAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.txtServiceAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtServiceAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtServiceAcc.Location = New System.Drawing.Point(673, 35)
        Me.txtServiceAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtServiceAcc.Name = "txtServiceAcc"
        Me.txtServiceAcc.Size = New System.Drawing.Size(268, 22)
        Me.txtServiceAcc.TabIndex = 21
        Me.txtServiceAcc.TextControl = "Service Charges Receipts"
        Me.txtServiceAcc.TextGridListName = ""
        Me.txtServiceAcc.TextListBefore = ""
        Me.txtServiceAcc.TextListHeight = 114
        Me.txtServiceAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtServiceAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtServiceAcc.Visible = False
        '
        'txtAdjTax
        '
        Me.txtAdjTax.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdjTax.Location = New System.Drawing.Point(673, 60)
        Me.txtAdjTax.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdjTax.Name = "txtAdjTax"
        Me.txtAdjTax.Size = New System.Drawing.Size(32, 25)
        Me.txtAdjTax.TabIndex = 22
        Me.txtAdjTax.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdjTax.TextControl = "N"
        Me.txtAdjTax.TextDecimalLen = 2
        Me.txtAdjTax.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdjTax.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdjTax.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdjTax.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdjTax.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAdjTax.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdjTax.TextMaxLength = 0
        Me.txtAdjTax.TextPasswordChar = Nothing
        '
        'txtTaxCGST
        '
        Me.txtTaxCGST.BlockMasterType_CodeAllocate = 0
        Me.txtTaxCGST.ListBinMC_CodeAllocate = 201
        Me.txtTaxCGST.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtTaxCGST.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTaxCGST.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTaxCGST.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTaxCGST.Location = New System.Drawing.Point(673, 85)
        Me.txtTaxCGST.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxCGST.Name = "txtTaxCGST"
        Me.txtTaxCGST.Size = New System.Drawing.Size(280, 22)
        Me.txtTaxCGST.TabIndex = 23
        Me.txtTaxCGST.TextControl = ""
        Me.txtTaxCGST.TextGridListName = ""
        Me.txtTaxCGST.TextListBefore = ""
        Me.txtTaxCGST.TextListHeight = 114
        Me.txtTaxCGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxCGST.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTaxCGST.Visible = False
        '
        'txtTaxSGST
        '
        Me.txtTaxSGST.BlockMasterType_CodeAllocate = 0
        Me.txtTaxSGST.ListBinMC_CodeAllocate = 201
        Me.txtTaxSGST.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtTaxSGST.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTaxSGST.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTaxSGST.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTaxSGST.Location = New System.Drawing.Point(673, 110)
        Me.txtTaxSGST.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxSGST.Name = "txtTaxSGST"
        Me.txtTaxSGST.Size = New System.Drawing.Size(280, 22)
        Me.txtTaxSGST.TabIndex = 24
        Me.txtTaxSGST.TextControl = ""
        Me.txtTaxSGST.TextGridListName = ""
        Me.txtTaxSGST.TextListBefore = ""
        Me.txtTaxSGST.TextListHeight = 114
        Me.txtTaxSGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxSGST.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTaxSGST.Visible = False
        '
        'txtTaxIGST
        '
        Me.txtTaxIGST.BlockMasterType_CodeAllocate = 0
        Me.txtTaxIGST.ListBinMC_CodeAllocate = 201
        Me.txtTaxIGST.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtTaxIGST.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTaxIGST.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTaxIGST.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTaxIGST.Location = New System.Drawing.Point(673, 135)
        Me.txtTaxIGST.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxIGST.Name = "txtTaxIGST"
        Me.txtTaxIGST.Size = New System.Drawing.Size(280, 22)
        Me.txtTaxIGST.TabIndex = 25
        Me.txtTaxIGST.TextControl = ""
        Me.txtTaxIGST.TextGridListName = ""
        Me.txtTaxIGST.TextListBefore = ""
        Me.txtTaxIGST.TextListHeight = 114
        Me.txtTaxIGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxIGST.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTaxIGST.Visible = False
        '
        'txtTaxcess
        '
        Me.txtTaxcess.BlockMasterType_CodeAllocate = 0
        Me.txtTaxcess.ListBinMC_CodeAllocate = 201
        Me.txtTaxcess.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtTaxcess.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTaxcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTaxcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTaxcess.Location = New System.Drawing.Point(673, 162)
        Me.txtTaxcess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxcess.Name = "txtTaxcess"
        Me.txtTaxcess.Size = New System.Drawing.Size(280, 22)
        Me.txtTaxcess.TabIndex = 26
        Me.txtTaxcess.TextControl = ""
        Me.txtTaxcess.TextGridListName = ""
        Me.txtTaxcess.TextListBefore = ""
        Me.txtTaxcess.TextListHeight = 114
        Me.txtTaxcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTaxcess.Visible = False
        '
        'txtTaxAcess
        '
        Me.txtTaxAcess.BlockMasterType_CodeAllocate = 0
        Me.txtTaxAcess.ListBinMC_CodeAllocate = 201
        Me.txtTaxAcess.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtTaxAcess.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTaxAcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTaxAcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTaxAcess.Location = New System.Drawing.Point(673, 189)
        Me.txtTaxAcess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxAcess.Name = "txtTaxAcess"
        Me.txtTaxAcess.Size = New System.Drawing.Size(280, 22)
        Me.txtTaxAcess.TabIndex = 27
        Me.txtTaxAcess.TextControl = ""
        Me.txtTaxAcess.TextGridListName = ""
        Me.txtTaxAcess.TextListBefore = ""
        Me.txtTaxAcess.TextListHeight = 114
        Me.txtTaxAcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxAcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTaxAcess.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(450, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(198, 16)
        Me.Label5.TabIndex = 15298
        Me.Label5.Text = "Defualt Tax Account (Add. cess)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(450, 165)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(169, 16)
        Me.Label4.TabIndex = 15296
        Me.Label4.Text = "Defualt Tax Account (Cess)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 224)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(334, 16)
        Me.Label2.TabIndex = 15067
        Me.Label2.Text = "Specify Multiple Tax Rates With There Account Posting"
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(661, 349)
        Me.txtNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 28
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = "0.00"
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
        'txtAccInfo
        '
        Me.txtAccInfo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccInfo.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtAccInfo.Location = New System.Drawing.Point(175, 10)
        Me.txtAccInfo.Name = "txtAccInfo"
        Me.txtAccInfo.Size = New System.Drawing.Size(268, 27)
        Me.txtAccInfo.TabIndex = 19
        Me.txtAccInfo.TextControl = ""
        Me.txtAccInfo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtAccInfo.TextListHeight = 114
        '
        'ListCGSTAcc
        '
        Me.ListCGSTAcc.BlockMasterType_CodeAllocate = 0
        Me.ListCGSTAcc.ListBinMC_CodeAllocate = 201
        Me.ListCGSTAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListCGSTAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.ListCGSTAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListCGSTAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListCGSTAcc.Location = New System.Drawing.Point(234, 313)
        Me.ListCGSTAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.ListCGSTAcc.Name = "ListCGSTAcc"
        Me.ListCGSTAcc.Size = New System.Drawing.Size(209, 23)
        Me.ListCGSTAcc.TabIndex = 28
        Me.ListCGSTAcc.TextControl = ""
        Me.ListCGSTAcc.TextGridListName = ""
        Me.ListCGSTAcc.TextListBefore = ""
        Me.ListCGSTAcc.TextListHeight = 114
        Me.ListCGSTAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListCGSTAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListCGSTAcc.Visible = False
        '
        'ListSaleAcc
        '
        Me.ListSaleAcc.BlockMasterType_CodeAllocate = 0
        Me.ListSaleAcc.ListBinMC_CodeAllocate = 201
        Me.ListSaleAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListSaleAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.ListSaleAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListSaleAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListSaleAcc.Location = New System.Drawing.Point(234, 284)
        Me.ListSaleAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.ListSaleAcc.Name = "ListSaleAcc"
        Me.ListSaleAcc.Size = New System.Drawing.Size(209, 23)
        Me.ListSaleAcc.TabIndex = 28
        Me.ListSaleAcc.TextControl = ""
        Me.ListSaleAcc.TextGridListName = ""
        Me.ListSaleAcc.TextListBefore = ""
        Me.ListSaleAcc.TextListHeight = 114
        Me.ListSaleAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListSaleAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListSaleAcc.Visible = False
        '
        'ListIGSTAcc
        '
        Me.ListIGSTAcc.BlockMasterType_CodeAllocate = 0
        Me.ListIGSTAcc.ListBinMC_CodeAllocate = 201
        Me.ListIGSTAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListIGSTAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.ListIGSTAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListIGSTAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListIGSTAcc.Location = New System.Drawing.Point(476, 284)
        Me.ListIGSTAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.ListIGSTAcc.Name = "ListIGSTAcc"
        Me.ListIGSTAcc.Size = New System.Drawing.Size(209, 23)
        Me.ListIGSTAcc.TabIndex = 28
        Me.ListIGSTAcc.TextControl = ""
        Me.ListIGSTAcc.TextGridListName = ""
        Me.ListIGSTAcc.TextListBefore = ""
        Me.ListIGSTAcc.TextListHeight = 114
        Me.ListIGSTAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListIGSTAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListIGSTAcc.Visible = False
        '
        'ListSGSTAcc
        '
        Me.ListSGSTAcc.BlockMasterType_CodeAllocate = 0
        Me.ListSGSTAcc.ListBinMC_CodeAllocate = 201
        Me.ListSGSTAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListSGSTAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.ListSGSTAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListSGSTAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListSGSTAcc.Location = New System.Drawing.Point(476, 313)
        Me.ListSGSTAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.ListSGSTAcc.Name = "ListSGSTAcc"
        Me.ListSGSTAcc.Size = New System.Drawing.Size(209, 23)
        Me.ListSGSTAcc.TabIndex = 28
        Me.ListSGSTAcc.TextControl = ""
        Me.ListSGSTAcc.TextGridListName = ""
        Me.ListSGSTAcc.TextListBefore = ""
        Me.ListSGSTAcc.TextListHeight = 114
        Me.ListSGSTAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListSGSTAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListSGSTAcc.Visible = False
        '
        'ListTaxable
        '
        Me.ListTaxable.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTaxable.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListTaxable.Location = New System.Drawing.Point(476, 378)
        Me.ListTaxable.Name = "ListTaxable"
        Me.ListTaxable.Size = New System.Drawing.Size(209, 26)
        Me.ListTaxable.TabIndex = 28
        Me.ListTaxable.TextControl = ""
        Me.ListTaxable.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListTaxable.TextListHeight = 114
        Me.ListTaxable.Visible = False
        '
        'ListTaxType
        '
        Me.ListTaxType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTaxType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListTaxType.Location = New System.Drawing.Point(234, 362)
        Me.ListTaxType.Name = "ListTaxType"
        Me.ListTaxType.Size = New System.Drawing.Size(209, 26)
        Me.ListTaxType.TabIndex = 28
        Me.ListTaxType.TextControl = ""
        Me.ListTaxType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListTaxType.TextListHeight = 114
        Me.ListTaxType.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 247)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1054, 203)
        Me.KpGridW1.TabIndex = 28
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(13, 607)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(802, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'txtSaleTypeName
        '
        Me.txtSaleTypeName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleTypeName.Location = New System.Drawing.Point(138, 45)
        Me.txtSaleTypeName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleTypeName.Name = "txtSaleTypeName"
        Me.txtSaleTypeName.Size = New System.Drawing.Size(268, 27)
        Me.txtSaleTypeName.TabIndex = 15036
        Me.txtSaleTypeName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleTypeName.TextControl = ""
        Me.txtSaleTypeName.TextDecimalLen = 2
        Me.txtSaleTypeName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleTypeName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleTypeName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleTypeName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleTypeName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSaleTypeName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleTypeName.TextMaxLength = 0
        Me.txtSaleTypeName.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(-1, 1)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15035
        Me.KpBackScreen1.TabStop = False
        '
        'frmSaleType2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1256, 720)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtSaleTypeName)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSaleType2"
        Me.ShowInTaskbar = False
        Me.Text = "frmSaleType2"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabDocument.ResumeLayout(False)
        Me.TabDocument.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabAccounting.ResumeLayout(False)
        Me.TabAccounting.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
