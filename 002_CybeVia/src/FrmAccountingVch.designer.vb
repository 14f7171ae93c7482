Partial Class FrmAccountingVch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LbOfName4 = New System.Windows.Forms.Label()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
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
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.MastList = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNarration1 = New CybeVia.KPTextBox()
        Me.txtNarration2 = New CybeVia.KPTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblConRate = New System.Windows.Forms.Label()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblCurBalance = New System.Windows.Forms.Label()
        Me.lblDebitAmt = New System.Windows.Forms.Label()
        Me.lblCreditAmt = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPdcDate = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.txtDateNepali = New CybeVia.KPDate()
        Me.txtTranType = New CybeVia.KPListDefault()
        Me.txtPDCDate = New CybeVia.KPTextBox()
        Me.txtVchNo = New CybeVia.KPTextBox()
        Me.txtCurrency = New CybeVia.KPListBox()
        Me.txtGSTNature = New CybeVia.KPListDefault()
        Me.txtConRate = New CybeVia.KPTextBox()
        Me.lstDC = New CybeVia.KPListDefault()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.ListInstType = New CybeVia.KPListDefault()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LbOfName4
        '
        Me.LbOfName4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName4.Location = New System.Drawing.Point(4, 19)
        Me.LbOfName4.Name = "LbOfName4"
        Me.LbOfName4.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName4.TabIndex = 15250
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(8, 612)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(813, 16)
        Me.LblCheckListDetail.TabIndex = 15411
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'lblCancel
        '
        Me.lblCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(201, 163)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(250, 50)
        Me.lblCancel.TabIndex = 15410
        Me.lblCancel.Text = "Cancelled Voucher."
        Me.lblCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCancel.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(11, 444)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1112, 157)
        Me.TabControl1.TabIndex = 15409
        Me.TabControl1.TabStop = False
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
        'LbOfName1
        '
        Me.LbOfName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName1.Location = New System.Drawing.Point(4, 3)
        Me.LbOfName1.Name = "LbOfName1"
        Me.LbOfName1.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName1.TabIndex = 15249
        '
        'lblOfValue18
        '
        Me.lblOfValue18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue18.Location = New System.Drawing.Point(920, 83)
        Me.lblOfValue18.Name = "lblOfValue18"
        Me.lblOfValue18.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue18.TabIndex = 15248
        '
        'LbOfName18
        '
        Me.LbOfName18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName18.Location = New System.Drawing.Point(745, 83)
        Me.LbOfName18.Name = "LbOfName18"
        Me.LbOfName18.Size = New System.Drawing.Size(170, 16)
        Me.LbOfName18.TabIndex = 15247
        '
        'lblOfValue15
        '
        Me.lblOfValue15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue15.Location = New System.Drawing.Point(920, 67)
        Me.lblOfValue15.Name = "lblOfValue15"
        Me.lblOfValue15.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue15.TabIndex = 15246
        '
        'LbOfName15
        '
        Me.LbOfName15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName15.Location = New System.Drawing.Point(745, 67)
        Me.LbOfName15.Name = "LbOfName15"
        Me.LbOfName15.Size = New System.Drawing.Size(170, 16)
        Me.LbOfName15.TabIndex = 15245
        '
        'lblOfValue12
        '
        Me.lblOfValue12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue12.Location = New System.Drawing.Point(921, 51)
        Me.lblOfValue12.Name = "lblOfValue12"
        Me.lblOfValue12.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue12.TabIndex = 15244
        '
        'LbOfName12
        '
        Me.LbOfName12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName12.Location = New System.Drawing.Point(746, 51)
        Me.LbOfName12.Name = "LbOfName12"
        Me.LbOfName12.Size = New System.Drawing.Size(170, 16)
        Me.LbOfName12.TabIndex = 15243
        '
        'lblOfValue9
        '
        Me.lblOfValue9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue9.Location = New System.Drawing.Point(921, 35)
        Me.lblOfValue9.Name = "lblOfValue9"
        Me.lblOfValue9.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue9.TabIndex = 15242
        '
        'LbOfName9
        '
        Me.LbOfName9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName9.Location = New System.Drawing.Point(746, 35)
        Me.LbOfName9.Name = "LbOfName9"
        Me.LbOfName9.Size = New System.Drawing.Size(170, 16)
        Me.LbOfName9.TabIndex = 15241
        '
        'lblOfValue6
        '
        Me.lblOfValue6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue6.Location = New System.Drawing.Point(921, 19)
        Me.lblOfValue6.Name = "lblOfValue6"
        Me.lblOfValue6.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue6.TabIndex = 15240
        '
        'LbOfName6
        '
        Me.LbOfName6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName6.Location = New System.Drawing.Point(746, 19)
        Me.LbOfName6.Name = "LbOfName6"
        Me.LbOfName6.Size = New System.Drawing.Size(170, 16)
        Me.LbOfName6.TabIndex = 15239
        '
        'lblOfValue20
        '
        Me.lblOfValue20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue20.Location = New System.Drawing.Point(559, 99)
        Me.lblOfValue20.Name = "lblOfValue20"
        Me.lblOfValue20.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue20.TabIndex = 15238
        '
        'LbOfName20
        '
        Me.LbOfName20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName20.Location = New System.Drawing.Point(373, 99)
        Me.LbOfName20.Name = "LbOfName20"
        Me.LbOfName20.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName20.TabIndex = 15237
        '
        'lblOfValue19
        '
        Me.lblOfValue19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue19.Location = New System.Drawing.Point(187, 99)
        Me.lblOfValue19.Name = "lblOfValue19"
        Me.lblOfValue19.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue19.TabIndex = 15236
        '
        'LbOfName19
        '
        Me.LbOfName19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName19.Location = New System.Drawing.Point(3, 99)
        Me.LbOfName19.Name = "LbOfName19"
        Me.LbOfName19.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName19.TabIndex = 15235
        '
        'lblOfValue17
        '
        Me.lblOfValue17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue17.Location = New System.Drawing.Point(559, 83)
        Me.lblOfValue17.Name = "lblOfValue17"
        Me.lblOfValue17.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue17.TabIndex = 15234
        '
        'LbOfName17
        '
        Me.LbOfName17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName17.Location = New System.Drawing.Point(373, 83)
        Me.LbOfName17.Name = "LbOfName17"
        Me.LbOfName17.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName17.TabIndex = 15233
        '
        'lblOfValue16
        '
        Me.lblOfValue16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue16.Location = New System.Drawing.Point(187, 83)
        Me.lblOfValue16.Name = "lblOfValue16"
        Me.lblOfValue16.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue16.TabIndex = 15232
        '
        'LbOfName16
        '
        Me.LbOfName16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName16.Location = New System.Drawing.Point(3, 83)
        Me.LbOfName16.Name = "LbOfName16"
        Me.LbOfName16.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName16.TabIndex = 15231
        '
        'lblOfValue14
        '
        Me.lblOfValue14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue14.Location = New System.Drawing.Point(560, 67)
        Me.lblOfValue14.Name = "lblOfValue14"
        Me.lblOfValue14.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue14.TabIndex = 15230
        '
        'LbOfName14
        '
        Me.LbOfName14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName14.Location = New System.Drawing.Point(374, 67)
        Me.LbOfName14.Name = "LbOfName14"
        Me.LbOfName14.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName14.TabIndex = 15229
        '
        'lblOfValue13
        '
        Me.lblOfValue13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue13.Location = New System.Drawing.Point(188, 67)
        Me.lblOfValue13.Name = "lblOfValue13"
        Me.lblOfValue13.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue13.TabIndex = 15228
        '
        'LbOfName13
        '
        Me.LbOfName13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName13.Location = New System.Drawing.Point(4, 67)
        Me.LbOfName13.Name = "LbOfName13"
        Me.LbOfName13.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName13.TabIndex = 15227
        '
        'lblOfValue11
        '
        Me.lblOfValue11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue11.Location = New System.Drawing.Point(560, 51)
        Me.lblOfValue11.Name = "lblOfValue11"
        Me.lblOfValue11.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue11.TabIndex = 15226
        '
        'LbOfName11
        '
        Me.LbOfName11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName11.Location = New System.Drawing.Point(374, 51)
        Me.LbOfName11.Name = "LbOfName11"
        Me.LbOfName11.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName11.TabIndex = 15225
        '
        'lblOfValue10
        '
        Me.lblOfValue10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue10.Location = New System.Drawing.Point(188, 51)
        Me.lblOfValue10.Name = "lblOfValue10"
        Me.lblOfValue10.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue10.TabIndex = 15224
        '
        'LbOfName10
        '
        Me.LbOfName10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName10.Location = New System.Drawing.Point(4, 51)
        Me.LbOfName10.Name = "LbOfName10"
        Me.LbOfName10.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName10.TabIndex = 15223
        '
        'lblOfValue8
        '
        Me.lblOfValue8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue8.Location = New System.Drawing.Point(560, 35)
        Me.lblOfValue8.Name = "lblOfValue8"
        Me.lblOfValue8.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue8.TabIndex = 15222
        '
        'LbOfName8
        '
        Me.LbOfName8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName8.Location = New System.Drawing.Point(374, 35)
        Me.LbOfName8.Name = "LbOfName8"
        Me.LbOfName8.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName8.TabIndex = 15221
        '
        'lblOfValue7
        '
        Me.lblOfValue7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue7.Location = New System.Drawing.Point(188, 35)
        Me.lblOfValue7.Name = "lblOfValue7"
        Me.lblOfValue7.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue7.TabIndex = 15220
        '
        'LbOfName7
        '
        Me.LbOfName7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName7.Location = New System.Drawing.Point(4, 35)
        Me.LbOfName7.Name = "LbOfName7"
        Me.LbOfName7.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName7.TabIndex = 15219
        '
        'lblOfValue5
        '
        Me.lblOfValue5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue5.Location = New System.Drawing.Point(560, 19)
        Me.lblOfValue5.Name = "lblOfValue5"
        Me.lblOfValue5.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue5.TabIndex = 15218
        '
        'LbOfName5
        '
        Me.LbOfName5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName5.Location = New System.Drawing.Point(374, 19)
        Me.LbOfName5.Name = "LbOfName5"
        Me.LbOfName5.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName5.TabIndex = 15217
        '
        'lblOfValue4
        '
        Me.lblOfValue4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue4.Location = New System.Drawing.Point(188, 19)
        Me.lblOfValue4.Name = "lblOfValue4"
        Me.lblOfValue4.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue4.TabIndex = 15216
        '
        'lblOfValue3
        '
        Me.lblOfValue3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue3.Location = New System.Drawing.Point(921, 3)
        Me.lblOfValue3.Name = "lblOfValue3"
        Me.lblOfValue3.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue3.TabIndex = 15214
        '
        'LbOfName3
        '
        Me.LbOfName3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName3.Location = New System.Drawing.Point(746, 3)
        Me.LbOfName3.Name = "LbOfName3"
        Me.LbOfName3.Size = New System.Drawing.Size(170, 16)
        Me.LbOfName3.TabIndex = 15213
        '
        'lblOfValue2
        '
        Me.lblOfValue2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue2.Location = New System.Drawing.Point(560, 3)
        Me.lblOfValue2.Name = "lblOfValue2"
        Me.lblOfValue2.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue2.TabIndex = 15212
        '
        'LbOfName2
        '
        Me.LbOfName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbOfName2.Location = New System.Drawing.Point(374, 3)
        Me.LbOfName2.Name = "LbOfName2"
        Me.LbOfName2.Size = New System.Drawing.Size(180, 16)
        Me.LbOfName2.TabIndex = 15211
        '
        'lblOfValue1
        '
        Me.lblOfValue1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfValue1.Location = New System.Drawing.Point(188, 3)
        Me.lblOfValue1.Name = "lblOfValue1"
        Me.lblOfValue1.Size = New System.Drawing.Size(180, 16)
        Me.lblOfValue1.TabIndex = 15210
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
        Me.MastList.TabIndex = 15470
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.txtNarration1)
        Me.GroupBox1.Controls.Add(Me.txtNarration2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 360)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1118, 78)
        Me.GroupBox1.TabIndex = 15408
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Long Narration"
        '
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration1.Location = New System.Drawing.Point(91, 16)
        Me.txtNarration1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(1021, 25)
        Me.txtNarration1.TabIndex = 8
        Me.txtNarration1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration1.TextControl = ""
        Me.txtNarration1.TextDecimalLen = 2
        Me.txtNarration1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNarration1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration1.TextMaxLength = 80
        Me.txtNarration1.TextPasswordChar = Nothing
        '
        'txtNarration2
        '
        Me.txtNarration2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration2.Location = New System.Drawing.Point(91, 47)
        Me.txtNarration2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(1021, 25)
        Me.txtNarration2.TabIndex = 9
        Me.txtNarration2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration2.TextControl = ""
        Me.txtNarration2.TextDecimalLen = 2
        Me.txtNarration2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNarration2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration2.TextMaxLength = 80
        Me.txtNarration2.TextPasswordChar = Nothing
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
        'lblConRate
        '
        Me.lblConRate.AutoSize = True
        Me.lblConRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConRate.Location = New System.Drawing.Point(670, 59)
        Me.lblConRate.Name = "lblConRate"
        Me.lblConRate.Size = New System.Drawing.Size(67, 16)
        Me.lblConRate.TabIndex = 15407
        Me.lblConRate.Text = "Con. Rate"
        Me.lblConRate.Visible = False
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrency.Location = New System.Drawing.Point(480, 59)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(61, 16)
        Me.lblCurrency.TabIndex = 15406
        Me.lblCurrency.Text = "Currency"
        Me.lblCurrency.Visible = False
        '
        'BtnDelete
        '
        Me.BtnDelete.Location = New System.Drawing.Point(827, 609)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(93, 23)
        Me.BtnDelete.TabIndex = 15405
        Me.BtnDelete.Text = "Delete"
        Me.BtnDelete.UseVisualStyleBackColor = True
        Me.BtnDelete.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(926, 607)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1025, 607)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 11
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblCurBalance
        '
        Me.lblCurBalance.AutoSize = True
        Me.lblCurBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblCurBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurBalance.ForeColor = System.Drawing.Color.Magenta
        Me.lblCurBalance.Location = New System.Drawing.Point(14, 341)
        Me.lblCurBalance.Name = "lblCurBalance"
        Me.lblCurBalance.Size = New System.Drawing.Size(138, 16)
        Me.lblCurBalance.TabIndex = 15404
        Me.lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblCurBalance.Visible = False
        '
        'lblDebitAmt
        '
        Me.lblDebitAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebitAmt.Location = New System.Drawing.Point(468, 343)
        Me.lblDebitAmt.Name = "lblDebitAmt"
        Me.lblDebitAmt.Size = New System.Drawing.Size(32, 13)
        Me.lblDebitAmt.TabIndex = 15403
        Me.lblDebitAmt.Text = "0.00"
        Me.lblDebitAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCreditAmt
        '
        Me.lblCreditAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditAmt.Location = New System.Drawing.Point(529, 343)
        Me.lblCreditAmt.Name = "lblCreditAmt"
        Me.lblCreditAmt.Size = New System.Drawing.Size(32, 13)
        Me.lblCreditAmt.TabIndex = 15402
        Me.lblCreditAmt.Text = "0.00"
        Me.lblCreditAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 16)
        Me.Label5.TabIndex = 15401
        Me.Label5.Text = "GST Nature"
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(215, 31)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15400
        Me.lblVchno.Text = "Vch No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15399
        Me.Label2.Text = "Date"
        '
        'lblPdcDate
        '
        Me.lblPdcDate.AutoSize = True
        Me.lblPdcDate.Enabled = False
        Me.lblPdcDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPdcDate.Location = New System.Drawing.Point(670, 31)
        Me.lblPdcDate.Name = "lblPdcDate"
        Me.lblPdcDate.Size = New System.Drawing.Size(68, 16)
        Me.lblPdcDate.TabIndex = 15415
        Me.lblPdcDate.Text = "PDC Date"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(480, 31)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(40, 16)
        Me.lblType.TabIndex = 15414
        Me.lblType.Text = "Type"
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(99, 28)
        Me.txtDateNepali.Name = "txtDateNepali"
        Me.txtDateNepali.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDateNepali.NepaliDateText = "18-12-2079"
        Me.txtDateNepali.NepaliDay = CType(19, Long)
        Me.txtDateNepali.NepaliMonth = CType(12, Long)
        Me.txtDateNepali.NepaliYear = CType(2076, Long)
        Me.txtDateNepali.RomanDateText = "01-04-2020"
        Me.txtDateNepali.RomanDay = CType(1, Long)
        Me.txtDateNepali.RomanMonth = CType(4, Long)
        Me.txtDateNepali.RomanYear = CType(2020, Long)
        Me.txtDateNepali.Size = New System.Drawing.Size(101, 23)
        Me.txtDateNepali.TabIndex = 0
        Me.txtDateNepali.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtDateNepali.TextControl = "01-04-2020"
        Me.txtDateNepali.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtDateNepali.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtDateNepali.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtDateNepali.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.txtDateNepali.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'txtTranType
        '
        Me.txtTranType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTranType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTranType.Location = New System.Drawing.Point(550, 28)
        Me.txtTranType.Name = "txtTranType"
        Me.txtTranType.Size = New System.Drawing.Size(109, 22)
        Me.txtTranType.TabIndex = 2
        Me.txtTranType.Tag = ""
        Me.txtTranType.TextControl = "Regular"
        Me.txtTranType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTranType.TextListHeight = 114
        '
        'txtPDCDate
        '
        Me.txtPDCDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPDCDate.Location = New System.Drawing.Point(760, 28)
        Me.txtPDCDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPDCDate.Name = "txtPDCDate"
        Me.txtPDCDate.Size = New System.Drawing.Size(101, 22)
        Me.txtPDCDate.TabIndex = 3
        Me.txtPDCDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPDCDate.TextControl = "04-01-2018"
        Me.txtPDCDate.TextDecimalLen = 2
        Me.txtPDCDate.TextFromGrid = CybeVia.TextFromGrid.NormalText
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
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(282, 28)
        Me.txtVchNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(179, 22)
        Me.txtVchNo.TabIndex = 1
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 25
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'txtCurrency
        '
        Me.txtCurrency.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtCurrency.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCurrency.ListLoadType = CybeVia.ListLoadType.Currency
        Me.txtCurrency.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCurrency.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCurrency.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCurrency.Location = New System.Drawing.Point(550, 56)
        Me.txtCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(109, 22)
        Me.txtCurrency.TabIndex = 5
        Me.txtCurrency.TextControl = ""
        Me.txtCurrency.TextGridListName = ""
        Me.txtCurrency.TextListBefore = ""
        Me.txtCurrency.TextListHeight = 114
        Me.txtCurrency.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCurrency.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtCurrency.Visible = False
        '
        'txtGSTNature
        '
        Me.txtGSTNature.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGSTNature.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGSTNature.Location = New System.Drawing.Point(99, 56)
        Me.txtGSTNature.Name = "txtGSTNature"
        Me.txtGSTNature.Size = New System.Drawing.Size(362, 22)
        Me.txtGSTNature.TabIndex = 4
        Me.txtGSTNature.TextControl = "Not Applicable/Non-GST"
        Me.txtGSTNature.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGSTNature.TextListHeight = 114
        '
        'txtConRate
        '
        Me.txtConRate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConRate.Location = New System.Drawing.Point(760, 56)
        Me.txtConRate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtConRate.Name = "txtConRate"
        Me.txtConRate.Size = New System.Drawing.Size(143, 22)
        Me.txtConRate.TabIndex = 6
        Me.txtConRate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConRate.TextControl = "0.00"
        Me.txtConRate.TextDecimalLen = 6
        Me.txtConRate.TextFromGrid = CybeVia.TextFromGrid.NormalText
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
        'lstDC
        '
        Me.lstDC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.lstDC.Location = New System.Drawing.Point(595, 138)
        Me.lstDC.Name = "lstDC"
        Me.lstDC.Size = New System.Drawing.Size(95, 24)
        Me.lstDC.TabIndex = 7
        Me.lstDC.TextControl = ""
        Me.lstDC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.lstDC.TextListHeight = 114
        Me.lstDC.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(205, 137)
        Me.ListMaster.Margin = New System.Windows.Forms.Padding(4)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(384, 23)
        Me.ListMaster.TabIndex = 7
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'ListInstType
        '
        Me.ListInstType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListInstType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListInstType.Location = New System.Drawing.Point(503, 109)
        Me.ListInstType.Name = "ListInstType"
        Me.ListInstType.Size = New System.Drawing.Size(209, 23)
        Me.ListInstType.TabIndex = 7
        Me.ListInstType.TextControl = ""
        Me.ListInstType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListInstType.TextListHeight = 114
        Me.ListInstType.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(354, 109)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(143, 22)
        Me.txtDescription.TabIndex = 7
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextFromGrid = CybeVia.TextFromGrid.GridText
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
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(205, 109)
        Me.txtNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 7
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = "0.00"
        Me.txtNumber.TextDecimalLen = 6
        Me.txtNumber.TextFromGrid = CybeVia.TextFromGrid.GridText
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
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 88)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(865, 250)
        Me.KpGridW1.TabIndex = 7
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15353
        Me.KpBackScreen1.TabStop = False
        '
        'FrmAccountingVch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1244, 640)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.txtTranType)
        Me.Controls.Add(Me.txtPDCDate)
        Me.Controls.Add(Me.lblPdcDate)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtGSTNature)
        Me.Controls.Add(Me.txtConRate)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.lstDC)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.ListInstType)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblConRate)
        Me.Controls.Add(Me.lblCurrency)
        Me.Controls.Add(Me.BtnDelete)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblCurBalance)
        Me.Controls.Add(Me.lblDebitAmt)
        Me.Controls.Add(Me.lblCreditAmt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmAccountingVch"
        Me.ShowInTaskbar = False
        Me.Text = "FrmAccountingVch"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
