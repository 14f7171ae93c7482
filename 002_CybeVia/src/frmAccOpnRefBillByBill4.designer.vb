<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccOpnRefBillByBill4
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtNarration = New CybeVia.KPTextBox()
        Me.ListMasterSaleman = New CybeVia.KPListBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.txtReference = New CybeVia.KPTextBox()
        Me.ListMasterCurr = New CybeVia.KPListBox()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtDC = New CybeVia.KPListDefault()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDateNepali = New CybeVia.KPDate()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCrDayPur
        '
        Me.lblCrDayPur.AutoSize = True
        Me.lblCrDayPur.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDayPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDayPur.ForeColor = System.Drawing.Color.Purple
        Me.lblCrDayPur.Location = New System.Drawing.Point(30, 55)
        Me.lblCrDayPur.Name = "lblCrDayPur"
        Me.lblCrDayPur.Size = New System.Drawing.Size(128, 16)
        Me.lblCrDayPur.TabIndex = 15191
        Me.lblCrDayPur.Text = "Credit Days Pur : "
        Me.lblCrDayPur.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrDaySale
        '
        Me.lblCrDaySale.AutoSize = True
        Me.lblCrDaySale.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDaySale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDaySale.ForeColor = System.Drawing.Color.Purple
        Me.lblCrDaySale.Location = New System.Drawing.Point(30, 33)
        Me.lblCrDaySale.Name = "lblCrDaySale"
        Me.lblCrDaySale.Size = New System.Drawing.Size(137, 16)
        Me.lblCrDaySale.TabIndex = 15190
        Me.lblCrDaySale.Text = "Credit Days Sale : "
        Me.lblCrDaySale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrDr_Nature
        '
        Me.lblCrDr_Nature.AutoSize = True
        Me.lblCrDr_Nature.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Nature.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Nature.Location = New System.Drawing.Point(461, 263)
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
        Me.lblCrDr_Amt.Location = New System.Drawing.Point(386, 262)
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
        Me.lblOnAccount.Location = New System.Drawing.Point(41, 265)
        Me.lblOnAccount.Name = "lblOnAccount"
        Me.lblOnAccount.Size = New System.Drawing.Size(79, 13)
        Me.lblOnAccount.TabIndex = 15187
        Me.lblOnAccount.Text = "( On Account : "
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(13, 60)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(1008, 25)
        Me.lblAmount.TabIndex = 15186
        Me.lblAmount.Text = "Amount : "
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(13, 33)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(1008, 27)
        Me.lblAccount.TabIndex = 15185
        Me.lblAccount.Text = "Account : "
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1161, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 18)
        Me.Label4.TabIndex = 15184
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(271, 16)
        Me.Label3.TabIndex = 15183
        Me.Label3.Text = "Bill By Bill Details of Opening Balance"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(485, 302)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15180
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1180, 22)
        Me.lblTitle.TabIndex = 15182
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1180, 356)
        Me.PictureBox1.TabIndex = 15361
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(628, 301)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15362
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'txtNarration
        '
        Me.txtNarration.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration.Location = New System.Drawing.Point(550, 191)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(153, 22)
        Me.txtNarration.TabIndex = 2
        Me.txtNarration.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration.TextControl = ""
        Me.txtNarration.TextDecimalLen = 2
        Me.txtNarration.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNarration.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtNarration.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration.TextMaxLength = 20
        Me.txtNarration.TextPasswordChar = Nothing
        Me.txtNarration.Visible = False
        '
        'ListMasterSaleman
        '
        Me.ListMasterSaleman.BlockMasterType_CodeAllocate = 0
        Me.ListMasterSaleman.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMasterSaleman.ListLoadType = CybeVia.ListLoadType.SalesMan
        Me.ListMasterSaleman.ListParameterGrpCode_CodeAllocate = -1
        Me.ListMasterSaleman.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMasterSaleman.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMasterSaleman.Location = New System.Drawing.Point(572, 116)
        Me.ListMasterSaleman.Name = "ListMasterSaleman"
        Me.ListMasterSaleman.Size = New System.Drawing.Size(119, 23)
        Me.ListMasterSaleman.TabIndex = 15360
        Me.ListMasterSaleman.TextControl = ""
        Me.ListMasterSaleman.TextGridListName = ""
        Me.ListMasterSaleman.TextListBefore = ""
        Me.ListMasterSaleman.TextListHeight = 114
        Me.ListMasterSaleman.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMasterSaleman.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMasterSaleman.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(376, 191)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 15358
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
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
        'txtReference
        '
        Me.txtReference.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtReference.Location = New System.Drawing.Point(184, 162)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(153, 22)
        Me.txtReference.TabIndex = 1
        Me.txtReference.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtReference.TextControl = ""
        Me.txtReference.TextDecimalLen = 2
        Me.txtReference.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtReference.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtReference.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtReference.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtReference.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtReference.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtReference.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtReference.TextMaxLength = 20
        Me.txtReference.TextPasswordChar = Nothing
        Me.txtReference.Visible = False
        '
        'ListMasterCurr
        '
        Me.ListMasterCurr.BlockMasterType_CodeAllocate = 0
        Me.ListMasterCurr.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMasterCurr.ListLoadType = CybeVia.ListLoadType.Currency
        Me.ListMasterCurr.ListParameterGrpCode_CodeAllocate = -1
        Me.ListMasterCurr.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMasterCurr.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMasterCurr.Location = New System.Drawing.Point(636, 162)
        Me.ListMasterCurr.Name = "ListMasterCurr"
        Me.ListMasterCurr.Size = New System.Drawing.Size(215, 23)
        Me.ListMasterCurr.TabIndex = 3
        Me.ListMasterCurr.TextControl = ""
        Me.ListMasterCurr.TextGridListName = ""
        Me.ListMasterCurr.TextListBefore = ""
        Me.ListMasterCurr.TextListHeight = 114
        Me.ListMasterCurr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMasterCurr.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMasterCurr.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = 0
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.RefGrp
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = -1
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(376, 162)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(215, 23)
        Me.ListMaster.TabIndex = 2
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(16, 88)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1140, 174)
        Me.KpGridW1.TabIndex = 0
        '
        'txtDC
        '
        Me.txtDC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDC.Location = New System.Drawing.Point(300, 116)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.Size = New System.Drawing.Size(78, 24)
        Me.txtDC.TabIndex = 15363
        Me.txtDC.TextControl = "D"
        Me.txtDC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDC.TextListHeight = 114
        Me.txtDC.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Purple
        Me.Label1.Location = New System.Drawing.Point(13, 292)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 15)
        Me.Label1.TabIndex = 15364
        Me.Label1.Text = "( On Account : "
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(184, 218)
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
        Me.txtDateNepali.TabIndex = 15365
        Me.txtDateNepali.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtDateNepali.TextControl = "01-04-2020"
        Me.txtDateNepali.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtDateNepali.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtDateNepali.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtDateNepali.TextLoadDateType = CybeVia.KPDateType.DateAnyYear
        Me.txtDateNepali.TextLocked = CybeVia.KPDateLocked.LockFalse
        Me.txtDateNepali.Visible = False
        '
        'frmAccOpnRefBillByBill4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 356)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDC)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.ListMasterSaleman)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtReference)
        Me.Controls.Add(Me.ListMasterCurr)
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
        Me.Name = "frmAccOpnRefBillByBill4"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAccOpnRefBillByBill2"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListMasterCurr As KPListBox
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
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtReference As KPTextBox
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents ListMasterSaleman As KPListBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtNarration As KPTextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents txtDC As KPListDefault
    Friend WithEvents Label1 As Label
    Friend WithEvents txtDateNepali As KPDate
End Class
