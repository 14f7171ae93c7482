<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillByBillRef2
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.lblCrDayPur = New System.Windows.Forms.Label()
        Me.lblCrDaySale = New System.Windows.Forms.Label()
        Me.lblCrDr_Nature = New System.Windows.Forms.Label()
        Me.lblCrDr_Amt = New System.Windows.Forms.Label()
        Me.lblOnAccount = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtDC = New KPListDefault()
        Me.txtNarration = New KPTextBox()
        Me.txtNumber = New KPTextBox()
        Me.txtReference = New KPTextBox()
        Me.ListMethod = New KPListDefault()
        Me.ListMaster = New KPListBox()
        Me.KpGridW1 = New KPGridW()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(38, 297)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(142, 20)
        Me.TextBox1.TabIndex = 15196
        Me.TextBox1.Visible = False
        '
        'RefList
        '
        Me.RefList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.FormattingEnabled = True
        Me.RefList.ItemHeight = 16
        Me.RefList.Location = New System.Drawing.Point(368, 164)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(145, 84)
        Me.RefList.TabIndex = 15195
        Me.RefList.Visible = False
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(368, 143)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 15194
        Me.txtRefList.Visible = False
        '
        'lblCrDayPur
        '
        Me.lblCrDayPur.AutoSize = True
        Me.lblCrDayPur.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDayPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDayPur.ForeColor = System.Drawing.Color.Purple
        Me.lblCrDayPur.Location = New System.Drawing.Point(17, 65)
        Me.lblCrDayPur.Name = "lblCrDayPur"
        Me.lblCrDayPur.Size = New System.Drawing.Size(128, 16)
        Me.lblCrDayPur.TabIndex = 15191
        Me.lblCrDayPur.Text = "Credit Days Pur : "
        Me.lblCrDayPur.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCrDayPur.Visible = False
        '
        'lblCrDaySale
        '
        Me.lblCrDaySale.AutoSize = True
        Me.lblCrDaySale.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDaySale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDaySale.ForeColor = System.Drawing.Color.Purple
        Me.lblCrDaySale.Location = New System.Drawing.Point(17, 43)
        Me.lblCrDaySale.Name = "lblCrDaySale"
        Me.lblCrDaySale.Size = New System.Drawing.Size(137, 16)
        Me.lblCrDaySale.TabIndex = 15190
        Me.lblCrDaySale.Text = "Credit Days Sale : "
        Me.lblCrDaySale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCrDaySale.Visible = False
        '
        'lblCrDr_Nature
        '
        Me.lblCrDr_Nature.AutoSize = True
        Me.lblCrDr_Nature.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Nature.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Nature.Location = New System.Drawing.Point(459, 251)
        Me.lblCrDr_Nature.Name = "lblCrDr_Nature"
        Me.lblCrDr_Nature.Size = New System.Drawing.Size(24, 16)
        Me.lblCrDr_Nature.TabIndex = 15189
        Me.lblCrDr_Nature.Text = "Dr"
        Me.lblCrDr_Nature.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrDr_Amt
        '
        Me.lblCrDr_Amt.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Amt.Location = New System.Drawing.Point(384, 250)
        Me.lblCrDr_Amt.Name = "lblCrDr_Amt"
        Me.lblCrDr_Amt.Size = New System.Drawing.Size(36, 16)
        Me.lblCrDr_Amt.TabIndex = 15188
        Me.lblCrDr_Amt.Text = "0.00"
        Me.lblCrDr_Amt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOnAccount
        '
        Me.lblOnAccount.AutoSize = True
        Me.lblOnAccount.ForeColor = System.Drawing.Color.Purple
        Me.lblOnAccount.Location = New System.Drawing.Point(39, 253)
        Me.lblOnAccount.Name = "lblOnAccount"
        Me.lblOnAccount.Size = New System.Drawing.Size(79, 13)
        Me.lblOnAccount.TabIndex = 15187
        Me.lblOnAccount.Text = "( On Account : "
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(11, 61)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(931, 25)
        Me.lblAmount.TabIndex = 15186
        Me.lblAmount.Text = "Amount : "
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(11, 34)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(931, 27)
        Me.lblAccount.TabIndex = 15185
        Me.lblAccount.Text = "Account : "
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1368, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15184
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(10, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 16)
        Me.Label3.TabIndex = 15183
        Me.Label3.Text = "Bill By Bill Adjustment of Amount"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(420, 310)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15180
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Location = New System.Drawing.Point(0, -1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1386, 22)
        Me.lblTitle.TabIndex = 15182
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(20, 269)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15197
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1386, 355)
        Me.PictureBox1.TabIndex = 15198
        Me.PictureBox1.TabStop = False
        '
        'txtDC
        '
        Me.txtDC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDC.ListLoadType = ListLoadType.AccCategory
        Me.txtDC.Location = New System.Drawing.Point(211, 133)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.Size = New System.Drawing.Size(78, 24)
        Me.txtDC.TabIndex = 15364
        Me.txtDC.TextControl = "D"
        Me.txtDC.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtDC.TextListHeight = 114
        Me.txtDC.Visible = False
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(689, 182)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(153, 22)
        Me.txtNarration.TabIndex = 15359
        Me.txtNarration.TextControl = ""
        Me.txtNarration.TextDecimalLen = 2
        Me.txtNarration.TextListLocked = TextListLocked.LockFalse
        Me.txtNarration.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration.TextLoadType = TextLoadType.NormalCase
        Me.txtNarration.TextLocked = TextLocked.LockFalse
        Me.txtNarration.TextMaxLength = 20
        Me.txtNarration.TextPasswordChar = Nothing
        Me.txtNarration.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(515, 182)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 15360
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextListLocked = TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadType = TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(545, 142)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(153, 22)
        Me.txtReference.TabIndex = 15200
        Me.txtReference.TextControl = ""
        Me.txtReference.TextDecimalLen = 2
        Me.txtReference.TextListLocked = TextListLocked.LockFalse
        Me.txtReference.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtReference.TextLoadType = TextLoadType.NormalCase
        Me.txtReference.TextLocked = TextLocked.LockFalse
        Me.txtReference.TextMaxLength = 20
        Me.txtReference.TextPasswordChar = Nothing
        Me.txtReference.Visible = False
        '
        'ListMethod
        '
        Me.ListMethod.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMethod.ListLoadType = ListLoadType.AccCategory
        Me.ListMethod.Location = New System.Drawing.Point(211, 101)
        Me.ListMethod.Name = "ListMethod"
        Me.ListMethod.Size = New System.Drawing.Size(209, 26)
        Me.ListMethod.TabIndex = 15193
        Me.ListMethod.TextControl = ""
        Me.ListMethod.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListMethod.TextListHeight = 114
        Me.ListMethod.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.ListLoadType = ListLoadType.RefGrp
        Me.ListMaster.ListTextCategoryType = TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(495, 92)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(215, 23)
        Me.ListMaster.TabIndex = 15192
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = TextListLocked.LockFalse
        Me.ListMaster.TextListValid = TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(20, 89)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1354, 161)
        Me.KpGridW1.TabIndex = 0
        '
        'frmBillByBillRef2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1386, 355)
        Me.Controls.Add(Me.txtDC)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtReference)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.ListMethod)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.lblCrDayPur)
        Me.Controls.Add(Me.lblCrDaySale)
        Me.Controls.Add(Me.lblCrDr_Nature)
        Me.Controls.Add(Me.lblCrDr_Amt)
        Me.Controls.Add(Me.lblOnAccount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmBillByBillRef2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmBillByBillRef"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents RefList As System.Windows.Forms.ListBox
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents ListMethod As KPListDefault
    Friend WithEvents ListMaster As KPListBox
    Friend WithEvents lblCrDayPur As System.Windows.Forms.Label
    Friend WithEvents lblCrDaySale As System.Windows.Forms.Label
    Friend WithEvents lblCrDr_Nature As System.Windows.Forms.Label
    Friend WithEvents lblCrDr_Amt As System.Windows.Forms.Label
    Friend WithEvents lblOnAccount As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtReference As KPTextBox
    Friend WithEvents txtNarration As KPTextBox
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents txtDC As KPListDefault
End Class
