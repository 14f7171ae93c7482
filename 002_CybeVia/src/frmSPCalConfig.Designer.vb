<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSPCalConfig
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
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtProfitBasis = New CybeVia.KPListDefault()
        Me.txtcalType = New CybeVia.KPListDefault()
        Me.txtFormula = New CybeVia.KPTextBox()
        Me.txtValues = New CybeVia.KPTextBox()
        Me.txtFormula1 = New CybeVia.KPTextBox()
        Me.txtValues2 = New CybeVia.KPTextBox()
        Me.txtFormula2 = New CybeVia.KPTextBox()
        Me.txtValues3 = New CybeVia.KPTextBox()
        Me.txtPurcPriceBasis = New CybeVia.KPListDefault()
        Me.txtRoundOff = New CybeVia.KPListDefault()
        Me.txtRoundOffNear = New CybeVia.KPTextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(637, 414)
        Me.PictureBox1.TabIndex = 15249
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(637, 27)
        Me.lblp.TabIndex = 15250
        Me.lblp.TabStop = False
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(597, 2)
        Me.lblClose.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(23, 22)
        Me.lblClose.TabIndex = 15251
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(583, 23)
        Me.lblTitle.TabIndex = 15252
        Me.lblTitle.Text = "Sale Price Calculation Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(237, 370)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Enabled = False
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(16, 175)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(172, 20)
        Me.Label37.TabIndex = 15504
        Me.Label37.Text = "Value for Sale Price 3"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Enabled = False
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(16, 142)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(172, 20)
        Me.Label19.TabIndex = 15503
        Me.Label19.Text = "Value for Sale Price 2"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Enabled = False
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(16, 75)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(156, 20)
        Me.Label35.TabIndex = 15502
        Me.Label35.Text = "Type Of Calculation"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Enabled = False
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(16, 43)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(97, 20)
        Me.Label34.TabIndex = 15501
        Me.Label34.Text = "Profit Basis"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Enabled = False
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(16, 108)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(172, 20)
        Me.Label33.TabIndex = 15500
        Me.Label33.Text = "Value for Sale Price 1"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Enabled = False
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(16, 207)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(172, 20)
        Me.Label32.TabIndex = 15499
        Me.Label32.Text = "Purchase Price Basis"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(16, 240)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(103, 20)
        Me.Label31.TabIndex = 15498
        Me.Label31.Text = "Rounded Off"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(16, 273)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(168, 20)
        Me.Label30.TabIndex = 15497
        Me.Label30.Text = "Round Off to Nearest"
        '
        'txtProfitBasis
        '
        Me.txtProfitBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProfitBasis.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProfitBasis.Location = New System.Drawing.Point(315, 39)
        Me.txtProfitBasis.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProfitBasis.Name = "txtProfitBasis"
        Me.txtProfitBasis.Size = New System.Drawing.Size(279, 28)
        Me.txtProfitBasis.TabIndex = 0
        Me.txtProfitBasis.TextControl = ""
        Me.txtProfitBasis.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProfitBasis.TextListHeight = 114
        Me.txtProfitBasis.Visible = False
        '
        'txtcalType
        '
        Me.txtcalType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcalType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtcalType.Location = New System.Drawing.Point(315, 71)
        Me.txtcalType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtcalType.Name = "txtcalType"
        Me.txtcalType.Size = New System.Drawing.Size(279, 28)
        Me.txtcalType.TabIndex = 1
        Me.txtcalType.TextControl = ""
        Me.txtcalType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtcalType.TextListHeight = 114
        Me.txtcalType.Visible = False
        '
        'txtFormula
        '
        Me.txtFormula.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFormula.Location = New System.Drawing.Point(315, 105)
        Me.txtFormula.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(279, 27)
        Me.txtFormula.TabIndex = 2
        Me.txtFormula.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFormula.TextControl = ""
        Me.txtFormula.TextDecimalLen = 2
        Me.txtFormula.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormula.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFormula.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFormula.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtFormula.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFormula.TextMaxLength = 0
        Me.txtFormula.TextPasswordChar = Nothing
        Me.txtFormula.Visible = False
        '
        'txtValues
        '
        Me.txtValues.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtValues.Location = New System.Drawing.Point(316, 105)
        Me.txtValues.Margin = New System.Windows.Forms.Padding(5)
        Me.txtValues.Name = "txtValues"
        Me.txtValues.Size = New System.Drawing.Size(279, 27)
        Me.txtValues.TabIndex = 2
        Me.txtValues.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtValues.TextControl = "0.00"
        Me.txtValues.TextDecimalLen = 2
        Me.txtValues.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValues.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtValues.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValues.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtValues.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtValues.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValues.TextMaxLength = 0
        Me.txtValues.TextPasswordChar = Nothing
        Me.txtValues.Visible = False
        '
        'txtFormula1
        '
        Me.txtFormula1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFormula1.Location = New System.Drawing.Point(315, 138)
        Me.txtFormula1.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFormula1.Name = "txtFormula1"
        Me.txtFormula1.Size = New System.Drawing.Size(279, 27)
        Me.txtFormula1.TabIndex = 3
        Me.txtFormula1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFormula1.TextControl = ""
        Me.txtFormula1.TextDecimalLen = 2
        Me.txtFormula1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormula1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFormula1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFormula1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFormula1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFormula1.TextMaxLength = 0
        Me.txtFormula1.TextPasswordChar = Nothing
        Me.txtFormula1.Visible = False
        '
        'txtValues2
        '
        Me.txtValues2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtValues2.Location = New System.Drawing.Point(316, 138)
        Me.txtValues2.Margin = New System.Windows.Forms.Padding(5)
        Me.txtValues2.Name = "txtValues2"
        Me.txtValues2.Size = New System.Drawing.Size(279, 27)
        Me.txtValues2.TabIndex = 3
        Me.txtValues2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtValues2.TextControl = "0.00"
        Me.txtValues2.TextDecimalLen = 2
        Me.txtValues2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValues2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtValues2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValues2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtValues2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtValues2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValues2.TextMaxLength = 0
        Me.txtValues2.TextPasswordChar = Nothing
        Me.txtValues2.Visible = False
        '
        'txtFormula2
        '
        Me.txtFormula2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFormula2.Location = New System.Drawing.Point(315, 171)
        Me.txtFormula2.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFormula2.Name = "txtFormula2"
        Me.txtFormula2.Size = New System.Drawing.Size(279, 27)
        Me.txtFormula2.TabIndex = 4
        Me.txtFormula2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFormula2.TextControl = ""
        Me.txtFormula2.TextDecimalLen = 2
        Me.txtFormula2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormula2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFormula2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFormula2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFormula2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFormula2.TextMaxLength = 0
        Me.txtFormula2.TextPasswordChar = Nothing
        Me.txtFormula2.Visible = False
        '
        'txtValues3
        '
        Me.txtValues3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtValues3.Location = New System.Drawing.Point(316, 171)
        Me.txtValues3.Margin = New System.Windows.Forms.Padding(5)
        Me.txtValues3.Name = "txtValues3"
        Me.txtValues3.Size = New System.Drawing.Size(279, 27)
        Me.txtValues3.TabIndex = 4
        Me.txtValues3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtValues3.TextControl = "0.00"
        Me.txtValues3.TextDecimalLen = 2
        Me.txtValues3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValues3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtValues3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValues3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtValues3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtValues3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValues3.TextMaxLength = 0
        Me.txtValues3.TextPasswordChar = Nothing
        Me.txtValues3.Visible = False
        '
        'txtPurcPriceBasis
        '
        Me.txtPurcPriceBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurcPriceBasis.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPurcPriceBasis.Location = New System.Drawing.Point(315, 203)
        Me.txtPurcPriceBasis.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurcPriceBasis.Name = "txtPurcPriceBasis"
        Me.txtPurcPriceBasis.Size = New System.Drawing.Size(279, 28)
        Me.txtPurcPriceBasis.TabIndex = 5
        Me.txtPurcPriceBasis.TextControl = ""
        Me.txtPurcPriceBasis.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPurcPriceBasis.TextListHeight = 114
        Me.txtPurcPriceBasis.Visible = False
        '
        'txtRoundOff
        '
        Me.txtRoundOff.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoundOff.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRoundOff.Location = New System.Drawing.Point(315, 236)
        Me.txtRoundOff.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(279, 28)
        Me.txtRoundOff.TabIndex = 6
        Me.txtRoundOff.TextControl = ""
        Me.txtRoundOff.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRoundOff.TextListHeight = 114
        Me.txtRoundOff.Visible = False
        '
        'txtRoundOffNear
        '
        Me.txtRoundOffNear.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRoundOffNear.Location = New System.Drawing.Point(315, 273)
        Me.txtRoundOffNear.Margin = New System.Windows.Forms.Padding(5)
        Me.txtRoundOffNear.Name = "txtRoundOffNear"
        Me.txtRoundOffNear.Size = New System.Drawing.Size(279, 27)
        Me.txtRoundOffNear.TabIndex = 7
        Me.txtRoundOffNear.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRoundOffNear.TextControl = "0.00"
        Me.txtRoundOffNear.TextDecimalLen = 2
        Me.txtRoundOffNear.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRoundOffNear.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRoundOffNear.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRoundOffNear.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtRoundOffNear.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtRoundOffNear.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRoundOffNear.TextMaxLength = 0
        Me.txtRoundOffNear.TextPasswordChar = Nothing
        Me.txtRoundOffNear.Visible = False
        '
        'frmSPCalConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(637, 414)
        Me.Controls.Add(Me.txtProfitBasis)
        Me.Controls.Add(Me.txtcalType)
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.txtFormula1)
        Me.Controls.Add(Me.txtFormula2)
        Me.Controls.Add(Me.txtPurcPriceBasis)
        Me.Controls.Add(Me.txtRoundOff)
        Me.Controls.Add(Me.txtRoundOffNear)
        Me.Controls.Add(Me.txtValues)
        Me.Controls.Add(Me.txtValues2)
        Me.Controls.Add(Me.txtValues3)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmSPCalConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSPCalConfig"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtProfitBasis As KPListDefault
    Friend WithEvents txtcalType As KPListDefault
    Friend WithEvents txtFormula2 As KPTextBox
    Friend WithEvents txtFormula1 As KPTextBox
    Friend WithEvents txtFormula As KPTextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtPurcPriceBasis As KPListDefault
    Friend WithEvents txtRoundOff As KPListDefault
    Friend WithEvents txtRoundOffNear As KPTextBox
    Friend WithEvents txtValues3 As KPTextBox
    Friend WithEvents txtValues2 As KPTextBox
    Friend WithEvents txtValues As KPTextBox
End Class
