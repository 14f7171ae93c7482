<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TDSDetails
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblBottom = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblExpAmt = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblTotalAmount = New System.Windows.Forms.Label
        Me.lblSurAmt = New System.Windows.Forms.Label
        Me.lblTDSAmt = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCertificate = New KPTextBox
        Me.txtTDSAccCategory = New KPListBox
        Me.txtTDSApplicable = New KPTextBox
        Me.KpTextBox1 = New KPTextBox
        Me.txtReason = New KPTextBox
        Me.txtRefNo = New KPTextBox
        Me.txtNumber = New KPTextBox
        Me.txtDate = New KPTextBox
        Me.KpGridW1 = New KPGridW
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(977, 356)
        Me.PictureBox1.TabIndex = 15385
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 335)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(977, 21)
        Me.PictureBottom.TabIndex = 15391
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(977, 21)
        Me.lblp.TabIndex = 15390
        Me.lblp.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(953, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15395
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(920, 19)
        Me.lblTitle.TabIndex = 15394
        Me.lblTitle.Text = "TDS Deduction Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(12, 336)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(951, 19)
        Me.lblBottom.TabIndex = 15396
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(197, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(227, 16)
        Me.Label3.TabIndex = 15413
        Me.Label3.Text = "Reason For Lower / Non - Deduction "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 15412
        Me.Label1.Text = "Lower Rate Applicable"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 16)
        Me.Label7.TabIndex = 15411
        Me.Label7.Text = "TDS Applicable"
        '
        'lblExpAmt
        '
        Me.lblExpAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpAmt.Location = New System.Drawing.Point(216, 282)
        Me.lblExpAmt.Name = "lblExpAmt"
        Me.lblExpAmt.Size = New System.Drawing.Size(100, 16)
        Me.lblExpAmt.TabIndex = 15429
        Me.lblExpAmt.Text = "0.00"
        Me.lblExpAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(431, 310)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmount.Location = New System.Drawing.Point(847, 282)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Size = New System.Drawing.Size(100, 16)
        Me.lblTotalAmount.TabIndex = 15428
        Me.lblTotalAmount.Text = "0.00"
        Me.lblTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSurAmt
        '
        Me.lblSurAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurAmt.Location = New System.Drawing.Point(633, 281)
        Me.lblSurAmt.Name = "lblSurAmt"
        Me.lblSurAmt.Size = New System.Drawing.Size(100, 16)
        Me.lblSurAmt.TabIndex = 15427
        Me.lblSurAmt.Text = "0.00"
        Me.lblSurAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTDSAmt
        '
        Me.lblTDSAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTDSAmt.Location = New System.Drawing.Point(493, 282)
        Me.lblTDSAmt.Name = "lblTDSAmt"
        Me.lblTDSAmt.Size = New System.Drawing.Size(100, 16)
        Me.lblTDSAmt.TabIndex = 15426
        Me.lblTDSAmt.Text = "0.00"
        Me.lblTDSAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 99)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 16)
        Me.Label2.TabIndex = 15433
        Me.Label2.Text = "TDS Category"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(656, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 16)
        Me.Label5.TabIndex = 15432
        Me.Label5.Text = "Certificate No."
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DeepPink
        Me.Label6.Location = New System.Drawing.Point(4, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(967, 19)
        Me.Label6.TabIndex = 15434
        Me.Label6.Text = "TDS Deduction Details for the Account : "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCertificate
        '
        Me.txtCertificate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCertificate.Location = New System.Drawing.Point(752, 68)
        Me.txtCertificate.Name = "txtCertificate"
        Me.txtCertificate.Size = New System.Drawing.Size(221, 22)
        Me.txtCertificate.TabIndex = 3
        Me.txtCertificate.TextAlign = TextAlign.TextAlignLeft
        Me.txtCertificate.TextControl = ""
        Me.txtCertificate.TextDecimalLen = 2
        Me.txtCertificate.TextFromGrid = TextFromGrid.NormalText
        Me.txtCertificate.TextListLocked = TextListLocked.LockFalse
        Me.txtCertificate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCertificate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCertificate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCertificate.TextLoadType = TextLoadType.ProperCase
        Me.txtCertificate.TextLocked = TextLocked.LockFalse
        Me.txtCertificate.TextMaxLength = 0
        Me.txtCertificate.TextPasswordChar = Nothing
        Me.txtCertificate.Visible = False
        '
        'txtTDSAccCategory
        '
        Me.txtTDSAccCategory.BlockMasterType_CodeAllocate = 0
        Me.txtTDSAccCategory.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTDSAccCategory.ListLoadType = ListLoadType.TDS_TCS
        Me.txtTDSAccCategory.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTDSAccCategory.ListTextCategoryType = TextCategoryType.Category1
        Me.txtTDSAccCategory.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtTDSAccCategory.Location = New System.Drawing.Point(159, 95)
        Me.txtTDSAccCategory.Name = "txtTDSAccCategory"
        Me.txtTDSAccCategory.Size = New System.Drawing.Size(374, 24)
        Me.txtTDSAccCategory.TabIndex = 4
        Me.txtTDSAccCategory.TextControl = ""
        Me.txtTDSAccCategory.TextGridListName = ""
        Me.txtTDSAccCategory.TextListBefore = ""
        Me.txtTDSAccCategory.TextListHeight = 114
        Me.txtTDSAccCategory.TextListLocked = TextListLocked.LockFalse
        Me.txtTDSAccCategory.TextListValid = TextListValid.ValidTrue
        '
        'txtTDSApplicable
        '
        Me.txtTDSApplicable.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTDSApplicable.Location = New System.Drawing.Point(160, 43)
        Me.txtTDSApplicable.Name = "txtTDSApplicable"
        Me.txtTDSApplicable.Size = New System.Drawing.Size(22, 22)
        Me.txtTDSApplicable.TabIndex = 0
        Me.txtTDSApplicable.TextAlign = TextAlign.TextAlignLeft
        Me.txtTDSApplicable.TextControl = "Y"
        Me.txtTDSApplicable.TextDecimalLen = 2
        Me.txtTDSApplicable.TextFromGrid = TextFromGrid.NormalText
        Me.txtTDSApplicable.TextListLocked = TextListLocked.LockFalse
        Me.txtTDSApplicable.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTDSApplicable.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTDSApplicable.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTDSApplicable.TextLoadType = TextLoadType.YesNo
        Me.txtTDSApplicable.TextLocked = TextLocked.LockFalse
        Me.txtTDSApplicable.TextMaxLength = 0
        Me.txtTDSApplicable.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(160, 68)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(22, 22)
        Me.KpTextBox1.TabIndex = 1
        Me.KpTextBox1.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextFromGrid = TextFromGrid.NormalText
        Me.KpTextBox1.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'txtReason
        '
        Me.txtReason.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtReason.Location = New System.Drawing.Point(431, 68)
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(221, 22)
        Me.txtReason.TabIndex = 2
        Me.txtReason.TextAlign = TextAlign.TextAlignLeft
        Me.txtReason.TextControl = ""
        Me.txtReason.TextDecimalLen = 2
        Me.txtReason.TextFromGrid = TextFromGrid.NormalText
        Me.txtReason.TextListLocked = TextListLocked.LockFalse
        Me.txtReason.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtReason.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtReason.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtReason.TextLoadType = TextLoadType.ProperCase
        Me.txtReason.TextLocked = TextLocked.LockFalse
        Me.txtReason.TextMaxLength = 0
        Me.txtReason.TextPasswordChar = Nothing
        Me.txtReason.Visible = False
        '
        'txtRefNo
        '
        Me.txtRefNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtRefNo.Location = New System.Drawing.Point(238, 162)
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.Size = New System.Drawing.Size(221, 22)
        Me.txtRefNo.TabIndex = 5
        Me.txtRefNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtRefNo.TextControl = ""
        Me.txtRefNo.TextDecimalLen = 2
        Me.txtRefNo.TextFromGrid = TextFromGrid.GridText
        Me.txtRefNo.TextListLocked = TextListLocked.LockFalse
        Me.txtRefNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtRefNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRefNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtRefNo.TextLoadType = TextLoadType.ProperCase
        Me.txtRefNo.TextLocked = TextLocked.LockFalse
        Me.txtRefNo.TextMaxLength = 0
        Me.txtRefNo.TextPasswordChar = Nothing
        Me.txtRefNo.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(238, 190)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(221, 22)
        Me.txtNumber.TabIndex = 5
        Me.txtNumber.TextAlign = TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = "0.00"
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = TextFromGrid.GridText
        Me.txtNumber.TextListLocked = TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(238, 218)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(221, 22)
        Me.txtDate.TabIndex = 5
        Me.txtDate.TextAlign = TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "07-01-2021"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = TextFromGrid.GridText
        Me.txtDate.TextListLocked = TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = TextLoadType.DateText
        Me.txtDate.TextLocked = TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        Me.txtDate.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(7, 125)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(966, 150)
        Me.KpGridW1.TabIndex = 5
        '
        'TDSDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(977, 356)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCertificate)
        Me.Controls.Add(Me.txtTDSAccCategory)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTDSApplicable)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.txtReason)
        Me.Controls.Add(Me.txtRefNo)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.lblExpAmt)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTotalAmount)
        Me.Controls.Add(Me.lblSurAmt)
        Me.Controls.Add(Me.lblTDSAmt)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "TDSDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TCSDetails"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents txtTDSApplicable As KPTextBox
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents txtReason As KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblExpAmt As System.Windows.Forms.Label
    Friend WithEvents txtRefNo As KPTextBox
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents txtDate As KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTotalAmount As System.Windows.Forms.Label
    Friend WithEvents lblSurAmt As System.Windows.Forms.Label
    Friend WithEvents lblTDSAmt As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtCertificate As KPTextBox
    Friend WithEvents txtTDSAccCategory As KPListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
