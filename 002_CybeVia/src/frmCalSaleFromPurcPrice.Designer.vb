<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalSaleFromPurcPrice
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtPickProfitValueForm = New CybeVia.KPListDefault()
        Me.txtProfitBasis = New CybeVia.KPListDefault()
        Me.txtPricetoUpdate = New CybeVia.KPListDefault()
        Me.txtSP1 = New CybeVia.KPTextBox()
        Me.txtSP2 = New CybeVia.KPTextBox()
        Me.txtSP3 = New CybeVia.KPTextBox()
        Me.txtWindowSalePrice = New CybeVia.KPTextBox()
        Me.txtManufSalePrice = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMRP = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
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
        Me.PictureBox1.Size = New System.Drawing.Size(736, 379)
        Me.PictureBox1.TabIndex = 15389
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 358)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(736, 21)
        Me.PictureBottom.TabIndex = 15400
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(736, 21)
        Me.lblp.TabIndex = 15401
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(10, 360)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(724, 19)
        Me.lblBottom.TabIndex = 15402
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(711, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15405
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(703, 17)
        Me.lblTitle.TabIndex = 15404
        Me.lblTitle.Text = "Sale Price From Purchase Price"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 268)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(440, 16)
        Me.Label2.TabIndex = 15411
        Me.Label2.Text = "Enable Sale price calculation in manufacturing Voucher (Item cost based)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 243)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(338, 16)
        Me.Label1.TabIndex = 15410
        Me.Label1.Text = "Show Sale Price Calculation Window at Voucher Saving"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(322, 329)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(134, 16)
        Me.Label3.TabIndex = 15413
        Me.Label3.Text = "Pick Profit Value from"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 16)
        Me.Label5.TabIndex = 15414
        Me.Label5.Text = "GP Default Value for SP1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 133)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 16)
        Me.Label6.TabIndex = 15415
        Me.Label6.Text = "GP Default Value for SP2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(156, 16)
        Me.Label7.TabIndex = 15416
        Me.Label7.Text = "GP Default Value for SP3"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 16)
        Me.Label8.TabIndex = 15417
        Me.Label8.Text = "Price to be Update"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(5, 55)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(75, 16)
        Me.Label34.TabIndex = 15503
        Me.Label34.Text = "Profit Basis"
        '
        'txtPickProfitValueForm
        '
        Me.txtPickProfitValueForm.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPickProfitValueForm.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPickProfitValueForm.Location = New System.Drawing.Point(480, 28)
        Me.txtPickProfitValueForm.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPickProfitValueForm.Name = "txtPickProfitValueForm"
        Me.txtPickProfitValueForm.Size = New System.Drawing.Size(245, 22)
        Me.txtPickProfitValueForm.TabIndex = 0
        Me.txtPickProfitValueForm.TextControl = ""
        Me.txtPickProfitValueForm.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPickProfitValueForm.TextListHeight = 114
        '
        'txtProfitBasis
        '
        Me.txtProfitBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProfitBasis.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProfitBasis.Location = New System.Drawing.Point(480, 52)
        Me.txtProfitBasis.Name = "txtProfitBasis"
        Me.txtProfitBasis.Size = New System.Drawing.Size(245, 23)
        Me.txtProfitBasis.TabIndex = 1
        Me.txtProfitBasis.TextControl = ""
        Me.txtProfitBasis.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProfitBasis.TextListHeight = 114
        '
        'txtPricetoUpdate
        '
        Me.txtPricetoUpdate.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPricetoUpdate.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPricetoUpdate.Location = New System.Drawing.Point(480, 78)
        Me.txtPricetoUpdate.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPricetoUpdate.Name = "txtPricetoUpdate"
        Me.txtPricetoUpdate.Size = New System.Drawing.Size(245, 22)
        Me.txtPricetoUpdate.TabIndex = 2
        Me.txtPricetoUpdate.TextControl = ""
        Me.txtPricetoUpdate.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPricetoUpdate.TextListHeight = 114
        '
        'txtSP1
        '
        Me.txtSP1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP1.Location = New System.Drawing.Point(480, 105)
        Me.txtSP1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSP1.Name = "txtSP1"
        Me.txtSP1.Size = New System.Drawing.Size(143, 22)
        Me.txtSP1.TabIndex = 3
        Me.txtSP1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSP1.TextControl = ""
        Me.txtSP1.TextDecimalLen = 2
        Me.txtSP1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSP1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSP1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSP1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSP1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSP1.TextMaxLength = 0
        Me.txtSP1.TextPasswordChar = Nothing
        '
        'txtSP2
        '
        Me.txtSP2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP2.Location = New System.Drawing.Point(480, 131)
        Me.txtSP2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSP2.Name = "txtSP2"
        Me.txtSP2.Size = New System.Drawing.Size(143, 22)
        Me.txtSP2.TabIndex = 4
        Me.txtSP2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSP2.TextControl = ""
        Me.txtSP2.TextDecimalLen = 2
        Me.txtSP2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSP2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSP2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSP2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSP2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSP2.TextMaxLength = 0
        Me.txtSP2.TextPasswordChar = Nothing
        '
        'txtSP3
        '
        Me.txtSP3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP3.Location = New System.Drawing.Point(480, 157)
        Me.txtSP3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSP3.Name = "txtSP3"
        Me.txtSP3.Size = New System.Drawing.Size(143, 22)
        Me.txtSP3.TabIndex = 5
        Me.txtSP3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSP3.TextControl = ""
        Me.txtSP3.TextDecimalLen = 2
        Me.txtSP3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSP3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSP3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSP3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSP3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSP3.TextMaxLength = 0
        Me.txtSP3.TextPasswordChar = Nothing
        '
        'txtWindowSalePrice
        '
        Me.txtWindowSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWindowSalePrice.Location = New System.Drawing.Point(480, 239)
        Me.txtWindowSalePrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWindowSalePrice.Name = "txtWindowSalePrice"
        Me.txtWindowSalePrice.Size = New System.Drawing.Size(23, 24)
        Me.txtWindowSalePrice.TabIndex = 8
        Me.txtWindowSalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWindowSalePrice.TextControl = "N"
        Me.txtWindowSalePrice.TextDecimalLen = 2
        Me.txtWindowSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWindowSalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWindowSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWindowSalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWindowSalePrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtWindowSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWindowSalePrice.TextMaxLength = 0
        Me.txtWindowSalePrice.TextPasswordChar = Nothing
        '
        'txtManufSalePrice
        '
        Me.txtManufSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtManufSalePrice.Location = New System.Drawing.Point(480, 265)
        Me.txtManufSalePrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtManufSalePrice.Name = "txtManufSalePrice"
        Me.txtManufSalePrice.Size = New System.Drawing.Size(23, 26)
        Me.txtManufSalePrice.TabIndex = 9
        Me.txtManufSalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtManufSalePrice.TextControl = "N"
        Me.txtManufSalePrice.TextDecimalLen = 2
        Me.txtManufSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtManufSalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtManufSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtManufSalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtManufSalePrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtManufSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtManufSalePrice.TextMaxLength = 0
        Me.txtManufSalePrice.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(480, 184)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(23, 24)
        Me.KpTextBox1.TabIndex = 6
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 188)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(156, 16)
        Me.Label9.TabIndex = 15505
        Me.Label9.Text = "Enable MRP Calculation "
        '
        'txtMRP
        '
        Me.txtMRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMRP.Location = New System.Drawing.Point(480, 211)
        Me.txtMRP.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMRP.Name = "txtMRP"
        Me.txtMRP.Size = New System.Drawing.Size(143, 22)
        Me.txtMRP.TabIndex = 7
        Me.txtMRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMRP.TextControl = ""
        Me.txtMRP.TextDecimalLen = 2
        Me.txtMRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMRP.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMRP.TextMaxLength = 0
        Me.txtMRP.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 214)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(161, 16)
        Me.Label10.TabIndex = 15507
        Me.Label10.Text = "GP Default Value for MRP"
        '
        'frmCalSaleFromPurcPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(736, 379)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtMRP)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtPickProfitValueForm)
        Me.Controls.Add(Me.txtProfitBasis)
        Me.Controls.Add(Me.txtPricetoUpdate)
        Me.Controls.Add(Me.txtSP1)
        Me.Controls.Add(Me.txtSP2)
        Me.Controls.Add(Me.txtSP3)
        Me.Controls.Add(Me.txtWindowSalePrice)
        Me.Controls.Add(Me.txtManufSalePrice)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCalSaleFromPurcPrice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCalSaleFromPurcPrice"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtManufSalePrice As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtWindowSalePrice As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPickProfitValueForm As KPListDefault
    Friend WithEvents txtPricetoUpdate As KPListDefault
    Friend WithEvents txtSP1 As KPTextBox
    Friend WithEvents txtSP2 As KPTextBox
    Friend WithEvents txtSP3 As KPTextBox
    Friend WithEvents txtProfitBasis As KPListDefault
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMRP As KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
