<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDateWiseItmPrice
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
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.txtOpnBal = New CybeVia.KPTextBox()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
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
        Me.PictureBox1.Size = New System.Drawing.Size(1123, 478)
        Me.PictureBox1.TabIndex = 15372
        Me.PictureBox1.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 458)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(1116, 16)
        Me.lblBottom.TabIndex = 15381
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 456)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(1122, 21)
        Me.PictureBottom.TabIndex = 15380
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1085, 17)
        Me.lblTitle.TabIndex = 15379
        Me.lblTitle.Text = "Closing Stock Value"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(1099, 3)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15378
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(1, 1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(1121, 21)
        Me.lblp.TabIndex = 15377
        Me.lblp.TabStop = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 28)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1102, 416)
        Me.KpGridW1.TabIndex = 15382
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(492, 227)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(138, 25)
        Me.txtDate.TabIndex = 15383
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "04-01-2018"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        Me.txtDate.Visible = False
        '
        'txtOpnBal
        '
        Me.txtOpnBal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOpnBal.Location = New System.Drawing.Point(387, 129)
        Me.txtOpnBal.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtOpnBal.Name = "txtOpnBal"
        Me.txtOpnBal.Size = New System.Drawing.Size(123, 28)
        Me.txtOpnBal.TabIndex = 15384
        Me.txtOpnBal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOpnBal.TextControl = "0.00"
        Me.txtOpnBal.TextDecimalLen = 2
        Me.txtOpnBal.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtOpnBal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOpnBal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOpnBal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpnBal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOpnBal.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtOpnBal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOpnBal.TextMaxLength = 0
        Me.txtOpnBal.TextPasswordChar = Nothing
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(362, 287)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(209, 24)
        Me.KpListDefault1.TabIndex = 15385
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'frmDateWiseItmPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1123, 478)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.txtOpnBal)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmDateWiseItmPrice"
        Me.ShowInTaskbar = False
        Me.Text = "frmDateWiseItmPrice"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtDate As CybeVia.KPTextBox
    Friend WithEvents txtOpnBal As CybeVia.KPTextBox
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault
End Class
