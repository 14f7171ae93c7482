<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMRPConfigAdjustment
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblOpnStk = New System.Windows.Forms.Label
        Me.lblItem = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.MastList = New System.Windows.Forms.ListView
        Me.lblMrp = New System.Windows.Forms.Label
        Me.lblSalePrice1 = New System.Windows.Forms.Label
        Me.lblSalePrice2 = New System.Windows.Forms.Label
        Me.lblSalePrice3 = New System.Windows.Forms.Label
        Me.lblSalePrice = New System.Windows.Forms.Label
        Me.txtPrice = New CybeVia.KPTextBox
        Me.txtSalePrice3 = New CybeVia.KPTextBox
        Me.txtSalePrice2 = New CybeVia.KPTextBox
        Me.txtSalePrice1 = New CybeVia.KPTextBox
        Me.txtMrp = New CybeVia.KPTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMainQty = New CybeVia.KPTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAltQty = New CybeVia.KPTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSubQty = New CybeVia.KPTextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(963, 338)
        Me.PictureBox1.TabIndex = 15387
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(963, 21)
        Me.lblp.TabIndex = 15388
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(936, 18)
        Me.lblTitle.TabIndex = 15389
        Me.lblTitle.Text = "Item MRP Sale Price Adjustment"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(945, 3)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15398
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(12, 51)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(939, 27)
        Me.lblOpnStk.TabIndex = 15409
        Me.lblOpnStk.Text = "Amount : 20,200.30"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(12, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(939, 27)
        Me.lblItem.TabIndex = 15408
        Me.lblItem.Text = "Item Name ; MC Name"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(453, 303)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(6, 81)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(945, 177)
        Me.MastList.TabIndex = 0
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'lblMrp
        '
        Me.lblMrp.AutoSize = True
        Me.lblMrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMrp.Location = New System.Drawing.Point(13, 280)
        Me.lblMrp.Name = "lblMrp"
        Me.lblMrp.Size = New System.Drawing.Size(38, 16)
        Me.lblMrp.TabIndex = 15410
        Me.lblMrp.Text = "MRP"
        '
        'lblSalePrice1
        '
        Me.lblSalePrice1.AutoSize = True
        Me.lblSalePrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice1.Location = New System.Drawing.Point(380, 280)
        Me.lblSalePrice1.Name = "lblSalePrice1"
        Me.lblSalePrice1.Size = New System.Drawing.Size(77, 16)
        Me.lblSalePrice1.TabIndex = 15412
        Me.lblSalePrice1.Text = "Sale Price1"
        '
        'lblSalePrice2
        '
        Me.lblSalePrice2.AutoSize = True
        Me.lblSalePrice2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice2.Location = New System.Drawing.Point(571, 280)
        Me.lblSalePrice2.Name = "lblSalePrice2"
        Me.lblSalePrice2.Size = New System.Drawing.Size(77, 16)
        Me.lblSalePrice2.TabIndex = 15414
        Me.lblSalePrice2.Text = "Sale Price2"
        '
        'lblSalePrice3
        '
        Me.lblSalePrice3.AutoSize = True
        Me.lblSalePrice3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice3.Location = New System.Drawing.Point(767, 280)
        Me.lblSalePrice3.Name = "lblSalePrice3"
        Me.lblSalePrice3.Size = New System.Drawing.Size(77, 16)
        Me.lblSalePrice3.TabIndex = 15415
        Me.lblSalePrice3.Text = "Sale Price3"
        '
        'lblSalePrice
        '
        Me.lblSalePrice.AutoSize = True
        Me.lblSalePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice.Location = New System.Drawing.Point(188, 280)
        Me.lblSalePrice.Name = "lblSalePrice"
        Me.lblSalePrice.Size = New System.Drawing.Size(70, 16)
        Me.lblSalePrice.TabIndex = 15417
        Me.lblSalePrice.Text = "Sale Price"
        '
        'txtPrice
        '
        Me.txtPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrice.Enabled = False
        Me.txtPrice.Location = New System.Drawing.Point(271, 280)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(103, 22)
        Me.txtPrice.TabIndex = 2
        Me.txtPrice.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtPrice.TextControl = ""
        Me.txtPrice.TextDecimalLen = 2
        Me.txtPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrice.TextMaxLength = 0
        Me.txtPrice.TextPasswordChar = Nothing
        '
        'txtSalePrice3
        '
        Me.txtSalePrice3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice3.Location = New System.Drawing.Point(850, 280)
        Me.txtSalePrice3.Name = "txtSalePrice3"
        Me.txtSalePrice3.Size = New System.Drawing.Size(103, 22)
        Me.txtSalePrice3.TabIndex = 4
        Me.txtSalePrice3.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtSalePrice3.TextControl = ""
        Me.txtSalePrice3.TextDecimalLen = 2
        Me.txtSalePrice3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalePrice3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalePrice3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalePrice3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalePrice3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSalePrice3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalePrice3.TextMaxLength = 0
        Me.txtSalePrice3.TextPasswordChar = Nothing
        '
        'txtSalePrice2
        '
        Me.txtSalePrice2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice2.Location = New System.Drawing.Point(654, 280)
        Me.txtSalePrice2.Name = "txtSalePrice2"
        Me.txtSalePrice2.Size = New System.Drawing.Size(103, 22)
        Me.txtSalePrice2.TabIndex = 3
        Me.txtSalePrice2.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtSalePrice2.TextControl = ""
        Me.txtSalePrice2.TextDecimalLen = 2
        Me.txtSalePrice2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalePrice2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalePrice2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalePrice2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalePrice2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSalePrice2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalePrice2.TextMaxLength = 0
        Me.txtSalePrice2.TextPasswordChar = Nothing
        '
        'txtSalePrice1
        '
        Me.txtSalePrice1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice1.Location = New System.Drawing.Point(463, 280)
        Me.txtSalePrice1.Name = "txtSalePrice1"
        Me.txtSalePrice1.Size = New System.Drawing.Size(103, 22)
        Me.txtSalePrice1.TabIndex = 2
        Me.txtSalePrice1.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtSalePrice1.TextControl = ""
        Me.txtSalePrice1.TextDecimalLen = 2
        Me.txtSalePrice1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalePrice1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalePrice1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalePrice1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalePrice1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSalePrice1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalePrice1.TextMaxLength = 0
        Me.txtSalePrice1.TextPasswordChar = Nothing
        '
        'txtMrp
        '
        Me.txtMrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMrp.Enabled = False
        Me.txtMrp.Location = New System.Drawing.Point(79, 280)
        Me.txtMrp.Name = "txtMrp"
        Me.txtMrp.Size = New System.Drawing.Size(103, 22)
        Me.txtMrp.TabIndex = 1
        Me.txtMrp.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtMrp.TextControl = ""
        Me.txtMrp.TextDecimalLen = 2
        Me.txtMrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMrp.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMrp.TextMaxLength = 0
        Me.txtMrp.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 308)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 15419
        Me.Label1.Text = "Main Qty"
        '
        'txtMainQty
        '
        Me.txtMainQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMainQty.Enabled = False
        Me.txtMainQty.Location = New System.Drawing.Point(79, 308)
        Me.txtMainQty.Name = "txtMainQty"
        Me.txtMainQty.Size = New System.Drawing.Size(103, 22)
        Me.txtMainQty.TabIndex = 15418
        Me.txtMainQty.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtMainQty.TextControl = ""
        Me.txtMainQty.TextDecimalLen = 2
        Me.txtMainQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMainQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMainQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMainQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMainQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMainQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMainQty.TextMaxLength = 0
        Me.txtMainQty.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(198, 310)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 16)
        Me.Label2.TabIndex = 15421
        Me.Label2.Text = "Alt Qty"
        '
        'txtAltQty
        '
        Me.txtAltQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltQty.Enabled = False
        Me.txtAltQty.Location = New System.Drawing.Point(264, 310)
        Me.txtAltQty.Name = "txtAltQty"
        Me.txtAltQty.Size = New System.Drawing.Size(103, 22)
        Me.txtAltQty.TabIndex = 15420
        Me.txtAltQty.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtAltQty.TextControl = ""
        Me.txtAltQty.TextDecimalLen = 2
        Me.txtAltQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltQty.TextMaxLength = 0
        Me.txtAltQty.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(550, 308)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 16)
        Me.Label3.TabIndex = 15423
        Me.Label3.Text = "Sub Qty"
        '
        'txtSubQty
        '
        Me.txtSubQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubQty.Enabled = False
        Me.txtSubQty.Location = New System.Drawing.Point(616, 308)
        Me.txtSubQty.Name = "txtSubQty"
        Me.txtSubQty.Size = New System.Drawing.Size(103, 22)
        Me.txtSubQty.TabIndex = 15422
        Me.txtSubQty.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtSubQty.TextControl = ""
        Me.txtSubQty.TextDecimalLen = 2
        Me.txtSubQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubQty.TextMaxLength = 0
        Me.txtSubQty.TextPasswordChar = Nothing
        '
        'frmMRPConfigAdjustment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(963, 338)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSubQty)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtAltQty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtMainQty)
        Me.Controls.Add(Me.lblSalePrice)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.lblSalePrice3)
        Me.Controls.Add(Me.txtSalePrice3)
        Me.Controls.Add(Me.lblSalePrice2)
        Me.Controls.Add(Me.txtSalePrice2)
        Me.Controls.Add(Me.lblSalePrice1)
        Me.Controls.Add(Me.txtSalePrice1)
        Me.Controls.Add(Me.lblMrp)
        Me.Controls.Add(Me.txtMrp)
        Me.Controls.Add(Me.MastList)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMRPConfigAdjustment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMRPConfigAdjustment"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents txtMrp As CybeVia.KPTextBox
    Friend WithEvents lblMrp As System.Windows.Forms.Label
    Friend WithEvents lblSalePrice1 As System.Windows.Forms.Label
    Friend WithEvents txtSalePrice1 As CybeVia.KPTextBox
    Friend WithEvents lblSalePrice2 As System.Windows.Forms.Label
    Friend WithEvents txtSalePrice2 As CybeVia.KPTextBox
    Friend WithEvents txtSalePrice3 As CybeVia.KPTextBox
    Friend WithEvents lblSalePrice3 As System.Windows.Forms.Label
    Friend WithEvents lblSalePrice As System.Windows.Forms.Label
    Friend WithEvents txtPrice As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMainQty As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAltQty As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSubQty As CybeVia.KPTextBox
End Class
