<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillByBillRef3
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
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
        Me.txtDC = New CybeVia.KPListDefault()
        Me.txtNarration = New CybeVia.KPTextBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.txtReference = New CybeVia.KPTextBox()
        Me.ListMethod = New CybeVia.KPListDefault()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtCreditDays = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDefReferences = New System.Windows.Forms.Button()
        Me.txtDate = New CybeVia.KPTextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(579, 297)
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
        Me.lblCrDaySale.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDaySale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDaySale.ForeColor = System.Drawing.Color.Purple
        Me.lblCrDaySale.Location = New System.Drawing.Point(649, 50)
        Me.lblCrDaySale.Name = "lblCrDaySale"
        Me.lblCrDaySale.Size = New System.Drawing.Size(181, 36)
        Me.lblCrDaySale.TabIndex = 15190
        Me.lblCrDaySale.Text = "Credit Days applied for this invoice"
        Me.lblCrDaySale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.cmdSave.Location = New System.Drawing.Point(420, 297)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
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
        Me.txtDC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDC.Location = New System.Drawing.Point(211, 133)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.Size = New System.Drawing.Size(78, 24)
        Me.txtDC.TabIndex = 15364
        Me.txtDC.TextControl = "D"
        Me.txtDC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDC.TextListHeight = 114
        Me.txtDC.Visible = False
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(689, 182)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(153, 22)
        Me.txtNarration.TabIndex = 15359
        Me.txtNarration.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration.TextControl = ""
        Me.txtNarration.TextDecimalLen = 2
        Me.txtNarration.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtNarration.TextLocked = CybeVia.TextLocked.LockFalse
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
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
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
        Me.txtReference.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtReference.TextControl = ""
        Me.txtReference.TextDecimalLen = 2
        Me.txtReference.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtReference.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtReference.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtReference.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtReference.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtReference.TextMaxLength = 20
        Me.txtReference.TextPasswordChar = Nothing
        Me.txtReference.Visible = False
        '
        'ListMethod
        '
        Me.ListMethod.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMethod.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListMethod.Location = New System.Drawing.Point(211, 101)
        Me.ListMethod.Name = "ListMethod"
        Me.ListMethod.Size = New System.Drawing.Size(209, 26)
        Me.ListMethod.TabIndex = 15193
        Me.ListMethod.TextControl = ""
        Me.ListMethod.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListMethod.TextListHeight = 114
        Me.ListMethod.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.ListBinMC_CodeAllocate = 201
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.RefGrp
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(495, 92)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(215, 23)
        Me.ListMaster.TabIndex = 15192
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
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
        'txtCreditDays
        '
        Me.txtCreditDays.Location = New System.Drawing.Point(836, 64)
        Me.txtCreditDays.Name = "txtCreditDays"
        Me.txtCreditDays.Size = New System.Drawing.Size(40, 22)
        Me.txtCreditDays.TabIndex = 2
        Me.txtCreditDays.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCreditDays.TextControl = "0"
        Me.txtCreditDays.TextDecimalLen = 2
        Me.txtCreditDays.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCreditDays.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCreditDays.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCreditDays.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCreditDays.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCreditDays.TextMaxLength = 0
        Me.txtCreditDays.TextPasswordChar = Nothing
        Me.txtCreditDays.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 339)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1386, 16)
        Me.Label1.TabIndex = 15365
        Me.Label1.Text = "F2>>Save   Esc>>Quit   F5>>Change Credit Days"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDefReferences
        '
        Me.cmdDefReferences.Location = New System.Drawing.Point(20, 294)
        Me.cmdDefReferences.Name = "cmdDefReferences"
        Me.cmdDefReferences.Size = New System.Drawing.Size(188, 23)
        Me.cmdDefReferences.TabIndex = 15366
        Me.cmdDefReferences.Text = "Create Default References"
        Me.cmdDefReferences.UseVisualStyleBackColor = True
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(723, 133)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(153, 22)
        Me.txtDate.TabIndex = 15367
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "22-07-2019"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 20
        Me.txtDate.TextPasswordChar = Nothing
        Me.txtDate.Visible = False
        '
        'frmBillByBillRef3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1386, 355)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.cmdDefReferences)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCreditDays)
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
        Me.Name = "frmBillByBillRef3"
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
    Friend WithEvents ListMethod As CybeVia.KPListDefault
    Friend WithEvents ListMaster As CybeVia.KPListBox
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
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtReference As CybeVia.KPTextBox
    Friend WithEvents txtNarration As CybeVia.KPTextBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents txtDC As CybeVia.KPListDefault
    Friend WithEvents txtCreditDays As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDefReferences As System.Windows.Forms.Button
    Friend WithEvents txtDate As CybeVia.KPTextBox
End Class
