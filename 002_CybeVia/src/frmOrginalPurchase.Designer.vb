<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrginalPurchase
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
        Me.lblRemark1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblIGST = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCGST = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSGST = New System.Windows.Forms.Label()
        Me.txtPickInvoice = New KPTextBox()
        Me.txtSGSTAmt = New KPTextBox()
        Me.txtCGSTAmt = New KPTextBox()
        Me.txtIGSTAmt = New KPTextBox()
        Me.txtPurTaxAmt = New KPTextBox()
        Me.txtVchNo = New KPTextBox()
        Me.lblSTPTType = New System.Windows.Forms.Label()
        Me.txtPickLastPurPrice = New KPTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdAltF = New System.Windows.Forms.Button()
        Me.txtDateNepali = New KPDate()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblRemark1
        '
        Me.lblRemark1.AutoSize = True
        Me.lblRemark1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark1.Location = New System.Drawing.Point(12, 55)
        Me.lblRemark1.Name = "lblRemark1"
        Me.lblRemark1.Size = New System.Drawing.Size(55, 16)
        Me.lblRemark1.TabIndex = 15297
        Me.lblRemark1.Text = "Vch No."
        Me.lblRemark1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(168, 332)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(337, 18)
        Me.lblTitle.TabIndex = 15295
        Me.lblTitle.Text = "Original Purchase Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(355, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15294
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(375, 21)
        Me.lblp.TabIndex = 15293
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(377, 366)
        Me.PictureBox1.TabIndex = 15296
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 15299
        Me.Label1.Text = "Vch Date"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(353, 20)
        Me.Label2.TabIndex = 15301
        Me.Label2.Text = "Please Input the Details of Original Purchase Invoice"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIGST
        '
        Me.lblIGST.AutoSize = True
        Me.lblIGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIGST.Location = New System.Drawing.Point(13, 170)
        Me.lblIGST.Name = "lblIGST"
        Me.lblIGST.Size = New System.Drawing.Size(65, 16)
        Me.lblIGST.TabIndex = 15303
        Me.lblIGST.Text = "IGST Amt"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 16)
        Me.Label4.TabIndex = 15302
        Me.Label4.Text = "Purchase Amt"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCGST
        '
        Me.lblCGST.AutoSize = True
        Me.lblCGST.Enabled = False
        Me.lblCGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCGST.Location = New System.Drawing.Point(13, 200)
        Me.lblCGST.Name = "lblCGST"
        Me.lblCGST.Size = New System.Drawing.Size(71, 16)
        Me.lblCGST.TabIndex = 15304
        Me.lblCGST.Text = "CGST Amt"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 266)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(174, 16)
        Me.Label6.TabIndex = 15309
        Me.Label6.Text = "Pick Original Invoice Details"
        '
        'lblSGST
        '
        Me.lblSGST.AutoSize = True
        Me.lblSGST.Enabled = False
        Me.lblSGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSGST.Location = New System.Drawing.Point(13, 228)
        Me.lblSGST.Name = "lblSGST"
        Me.lblSGST.Size = New System.Drawing.Size(71, 16)
        Me.lblSGST.TabIndex = 15310
        Me.lblSGST.Text = "SGST Amt"
        '
        'txtPickInvoice
        '
        Me.txtPickInvoice.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPickInvoice.Location = New System.Drawing.Point(207, 260)
        Me.txtPickInvoice.Name = "txtPickInvoice"
        Me.txtPickInvoice.Size = New System.Drawing.Size(22, 22)
        Me.txtPickInvoice.TabIndex = 6
        Me.txtPickInvoice.TextAlign = TextAlign.TextAlignLeft
        Me.txtPickInvoice.TextControl = "N"
        Me.txtPickInvoice.TextDecimalLen = 2
        Me.txtPickInvoice.TextListLocked = TextListLocked.LockFalse
        Me.txtPickInvoice.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPickInvoice.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickInvoice.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPickInvoice.TextLoadType = TextLoadType.YesNo
        Me.txtPickInvoice.TextLocked = TextLocked.LockFalse
        Me.txtPickInvoice.TextMaxLength = 0
        Me.txtPickInvoice.TextPasswordChar = Nothing
        '
        'txtSGSTAmt
        '
        Me.txtSGSTAmt.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSGSTAmt.Location = New System.Drawing.Point(207, 222)
        Me.txtSGSTAmt.Name = "txtSGSTAmt"
        Me.txtSGSTAmt.Size = New System.Drawing.Size(143, 22)
        Me.txtSGSTAmt.TabIndex = 5
        Me.txtSGSTAmt.TextAlign = TextAlign.TextAlignLeft
        Me.txtSGSTAmt.TextControl = "0.00"
        Me.txtSGSTAmt.TextDecimalLen = 2
        Me.txtSGSTAmt.TextListLocked = TextListLocked.LockFalse
        Me.txtSGSTAmt.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSGSTAmt.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSGSTAmt.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSGSTAmt.TextLoadType = TextLoadType.NumbericDeci
        Me.txtSGSTAmt.TextLocked = TextLocked.LockFalse
        Me.txtSGSTAmt.TextMaxLength = 0
        Me.txtSGSTAmt.TextPasswordChar = Nothing
        '
        'txtCGSTAmt
        '
        Me.txtCGSTAmt.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCGSTAmt.Location = New System.Drawing.Point(207, 194)
        Me.txtCGSTAmt.Name = "txtCGSTAmt"
        Me.txtCGSTAmt.Size = New System.Drawing.Size(143, 22)
        Me.txtCGSTAmt.TabIndex = 4
        Me.txtCGSTAmt.TextAlign = TextAlign.TextAlignLeft
        Me.txtCGSTAmt.TextControl = "0.00"
        Me.txtCGSTAmt.TextDecimalLen = 2
        Me.txtCGSTAmt.TextListLocked = TextListLocked.LockFalse
        Me.txtCGSTAmt.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCGSTAmt.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGSTAmt.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCGSTAmt.TextLoadType = TextLoadType.NumbericDeci
        Me.txtCGSTAmt.TextLocked = TextLocked.LockFalse
        Me.txtCGSTAmt.TextMaxLength = 0
        Me.txtCGSTAmt.TextPasswordChar = Nothing
        '
        'txtIGSTAmt
        '
        Me.txtIGSTAmt.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtIGSTAmt.Location = New System.Drawing.Point(207, 164)
        Me.txtIGSTAmt.Name = "txtIGSTAmt"
        Me.txtIGSTAmt.Size = New System.Drawing.Size(143, 22)
        Me.txtIGSTAmt.TabIndex = 3
        Me.txtIGSTAmt.TextAlign = TextAlign.TextAlignLeft
        Me.txtIGSTAmt.TextControl = "0.00"
        Me.txtIGSTAmt.TextDecimalLen = 2
        Me.txtIGSTAmt.TextListLocked = TextListLocked.LockFalse
        Me.txtIGSTAmt.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtIGSTAmt.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIGSTAmt.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtIGSTAmt.TextLoadType = TextLoadType.NumbericDeci
        Me.txtIGSTAmt.TextLocked = TextLocked.LockFalse
        Me.txtIGSTAmt.TextMaxLength = 0
        Me.txtIGSTAmt.TextPasswordChar = Nothing
        '
        'txtPurTaxAmt
        '
        Me.txtPurTaxAmt.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPurTaxAmt.Location = New System.Drawing.Point(206, 114)
        Me.txtPurTaxAmt.Name = "txtPurTaxAmt"
        Me.txtPurTaxAmt.Size = New System.Drawing.Size(143, 22)
        Me.txtPurTaxAmt.TabIndex = 2
        Me.txtPurTaxAmt.TextAlign = TextAlign.TextAlignLeft
        Me.txtPurTaxAmt.TextControl = "0.00"
        Me.txtPurTaxAmt.TextDecimalLen = 2
        Me.txtPurTaxAmt.TextListLocked = TextListLocked.LockFalse
        Me.txtPurTaxAmt.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPurTaxAmt.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurTaxAmt.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPurTaxAmt.TextLoadType = TextLoadType.NumbericDeci
        Me.txtPurTaxAmt.TextLocked = TextLocked.LockFalse
        Me.txtPurTaxAmt.TextMaxLength = 0
        Me.txtPurTaxAmt.TextPasswordChar = Nothing
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(206, 55)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(143, 22)
        Me.txtVchNo.TabIndex = 0
        Me.txtVchNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextListLocked = TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = TextLoadType.VchNo
        Me.txtVchNo.TextLocked = TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 0
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'lblSTPTType
        '
        Me.lblSTPTType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTPTType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSTPTType.Location = New System.Drawing.Point(12, 141)
        Me.lblSTPTType.Name = "lblSTPTType"
        Me.lblSTPTType.Size = New System.Drawing.Size(353, 20)
        Me.lblSTPTType.TabIndex = 15311
        Me.lblSTPTType.Text = ":"
        Me.lblSTPTType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPickLastPurPrice
        '
        Me.txtPickLastPurPrice.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPickLastPurPrice.Location = New System.Drawing.Point(207, 292)
        Me.txtPickLastPurPrice.Name = "txtPickLastPurPrice"
        Me.txtPickLastPurPrice.Size = New System.Drawing.Size(22, 22)
        Me.txtPickLastPurPrice.TabIndex = 7
        Me.txtPickLastPurPrice.TextAlign = TextAlign.TextAlignLeft
        Me.txtPickLastPurPrice.TextControl = "N"
        Me.txtPickLastPurPrice.TextDecimalLen = 2
        Me.txtPickLastPurPrice.TextListLocked = TextListLocked.LockFalse
        Me.txtPickLastPurPrice.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPickLastPurPrice.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickLastPurPrice.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPickLastPurPrice.TextLoadType = TextLoadType.YesNo
        Me.txtPickLastPurPrice.TextLocked = TextLocked.LockFalse
        Me.txtPickLastPurPrice.TextMaxLength = 0
        Me.txtPickLastPurPrice.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 292)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(174, 37)
        Me.Label3.TabIndex = 15313
        Me.Label3.Text = "Pick last purchase price from the same party "
        '
        'cmdAltF
        '
        Me.cmdAltF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAltF.Location = New System.Drawing.Point(100, 54)
        Me.cmdAltF.Name = "cmdAltF"
        Me.cmdAltF.Size = New System.Drawing.Size(100, 23)
        Me.cmdAltF.TabIndex = 15314
        Me.cmdAltF.Text = "Find List (Alt. F)"
        Me.cmdAltF.UseVisualStyleBackColor = True
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(207, 83)
        Me.txtDateNepali.Name = "txtDateNepali"
        Me.txtDateNepali.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDateNepali.NepaliDateText = "18-12-2079"
        Me.txtDateNepali.NepaliDay = 19
        Me.txtDateNepali.NepaliMonth = 12
        Me.txtDateNepali.NepaliYear = 2076
        Me.txtDateNepali.RomanDateText = "01-04-2020"
        Me.txtDateNepali.RomanDay = 1
        Me.txtDateNepali.RomanMonth = 4
        Me.txtDateNepali.RomanYear = 2020
        Me.txtDateNepali.Size = New System.Drawing.Size(101, 23)
        Me.txtDateNepali.TabIndex = 1
        Me.txtDateNepali.TextAlign = KPDateAlign.TextAlignLeft
        Me.txtDateNepali.TextControl = "01-04-2020"
        Me.txtDateNepali.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtDateNepali.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStyle = KPDateStyle.Roman
        Me.txtDateNepali.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY
        Me.txtDateNepali.TextLoadDateType = KPDateType.DateFinYear
        Me.txtDateNepali.TextLocked = KPDateLocked.LockFalse
        '
        'frmOrginalPurchase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 366)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.cmdAltF)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtPickLastPurPrice)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblSTPTType)
        Me.Controls.Add(Me.txtPickInvoice)
        Me.Controls.Add(Me.txtSGSTAmt)
        Me.Controls.Add(Me.lblSGST)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCGSTAmt)
        Me.Controls.Add(Me.txtIGSTAmt)
        Me.Controls.Add(Me.txtPurTaxAmt)
        Me.Controls.Add(Me.lblCGST)
        Me.Controls.Add(Me.lblIGST)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.lblRemark1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmOrginalPurchase"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVchTendered"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtVchNo As KPTextBox
    Friend WithEvents lblRemark1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblIGST As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCGST As System.Windows.Forms.Label
    Friend WithEvents txtPurTaxAmt As KPTextBox
    Friend WithEvents txtIGSTAmt As KPTextBox
    Friend WithEvents txtCGSTAmt As KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSGSTAmt As KPTextBox
    Friend WithEvents lblSGST As System.Windows.Forms.Label
    Friend WithEvents txtPickInvoice As KPTextBox
    Friend WithEvents lblSTPTType As System.Windows.Forms.Label
    Friend WithEvents txtPickLastPurPrice As KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdAltF As System.Windows.Forms.Button
    Friend WithEvents txtDateNepali As KPDate
End Class
