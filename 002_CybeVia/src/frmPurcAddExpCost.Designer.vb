<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurcAddExpCost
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtRemark5 = New CybeVia.KPTextBox()
        Me.txtRemark4 = New CybeVia.KPTextBox()
        Me.txtRemark3 = New CybeVia.KPTextBox()
        Me.txtRemark2 = New CybeVia.KPTextBox()
        Me.txtRemark1 = New CybeVia.KPTextBox()
        Me.txtV5 = New CybeVia.KPTextBox()
        Me.txtV4 = New CybeVia.KPTextBox()
        Me.txtV3 = New CybeVia.KPTextBox()
        Me.txtV2 = New CybeVia.KPTextBox()
        Me.txtV1 = New CybeVia.KPTextBox()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(311, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 16)
        Me.Label4.TabIndex = 15400
        Me.Label4.Text = "Remarks"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(59, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 15399
        Me.Label3.Text = "Values"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(248, 200)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(0, 243)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(564, 19)
        Me.lblBottom.TabIndex = 15397
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 242)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(565, 21)
        Me.PictureBottom.TabIndex = 15396
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(91, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(361, 17)
        Me.lblTitle.TabIndex = 15395
        Me.lblTitle.Text = "Additional Expense to Effect the Cost of Voucher"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(546, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15394
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(565, 21)
        Me.lblp.TabIndex = 15393
        Me.lblp.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 183)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 22)
        Me.Label1.TabIndex = 15411
        Me.Label1.Text = "0.00"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(565, 263)
        Me.PictureBox1.TabIndex = 15412
        Me.PictureBox1.TabStop = False
        '
        'txtRemark5
        '
        Me.txtRemark5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemark5.Location = New System.Drawing.Point(160, 155)
        Me.txtRemark5.Name = "txtRemark5"
        Me.txtRemark5.Size = New System.Drawing.Size(398, 22)
        Me.txtRemark5.TabIndex = 9
        Me.txtRemark5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemark5.TextControl = ""
        Me.txtRemark5.TextDecimalLen = 2
        Me.txtRemark5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemark5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemark5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemark5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemark5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRemark5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemark5.TextMaxLength = 50
        Me.txtRemark5.TextPasswordChar = Nothing
        '
        'txtRemark4
        '
        Me.txtRemark4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemark4.Location = New System.Drawing.Point(160, 127)
        Me.txtRemark4.Name = "txtRemark4"
        Me.txtRemark4.Size = New System.Drawing.Size(398, 22)
        Me.txtRemark4.TabIndex = 7
        Me.txtRemark4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemark4.TextControl = ""
        Me.txtRemark4.TextDecimalLen = 2
        Me.txtRemark4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemark4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemark4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemark4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemark4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRemark4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemark4.TextMaxLength = 50
        Me.txtRemark4.TextPasswordChar = Nothing
        '
        'txtRemark3
        '
        Me.txtRemark3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemark3.Location = New System.Drawing.Point(160, 100)
        Me.txtRemark3.Name = "txtRemark3"
        Me.txtRemark3.Size = New System.Drawing.Size(398, 22)
        Me.txtRemark3.TabIndex = 5
        Me.txtRemark3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemark3.TextControl = ""
        Me.txtRemark3.TextDecimalLen = 2
        Me.txtRemark3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemark3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemark3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemark3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemark3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRemark3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemark3.TextMaxLength = 50
        Me.txtRemark3.TextPasswordChar = Nothing
        '
        'txtRemark2
        '
        Me.txtRemark2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemark2.Location = New System.Drawing.Point(160, 74)
        Me.txtRemark2.Name = "txtRemark2"
        Me.txtRemark2.Size = New System.Drawing.Size(398, 22)
        Me.txtRemark2.TabIndex = 3
        Me.txtRemark2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemark2.TextControl = ""
        Me.txtRemark2.TextDecimalLen = 2
        Me.txtRemark2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemark2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemark2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemark2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemark2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRemark2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemark2.TextMaxLength = 50
        Me.txtRemark2.TextPasswordChar = Nothing
        '
        'txtRemark1
        '
        Me.txtRemark1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemark1.Location = New System.Drawing.Point(160, 49)
        Me.txtRemark1.Name = "txtRemark1"
        Me.txtRemark1.Size = New System.Drawing.Size(398, 22)
        Me.txtRemark1.TabIndex = 1
        Me.txtRemark1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemark1.TextControl = ""
        Me.txtRemark1.TextDecimalLen = 2
        Me.txtRemark1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemark1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemark1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemark1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemark1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRemark1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemark1.TextMaxLength = 50
        Me.txtRemark1.TextPasswordChar = Nothing
        '
        'txtV5
        '
        Me.txtV5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtV5.Location = New System.Drawing.Point(12, 155)
        Me.txtV5.Name = "txtV5"
        Me.txtV5.Size = New System.Drawing.Size(143, 22)
        Me.txtV5.TabIndex = 8
        Me.txtV5.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtV5.TextControl = "0.00"
        Me.txtV5.TextDecimalLen = 2
        Me.txtV5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtV5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtV5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtV5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtV5.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtV5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtV5.TextMaxLength = 0
        Me.txtV5.TextPasswordChar = Nothing
        '
        'txtV4
        '
        Me.txtV4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtV4.Location = New System.Drawing.Point(12, 127)
        Me.txtV4.Name = "txtV4"
        Me.txtV4.Size = New System.Drawing.Size(143, 22)
        Me.txtV4.TabIndex = 6
        Me.txtV4.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtV4.TextControl = "0.00"
        Me.txtV4.TextDecimalLen = 2
        Me.txtV4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtV4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtV4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtV4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtV4.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtV4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtV4.TextMaxLength = 0
        Me.txtV4.TextPasswordChar = Nothing
        '
        'txtV3
        '
        Me.txtV3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtV3.Location = New System.Drawing.Point(12, 100)
        Me.txtV3.Name = "txtV3"
        Me.txtV3.Size = New System.Drawing.Size(143, 22)
        Me.txtV3.TabIndex = 4
        Me.txtV3.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtV3.TextControl = "0.00"
        Me.txtV3.TextDecimalLen = 2
        Me.txtV3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtV3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtV3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtV3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtV3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtV3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtV3.TextMaxLength = 0
        Me.txtV3.TextPasswordChar = Nothing
        '
        'txtV2
        '
        Me.txtV2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtV2.Location = New System.Drawing.Point(12, 74)
        Me.txtV2.Name = "txtV2"
        Me.txtV2.Size = New System.Drawing.Size(143, 22)
        Me.txtV2.TabIndex = 2
        Me.txtV2.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtV2.TextControl = "0.00"
        Me.txtV2.TextDecimalLen = 2
        Me.txtV2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtV2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtV2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtV2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtV2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtV2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtV2.TextMaxLength = 0
        Me.txtV2.TextPasswordChar = Nothing
        '
        'txtV1
        '
        Me.txtV1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtV1.Location = New System.Drawing.Point(12, 49)
        Me.txtV1.Name = "txtV1"
        Me.txtV1.Size = New System.Drawing.Size(143, 22)
        Me.txtV1.TabIndex = 0
        Me.txtV1.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtV1.TextControl = "0.00"
        Me.txtV1.TextDecimalLen = 2
        Me.txtV1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtV1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtV1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtV1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtV1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtV1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtV1.TextMaxLength = 0
        Me.txtV1.TextPasswordChar = Nothing
        '
        'frmPurcAddExpCost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 263)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRemark5)
        Me.Controls.Add(Me.txtRemark4)
        Me.Controls.Add(Me.txtRemark3)
        Me.Controls.Add(Me.txtRemark2)
        Me.Controls.Add(Me.txtRemark1)
        Me.Controls.Add(Me.txtV5)
        Me.Controls.Add(Me.txtV4)
        Me.Controls.Add(Me.txtV3)
        Me.Controls.Add(Me.txtV2)
        Me.Controls.Add(Me.txtV1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmPurcAddExpCost"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPurcAddExpCost"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents txtV1 As CybeVia.KPTextBox
    Friend WithEvents txtV2 As CybeVia.KPTextBox
    Friend WithEvents txtV3 As CybeVia.KPTextBox
    Friend WithEvents txtV4 As CybeVia.KPTextBox
    Friend WithEvents txtV5 As CybeVia.KPTextBox
    Friend WithEvents txtRemark1 As CybeVia.KPTextBox
    Friend WithEvents txtRemark2 As CybeVia.KPTextBox
    Friend WithEvents txtRemark3 As CybeVia.KPTextBox
    Friend WithEvents txtRemark4 As CybeVia.KPTextBox
    Friend WithEvents txtRemark5 As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
