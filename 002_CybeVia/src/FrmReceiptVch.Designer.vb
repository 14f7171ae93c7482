Partial Class FrmReceiptVch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCurBalance = New System.Windows.Forms.Label()
        Me.lblDebitAmt = New System.Windows.Forms.Label()
        Me.lblCreditAmt = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblPdcDate = New System.Windows.Forms.Label()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lblConRate = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNarration2 = New CybeVia.KPTextBox()
        Me.txtNarration1 = New CybeVia.KPTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LbOfName4 = New System.Windows.Forms.Label()
        Me.LbOfName1 = New System.Windows.Forms.Label()
        Me.lblOfValue18 = New System.Windows.Forms.Label()
        Me.LbOfName18 = New System.Windows.Forms.Label()
        Me.lblOfValue15 = New System.Windows.Forms.Label()
        Me.LbOfName15 = New System.Windows.Forms.Label()
        Me.lblOfValue12 = New System.Windows.Forms.Label()
        Me.LbOfName12 = New System.Windows.Forms.Label()
        Me.lblOfValue9 = New System.Windows.Forms.Label()
        Me.LbOfName9 = New System.Windows.Forms.Label()
        Me.lblOfValue6 = New System.Windows.Forms.Label()
        Me.LbOfName6 = New System.Windows.Forms.Label()
        Me.lblOfValue20 = New System.Windows.Forms.Label()
        Me.LbOfName20 = New System.Windows.Forms.Label()
        Me.lblOfValue19 = New System.Windows.Forms.Label()
        Me.LbOfName19 = New System.Windows.Forms.Label()
        Me.lblOfValue17 = New System.Windows.Forms.Label()
        Me.LbOfName17 = New System.Windows.Forms.Label()
        Me.lblOfValue16 = New System.Windows.Forms.Label()
        Me.LbOfName16 = New System.Windows.Forms.Label()
        Me.lblOfValue14 = New System.Windows.Forms.Label()
        Me.LbOfName14 = New System.Windows.Forms.Label()
        Me.lblOfValue13 = New System.Windows.Forms.Label()
        Me.LbOfName13 = New System.Windows.Forms.Label()
        Me.lblOfValue11 = New System.Windows.Forms.Label()
        Me.LbOfName11 = New System.Windows.Forms.Label()
        Me.lblOfValue10 = New System.Windows.Forms.Label()
        Me.LbOfName10 = New System.Windows.Forms.Label()
        Me.lblOfValue8 = New System.Windows.Forms.Label()
        Me.LbOfName8 = New System.Windows.Forms.Label()
        Me.lblOfValue7 = New System.Windows.Forms.Label()
        Me.LbOfName7 = New System.Windows.Forms.Label()
        Me.lblOfValue5 = New System.Windows.Forms.Label()
        Me.LbOfName5 = New System.Windows.Forms.Label()
        Me.lblOfValue4 = New System.Windows.Forms.Label()
        Me.lblOfValue3 = New System.Windows.Forms.Label()
        Me.LbOfName3 = New System.Windows.Forms.Label()
        Me.lblOfValue2 = New System.Windows.Forms.Label()
        Me.LbOfName2 = New System.Windows.Forms.Label()
        Me.lblOfValue1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.MastList = New System.Windows.Forms.ListView()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.ListInstType = New CybeVia.KPListDefault()
        Me.txtTranType = New CybeVia.KPListDefault()
        Me.txtCurrency = New CybeVia.KPListBox()
        Me.txtConRate = New CybeVia.KPTextBox()
        Me.txtPDCDate = New CybeVia.KPTextBox()
        Me.txtGSTNature = New CybeVia.KPListDefault()
        Me.KpGridV1 = New CybeVia.KPGridV()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.txtVchNo = New CybeVia.KPTextBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.ListDC = New CybeVia.KPListDefault()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 16)
        Me.Label5.TabIndex = 15172
        Me.Label5.Text = "GST Nature"
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(249, 33)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15171
        Me.lblVchno.Text = "Vch No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15170
        Me.Label2.Text = "Date"
        '
        'lblCurBalance
        '
        Me.lblCurBalance.AutoSize = True
        Me.lblCurBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblCurBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurBalance.ForeColor = System.Drawing.Color.Magenta
        Me.lblCurBalance.Location = New System.Drawing.Point(12, 342)
        Me.lblCurBalance.Name = "lblCurBalance"
        Me.lblCurBalance.Size = New System.Drawing.Size(138, 16)
        Me.lblCurBalance.TabIndex = 15177
        Me.lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblCurBalance.Visible = False
        '
        'lblDebitAmt
        '
        Me.lblDebitAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebitAmt.Location = New System.Drawing.Point(468, 342)
        Me.lblDebitAmt.Name = "lblDebitAmt"
        Me.lblDebitAmt.Size = New System.Drawing.Size(32, 13)
        Me.lblDebitAmt.TabIndex = 15176
        Me.lblDebitAmt.Text = "0.00"
        Me.lblDebitAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCreditAmt
        '
        Me.lblCreditAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditAmt.Location = New System.Drawing.Point(529, 342)
        Me.lblCreditAmt.Name = "lblCreditAmt"
        Me.lblCreditAmt.Size = New System.Drawing.Size(32, 13)
        Me.lblCreditAmt.TabIndex = 15175
        Me.lblCreditAmt.Text = "0.00"
        Me.lblCreditAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(937, 606)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1036, 606)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 13
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(539, 28)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(40, 16)
        Me.lblType.TabIndex = 15338
        Me.lblType.Text = "Type"
        '
        'lblPdcDate
        '
        Me.lblPdcDate.AutoSize = True
        Me.lblPdcDate.Enabled = False
        Me.lblPdcDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPdcDate.Location = New System.Drawing.Point(722, 28)
        Me.lblPdcDate.Name = "lblPdcDate"
        Me.lblPdcDate.Size = New System.Drawing.Size(68, 16)
        Me.lblPdcDate.TabIndex = 15340
        Me.lblPdcDate.Text = "PDC Date"
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrency.Location = New System.Drawing.Point(323, 61)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(61, 16)
        Me.lblCurrency.TabIndex = 15344
        Me.lblCurrency.Text = "Currency"
        Me.lblCurrency.Visible = False
        '
        'lblConRate
        '
        Me.lblConRate.AutoSize = True
        Me.lblConRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConRate.Location = New System.Drawing.Point(539, 61)
        Me.lblConRate.Name = "lblConRate"
        Me.lblConRate.Size = New System.Drawing.Size(67, 16)
        Me.lblConRate.TabIndex = 15347
        Me.lblConRate.Text = "Con. Rate"
        Me.lblConRate.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.txtNarration2)
        Me.GroupBox1.Controls.Add(Me.txtNarration1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 359)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1118, 78)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Long Narration"
        '
        'txtNarration2
        '
        Me.txtNarration2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration2.Location = New System.Drawing.Point(91, 47)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(1021, 25)
        Me.txtNarration2.TabIndex = 11
        Me.txtNarration2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration2.TextControl = ""
        Me.txtNarration2.TextDecimalLen = 2
        Me.txtNarration2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration2.TextMaxLength = 80
        Me.txtNarration2.TextPasswordChar = Nothing
        '
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration1.Location = New System.Drawing.Point(91, 16)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(1021, 25)
        Me.txtNarration1.TabIndex = 10
        Me.txtNarration1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration1.TextControl = ""
        Me.txtNarration1.TextDecimalLen = 2
        Me.txtNarration1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration1.TextMaxLength = 80
        Me.txtNarration1.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 15185
        Me.Label4.Text = "Narration 1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 16)
        Me.Label7.TabIndex = 15184
        Me.Label7.Text = "Narration 2"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TabPage1.Controls.Add(Me.LbOfName4)
        Me.TabPage1.Controls.Add(Me.LbOfName1)
        Me.TabPage1.Controls.Add(Me.lblOfValue18)
        Me.TabPage1.Controls.Add(Me.LbOfName18)
        Me.TabPage1.Controls.Add(Me.lblOfValue15)
        Me.TabPage1.Controls.Add(Me.LbOfName15)
        Me.TabPage1.Controls.Add(Me.lblOfValue12)
        Me.TabPage1.Controls.Add(Me.LbOfName12)
        Me.TabPage1.Controls.Add(Me.lblOfValue9)
        Me.TabPage1.Controls.Add(Me.LbOfName9)
        Me.TabPage1.Controls.Add(Me.lblOfValue6)
        Me.TabPage1.Controls.Add(Me.LbOfName6)
        Me.TabPage1.Controls.Add(Me.lblOfValue20)
        Me.TabPage1.Controls.Add(Me.LbOfName20)
        Me.TabPage1.Controls.Add(Me.lblOfValue19)
        Me.TabPage1.Controls.Add(Me.LbOfName19)
        Me.TabPage1.Controls.Add(Me.lblOfValue17)
        Me.TabPage1.Controls.Add(Me.LbOfName17)
        Me.TabPage1.Controls.Add(Me.lblOfValue16)
        Me.TabPage1.Controls.Add(Me.LbOfName16)
        Me.TabPage1.Controls.Add(Me.lblOfValue14)
        Me.TabPage1.Controls.Add(Me.LbOfName14)
        Me.TabPage1.Controls.Add(Me.lblOfValue13)
        Me.TabPage1.Controls.Add(Me.LbOfName13)
        Me.TabPage1.Controls.Add(Me.lblOfValue11)
        Me.TabPage1.Controls.Add(Me.LbOfName11)
        Me.TabPage1.Controls.Add(Me.lblOfValue10)
        Me.TabPage1.Controls.Add(Me.LbOfName10)
        Me.TabPage1.Controls.Add(Me.lblOfValue8)
        Me.TabPage1.Controls.Add(Me.LbOfName8)
        Me.TabPage1.Controls.Add(Me.lblOfValue7)
        Me.TabPage1.Controls.Add(Me.LbOfName7)
        Me.TabPage1.Controls.Add(Me.lblOfValue5)
        Me.TabPage1.Controls.Add(Me.LbOfName5)
        Me.TabPage1.Controls.Add(Me.lblOfValue4)
        Me.TabPage1.Controls.Add(Me.lblOfValue3)
        Me.TabPage1.Controls.Add(Me.LbOfName3)
        Me.TabPage1.Controls.Add(Me.lblOfValue2)
        Me.TabPage1.Controls.Add(Me.LbOfName2)
        Me.TabPage1.Controls.Add(Me.lblOfValue1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1104, 131)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Optional Fields"
        '
        'LbOfName4
        '
        Me.LbOfName4.AutoSize = True
        Me.LbOfName4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName4.Location = New System.Drawing.Point(4, 19)
        Me.LbOfName4.Name = "LbOfName4"
        Me.LbOfName4.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName4.TabIndex = 15250
        '
        'LbOfName1
        '
        Me.LbOfName1.AutoSize = True
        Me.LbOfName1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName1.Location = New System.Drawing.Point(4, 3)
        Me.LbOfName1.Name = "LbOfName1"
        Me.LbOfName1.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName1.TabIndex = 15249
        '
        'lblOfValue18
        '
        Me.lblOfValue18.AutoSize = True
        Me.lblOfValue18.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue18.Location = New System.Drawing.Point(920, 83)
        Me.lblOfValue18.Name = "lblOfValue18"
        Me.lblOfValue18.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue18.TabIndex = 15248
        '
        'LbOfName18
        '
        Me.LbOfName18.AutoSize = True
        Me.LbOfName18.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName18.Location = New System.Drawing.Point(745, 83)
        Me.LbOfName18.Name = "LbOfName18"
        Me.LbOfName18.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName18.TabIndex = 15247
        '
        'lblOfValue15
        '
        Me.lblOfValue15.AutoSize = True
        Me.lblOfValue15.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue15.Location = New System.Drawing.Point(920, 67)
        Me.lblOfValue15.Name = "lblOfValue15"
        Me.lblOfValue15.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue15.TabIndex = 15246
        '
        'LbOfName15
        '
        Me.LbOfName15.AutoSize = True
        Me.LbOfName15.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName15.Location = New System.Drawing.Point(745, 67)
        Me.LbOfName15.Name = "LbOfName15"
        Me.LbOfName15.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName15.TabIndex = 15245
        '
        'lblOfValue12
        '
        Me.lblOfValue12.AutoSize = True
        Me.lblOfValue12.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.lblOfValue12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue12.Location = New System.Drawing.Point(921, 51)
        Me.lblOfValue12.Name = "lblOfValue12"
        Me.lblOfValue12.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue12.TabIndex = 15244
        '
        'LbOfName12
        '
        Me.LbOfName12.AutoSize = True
        Me.LbOfName12.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName12.Location = New System.Drawing.Point(746, 51)
        Me.LbOfName12.Name = "LbOfName12"
        Me.LbOfName12.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName12.TabIndex = 15243
        '
        'lblOfValue9
        '
        Me.lblOfValue9.AutoSize = True
        Me.lblOfValue9.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue9.Location = New System.Drawing.Point(921, 35)
        Me.lblOfValue9.Name = "lblOfValue9"
        Me.lblOfValue9.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue9.TabIndex = 15242
        '
        'LbOfName9
        '
        Me.LbOfName9.AutoSize = True
        Me.LbOfName9.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName9.Location = New System.Drawing.Point(746, 35)
        Me.LbOfName9.Name = "LbOfName9"
        Me.LbOfName9.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName9.TabIndex = 15241
        '
        'lblOfValue6
        '
        Me.lblOfValue6.AutoSize = True
        Me.lblOfValue6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue6.Location = New System.Drawing.Point(921, 19)
        Me.lblOfValue6.Name = "lblOfValue6"
        Me.lblOfValue6.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue6.TabIndex = 15240
        '
        'LbOfName6
        '
        Me.LbOfName6.AutoSize = True
        Me.LbOfName6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName6.Location = New System.Drawing.Point(746, 19)
        Me.LbOfName6.Name = "LbOfName6"
        Me.LbOfName6.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName6.TabIndex = 15239
        '
        'lblOfValue20
        '
        Me.lblOfValue20.AutoSize = True
        Me.lblOfValue20.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue20.Location = New System.Drawing.Point(559, 99)
        Me.lblOfValue20.Name = "lblOfValue20"
        Me.lblOfValue20.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue20.TabIndex = 15238
        '
        'LbOfName20
        '
        Me.LbOfName20.AutoSize = True
        Me.LbOfName20.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName20.Location = New System.Drawing.Point(373, 99)
        Me.LbOfName20.Name = "LbOfName20"
        Me.LbOfName20.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName20.TabIndex = 15237
        '
        'lblOfValue19
        '
        Me.lblOfValue19.AutoSize = True
        Me.lblOfValue19.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue19.Location = New System.Drawing.Point(187, 99)
        Me.lblOfValue19.Name = "lblOfValue19"
        Me.lblOfValue19.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue19.TabIndex = 15236
        '
        'LbOfName19
        '
        Me.LbOfName19.AutoSize = True
        Me.LbOfName19.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName19.Location = New System.Drawing.Point(3, 99)
        Me.LbOfName19.Name = "LbOfName19"
        Me.LbOfName19.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName19.TabIndex = 15235
        '
        'lblOfValue17
        '
        Me.lblOfValue17.AutoSize = True
        Me.lblOfValue17.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue17.Location = New System.Drawing.Point(559, 83)
        Me.lblOfValue17.Name = "lblOfValue17"
        Me.lblOfValue17.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue17.TabIndex = 15234
        '
        'LbOfName17
        '
        Me.LbOfName17.AutoSize = True
        Me.LbOfName17.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName17.Location = New System.Drawing.Point(373, 83)
        Me.LbOfName17.Name = "LbOfName17"
        Me.LbOfName17.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName17.TabIndex = 15233
        '
        'lblOfValue16
        '
        Me.lblOfValue16.AutoSize = True
        Me.lblOfValue16.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue16.Location = New System.Drawing.Point(187, 83)
        Me.lblOfValue16.Name = "lblOfValue16"
        Me.lblOfValue16.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue16.TabIndex = 15232
        '
        'LbOfName16
        '
        Me.LbOfName16.AutoSize = True
        Me.LbOfName16.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName16.Location = New System.Drawing.Point(3, 83)
        Me.LbOfName16.Name = "LbOfName16"
        Me.LbOfName16.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName16.TabIndex = 15231
        '
        'lblOfValue14
        '
        Me.lblOfValue14.AutoSize = True
        Me.lblOfValue14.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue14.Location = New System.Drawing.Point(560, 67)
        Me.lblOfValue14.Name = "lblOfValue14"
        Me.lblOfValue14.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue14.TabIndex = 15230
        '
        'LbOfName14
        '
        Me.LbOfName14.AutoSize = True
        Me.LbOfName14.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName14.Location = New System.Drawing.Point(374, 67)
        Me.LbOfName14.Name = "LbOfName14"
        Me.LbOfName14.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName14.TabIndex = 15229
        '
        'lblOfValue13
        '
        Me.lblOfValue13.AutoSize = True
        Me.lblOfValue13.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue13.Location = New System.Drawing.Point(188, 67)
        Me.lblOfValue13.Name = "lblOfValue13"
        Me.lblOfValue13.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue13.TabIndex = 15228
        '
        'LbOfName13
        '
        Me.LbOfName13.AutoSize = True
        Me.LbOfName13.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName13.Location = New System.Drawing.Point(4, 67)
        Me.LbOfName13.Name = "LbOfName13"
        Me.LbOfName13.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName13.TabIndex = 15227
        '
        'lblOfValue11
        '
        Me.lblOfValue11.AutoSize = True
        Me.lblOfValue11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue11.Location = New System.Drawing.Point(560, 51)
        Me.lblOfValue11.Name = "lblOfValue11"
        Me.lblOfValue11.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue11.TabIndex = 15226
        '
        'LbOfName11
        '
        Me.LbOfName11.AutoSize = True
        Me.LbOfName11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName11.Location = New System.Drawing.Point(374, 51)
        Me.LbOfName11.Name = "LbOfName11"
        Me.LbOfName11.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName11.TabIndex = 15225
        '
        'lblOfValue10
        '
        Me.lblOfValue10.AutoSize = True
        Me.lblOfValue10.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue10.Location = New System.Drawing.Point(187, 51)
        Me.lblOfValue10.Name = "lblOfValue10"
        Me.lblOfValue10.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue10.TabIndex = 15224
        '
        'LbOfName10
        '
        Me.LbOfName10.AutoSize = True
        Me.LbOfName10.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName10.Location = New System.Drawing.Point(4, 51)
        Me.LbOfName10.Name = "LbOfName10"
        Me.LbOfName10.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName10.TabIndex = 15223
        '
        'lblOfValue8
        '
        Me.lblOfValue8.AutoSize = True
        Me.lblOfValue8.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue8.Location = New System.Drawing.Point(560, 35)
        Me.lblOfValue8.Name = "lblOfValue8"
        Me.lblOfValue8.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue8.TabIndex = 15222
        '
        'LbOfName8
        '
        Me.LbOfName8.AutoSize = True
        Me.LbOfName8.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName8.Location = New System.Drawing.Point(374, 35)
        Me.LbOfName8.Name = "LbOfName8"
        Me.LbOfName8.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName8.TabIndex = 15221
        '
        'lblOfValue7
        '
        Me.lblOfValue7.AutoSize = True
        Me.lblOfValue7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue7.Location = New System.Drawing.Point(188, 35)
        Me.lblOfValue7.Name = "lblOfValue7"
        Me.lblOfValue7.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue7.TabIndex = 15220
        '
        'LbOfName7
        '
        Me.LbOfName7.AutoSize = True
        Me.LbOfName7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName7.Location = New System.Drawing.Point(4, 35)
        Me.LbOfName7.Name = "LbOfName7"
        Me.LbOfName7.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName7.TabIndex = 15219
        '
        'lblOfValue5
        '
        Me.lblOfValue5.AutoSize = True
        Me.lblOfValue5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue5.Location = New System.Drawing.Point(560, 19)
        Me.lblOfValue5.Name = "lblOfValue5"
        Me.lblOfValue5.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue5.TabIndex = 15218
        '
        'LbOfName5
        '
        Me.LbOfName5.AutoSize = True
        Me.LbOfName5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName5.Location = New System.Drawing.Point(374, 19)
        Me.LbOfName5.Name = "LbOfName5"
        Me.LbOfName5.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName5.TabIndex = 15217
        '
        'lblOfValue4
        '
        Me.lblOfValue4.AutoSize = True
        Me.lblOfValue4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue4.Location = New System.Drawing.Point(188, 19)
        Me.lblOfValue4.Name = "lblOfValue4"
        Me.lblOfValue4.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue4.TabIndex = 15216
        '
        'lblOfValue3
        '
        Me.lblOfValue3.AutoSize = True
        Me.lblOfValue3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue3.Location = New System.Drawing.Point(921, 3)
        Me.lblOfValue3.Name = "lblOfValue3"
        Me.lblOfValue3.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue3.TabIndex = 15214
        '
        'LbOfName3
        '
        Me.LbOfName3.AutoSize = True
        Me.LbOfName3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName3.Location = New System.Drawing.Point(746, 3)
        Me.LbOfName3.Name = "LbOfName3"
        Me.LbOfName3.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName3.TabIndex = 15213
        '
        'lblOfValue2
        '
        Me.lblOfValue2.AutoSize = True
        Me.lblOfValue2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue2.Location = New System.Drawing.Point(560, 3)
        Me.lblOfValue2.Name = "lblOfValue2"
        Me.lblOfValue2.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue2.TabIndex = 15212
        '
        'LbOfName2
        '
        Me.LbOfName2.AutoSize = True
        Me.LbOfName2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbOfName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName2.Location = New System.Drawing.Point(374, 3)
        Me.LbOfName2.Name = "LbOfName2"
        Me.LbOfName2.Size = New System.Drawing.Size(0, 15)
        Me.LbOfName2.TabIndex = 15211
        '
        'lblOfValue1
        '
        Me.lblOfValue1.AutoSize = True
        Me.lblOfValue1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOfValue1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue1.Location = New System.Drawing.Point(188, 3)
        Me.lblOfValue1.Name = "lblOfValue1"
        Me.lblOfValue1.Size = New System.Drawing.Size(0, 16)
        Me.lblOfValue1.TabIndex = 15210
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 443)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1112, 157)
        Me.TabControl1.TabIndex = 15348
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TabPage2.Controls.Add(Me.MastList)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1104, 131)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Reference"
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(3, 3)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(1098, 125)
        Me.MastList.TabIndex = 15468
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'ListMaster
        '
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(116, 122)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(384, 23)
        Me.ListMaster.TabIndex = 15185
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(357, 151)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(143, 22)
        Me.txtDescription.TabIndex = 15335
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 30
        Me.txtDescription.TextPasswordChar = Nothing
        Me.txtDescription.Visible = False
        '
        'ListInstType
        '
        Me.ListInstType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListInstType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListInstType.Location = New System.Drawing.Point(116, 232)
        Me.ListInstType.Name = "ListInstType"
        Me.ListInstType.Size = New System.Drawing.Size(209, 23)
        Me.ListInstType.TabIndex = 15341
        Me.ListInstType.TextControl = ""
        Me.ListInstType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListInstType.TextListHeight = 114
        Me.ListInstType.Visible = False
        '
        'txtTranType
        '
        Me.txtTranType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTranType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTranType.Location = New System.Drawing.Point(602, 26)
        Me.txtTranType.Name = "txtTranType"
        Me.txtTranType.Size = New System.Drawing.Size(109, 23)
        Me.txtTranType.TabIndex = 3
        Me.txtTranType.Tag = ""
        Me.txtTranType.TextControl = "Regular"
        Me.txtTranType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTranType.TextListHeight = 114
        '
        'txtCurrency
        '
        Me.txtCurrency.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCurrency.ListLoadType = CybeVia.ListLoadType.Currency
        Me.txtCurrency.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCurrency.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCurrency.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCurrency.Location = New System.Drawing.Point(390, 59)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(143, 23)
        Me.txtCurrency.TabIndex = 6
        Me.txtCurrency.TextControl = ""
        Me.txtCurrency.TextListHeight = 114
        Me.txtCurrency.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCurrency.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtCurrency.Visible = False
        '
        'txtConRate
        '
        Me.txtConRate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConRate.Location = New System.Drawing.Point(612, 59)
        Me.txtConRate.Name = "txtConRate"
        Me.txtConRate.Size = New System.Drawing.Size(143, 22)
        Me.txtConRate.TabIndex = 7
        Me.txtConRate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConRate.TextControl = "0.00"
        Me.txtConRate.TextDecimalLen = 6
        Me.txtConRate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConRate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConRate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConRate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConRate.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtConRate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConRate.TextMaxLength = 0
        Me.txtConRate.TextPasswordChar = Nothing
        Me.txtConRate.Visible = False
        '
        'txtPDCDate
        '
        Me.txtPDCDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPDCDate.Location = New System.Drawing.Point(796, 26)
        Me.txtPDCDate.Name = "txtPDCDate"
        Me.txtPDCDate.Size = New System.Drawing.Size(101, 25)
        Me.txtPDCDate.TabIndex = 4
        Me.txtPDCDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPDCDate.TextControl = "04-01-2018"
        Me.txtPDCDate.TextDecimalLen = 2
        Me.txtPDCDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPDCDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPDCDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPDCDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPDCDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtPDCDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPDCDate.TextMaxLength = 0
        Me.txtPDCDate.TextPasswordChar = Nothing
        Me.txtPDCDate.Visible = False
        '
        'txtGSTNature
        '
        Me.txtGSTNature.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGSTNature.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGSTNature.Location = New System.Drawing.Point(108, 59)
        Me.txtGSTNature.Name = "txtGSTNature"
        Me.txtGSTNature.Size = New System.Drawing.Size(209, 23)
        Me.txtGSTNature.TabIndex = 5
        Me.txtGSTNature.TextControl = "Not Applicable"
        Me.txtGSTNature.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGSTNature.TextListHeight = 114
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(12, 88)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(752, 250)
        Me.KpGridV1.TabIndex = 8
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(108, 28)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 0
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "04-01-2018"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(310, 28)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(179, 25)
        Me.txtVchNo.TabIndex = 2
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 25
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(-3, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15159
        Me.KpBackScreen1.TabStop = False
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(442, 226)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(164, 29)
        Me.lblCancel.TabIndex = 15382
        Me.lblCancel.Text = "CANCELLED"
        Me.lblCancel.Visible = False
        '
        'ListDC
        '
        Me.ListDC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListDC.Location = New System.Drawing.Point(324, 277)
        Me.ListDC.Name = "ListDC"
        Me.ListDC.Size = New System.Drawing.Size(66, 23)
        Me.ListDC.TabIndex = 15383
        Me.ListDC.TextControl = ""
        Me.ListDC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListDC.TextListHeight = 114
        Me.ListDC.Visible = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(14, 610)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(917, 16)
        Me.LblCheckListDetail.TabIndex = 15384
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'FrmReceiptVch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1155, 729)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.ListDC)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.ListInstType)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtTranType)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.txtConRate)
        Me.Controls.Add(Me.lblConRate)
        Me.Controls.Add(Me.lblCurrency)
        Me.Controls.Add(Me.txtPDCDate)
        Me.Controls.Add(Me.lblPdcDate)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtGSTNature)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblCurBalance)
        Me.Controls.Add(Me.lblDebitAmt)
        Me.Controls.Add(Me.lblCreditAmt)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmReceiptVch"
        Me.ShowInTaskbar = False
        Me.Text = "FrmReceiptVch"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
