<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRefSchedules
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.TopGrpBox = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.lblOpnStk = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.txtRefNo = New CybeVia.KPTextBox()
        Me.txtFreq = New CybeVia.KPListDefault()
        Me.txtDateStart = New CybeVia.KPText()
        Me.txtDateEnd = New CybeVia.KPText()
        Me.txtBasis = New CybeVia.KPListDefault()
        Me.txtQty = New CybeVia.KPTextBox()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(352, 17)
        Me.lblTitle.TabIndex = 15380
        Me.lblTitle.Text = "Reference Schedules"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(383, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15379
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TopGrpBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopGrpBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopGrpBox.Location = New System.Drawing.Point(0, 0)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(403, 21)
        Me.TopGrpBox.TabIndex = 15378
        Me.TopGrpBox.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(5, 316)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(386, 20)
        Me.lblBottom.TabIndex = 15382
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 315)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(403, 21)
        Me.PictureBottom.TabIndex = 15381
        Me.PictureBottom.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(403, 336)
        Me.PictureBox1.TabIndex = 15383
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 146)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 16)
        Me.Label2.TabIndex = 15385
        Me.Label2.Text = "Start Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 177)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 15387
        Me.Label1.Text = "End Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 238)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 16)
        Me.Label3.TabIndex = 15389
        Me.Label3.Text = "Qty."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 15390
        Me.Label4.Text = "Frequency"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 16)
        Me.Label5.TabIndex = 15392
        Me.Label5.Text = "Basis"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 16)
        Me.Label6.TabIndex = 15394
        Me.Label6.Text = "Ref No."
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(171, 275)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(53, 23)
        Me.CmdQuit.TabIndex = 7
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(92, 275)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(53, 23)
        Me.CmdSave.TabIndex = 6
        Me.CmdSave.Text = "Apply"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(5, 48)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(396, 22)
        Me.lblOpnStk.TabIndex = 15496
        Me.lblOpnStk.Text = "Main Qty : 500"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(4, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(397, 22)
        Me.lblItem.TabIndex = 15495
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRefNo
        '
        Me.txtRefNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRefNo.Location = New System.Drawing.Point(92, 83)
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.Size = New System.Drawing.Size(178, 22)
        Me.txtRefNo.TabIndex = 0
        Me.txtRefNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRefNo.TextControl = ""
        Me.txtRefNo.TextDecimalLen = 2
        Me.txtRefNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRefNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRefNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRefNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRefNo.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtRefNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRefNo.TextMaxLength = 0
        Me.txtRefNo.TextPasswordChar = Nothing
        '
        'txtFreq
        '
        Me.txtFreq.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFreq.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFreq.Location = New System.Drawing.Point(92, 111)
        Me.txtFreq.Name = "txtFreq"
        Me.txtFreq.Size = New System.Drawing.Size(178, 24)
        Me.txtFreq.TabIndex = 1
        Me.txtFreq.TextControl = ""
        Me.txtFreq.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFreq.TextListHeight = 114
        '
        'txtDateStart
        '
        Me.txtDateStart.Location = New System.Drawing.Point(92, 146)
        Me.txtDateStart.Name = "txtDateStart"
        Me.txtDateStart.Size = New System.Drawing.Size(101, 25)
        Me.txtDateStart.TabIndex = 2
        Me.txtDateStart.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDateStart.TextControl = "01-Apr-2021"
        Me.txtDateStart.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateStart.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtDateStart.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateStart.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateStart.TextDrCrBefore = "D"
        Me.txtDateStart.TextEDecimalLen = 2
        Me.txtDateStart.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDateStart.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDateStart.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDateStart.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDateStart.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDateStart.TextYesNoBefore = "Y"
        '
        'txtDateEnd
        '
        Me.txtDateEnd.Location = New System.Drawing.Point(92, 177)
        Me.txtDateEnd.Name = "txtDateEnd"
        Me.txtDateEnd.Size = New System.Drawing.Size(101, 25)
        Me.txtDateEnd.TabIndex = 3
        Me.txtDateEnd.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDateEnd.TextControl = "01-Apr-2021"
        Me.txtDateEnd.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateEnd.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtDateEnd.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateEnd.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateEnd.TextDrCrBefore = "D"
        Me.txtDateEnd.TextEDecimalLen = 2
        Me.txtDateEnd.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDateEnd.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDateEnd.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDateEnd.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDateEnd.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDateEnd.TextYesNoBefore = "Y"
        '
        'txtBasis
        '
        Me.txtBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBasis.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBasis.Location = New System.Drawing.Point(92, 208)
        Me.txtBasis.Name = "txtBasis"
        Me.txtBasis.Size = New System.Drawing.Size(178, 24)
        Me.txtBasis.TabIndex = 4
        Me.txtBasis.TextControl = ""
        Me.txtBasis.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBasis.TextListHeight = 114
        '
        'txtQty
        '
        Me.txtQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtQty.Location = New System.Drawing.Point(92, 238)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(101, 22)
        Me.txtQty.TabIndex = 5
        Me.txtQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtQty.TextControl = "0.00"
        Me.txtQty.TextDecimalLen = 2
        Me.txtQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtQty.TextMaxLength = 0
        Me.txtQty.TextPasswordChar = Nothing
        '
        'frmRefSchedules
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(403, 336)
        Me.Controls.Add(Me.txtRefNo)
        Me.Controls.Add(Me.txtFreq)
        Me.Controls.Add(Me.txtDateStart)
        Me.Controls.Add(Me.txtDateEnd)
        Me.Controls.Add(Me.txtBasis)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmRefSchedules"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRefSchedules"
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents TopGrpBox As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtDateStart As CybeVia.KPText
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDateEnd As CybeVia.KPText
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtQty As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBasis As CybeVia.KPListDefault
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRefNo As CybeVia.KPTextBox
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents txtFreq As CybeVia.KPListDefault
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label

End Class
