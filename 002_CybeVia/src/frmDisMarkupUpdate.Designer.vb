<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisMarkupUpdate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdUpdateNewDiscount = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtValueUpdated = New CybeVia.KPListDefault()
        Me.txtItemGroup = New CybeVia.KPListBox()
        Me.txtSpcDiscount5 = New CybeVia.KPTextBox()
        Me.txtSpcDiscount4 = New CybeVia.KPTextBox()
        Me.txtSpcDiscount3 = New CybeVia.KPTextBox()
        Me.txtSpcDiscount2 = New CybeVia.KPTextBox()
        Me.txtSpcDiscount1 = New CybeVia.KPTextBox()
        Me.txtApplyOnGrp = New CybeVia.KPTextBox()
        Me.txtSpcGrpOnly = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(925, 1)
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
        Me.Label3.Location = New System.Drawing.Point(1, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(255, 16)
        Me.Label3.TabIndex = 15183
        Me.Label3.Text = "Update Item wise Discount / Markup"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(361, 369)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(128, 23)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "Update in Voucher"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(943, 22)
        Me.Label2.TabIndex = 15182
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(943, 430)
        Me.PictureBox1.TabIndex = 15185
        Me.PictureBox1.TabStop = False
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(506, 368)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(128, 25)
        Me.cmdQuit.TabIndex = 12
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(197, 16)
        Me.Label5.TabIndex = 15288
        Me.Label5.Text = "Select value type to be updated"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 16)
        Me.Label1.TabIndex = 15289
        Me.Label1.Text = "Specify New Discount"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(157, 16)
        Me.Label6.TabIndex = 15290
        Me.Label6.Text = "Apply on One Item Group"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(199, 16)
        Me.Label7.TabIndex = 15294
        Me.Label7.Text = "Show Specified Group Item Only"
        '
        'cmdUpdateNewDiscount
        '
        Me.cmdUpdateNewDiscount.Location = New System.Drawing.Point(787, 122)
        Me.cmdUpdateNewDiscount.Name = "cmdUpdateNewDiscount"
        Me.cmdUpdateNewDiscount.Size = New System.Drawing.Size(128, 23)
        Me.cmdUpdateNewDiscount.TabIndex = 9
        Me.cmdUpdateNewDiscount.Text = "Update New Discount"
        Me.cmdUpdateNewDiscount.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(12, 408)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(931, 22)
        Me.Label8.TabIndex = 15296
        Me.Label8.Text = "F2- update discount, Esc. - exit, F9 - remove line"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Location = New System.Drawing.Point(0, 408)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(943, 22)
        Me.Label9.TabIndex = 15295
        '
        'txtValueUpdated
        '
        Me.txtValueUpdated.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValueUpdated.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtValueUpdated.Location = New System.Drawing.Point(215, 35)
        Me.txtValueUpdated.Name = "txtValueUpdated"
        Me.txtValueUpdated.Size = New System.Drawing.Size(209, 23)
        Me.txtValueUpdated.TabIndex = 0
        Me.txtValueUpdated.TextControl = ""
        Me.txtValueUpdated.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtValueUpdated.TextListHeight = 114
        '
        'txtItemGroup
        '
        Me.txtItemGroup.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtItemGroup.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItemGroup.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtItemGroup.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtItemGroup.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItemGroup.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemGroup.Location = New System.Drawing.Point(255, 95)
        Me.txtItemGroup.Name = "txtItemGroup"
        Me.txtItemGroup.Size = New System.Drawing.Size(259, 24)
        Me.txtItemGroup.TabIndex = 7
        Me.txtItemGroup.TextControl = ""
        Me.txtItemGroup.TextGridListName = ""
        Me.txtItemGroup.TextListBefore = ""
        Me.txtItemGroup.TextListHeight = 114
        Me.txtItemGroup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemGroup.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtItemGroup.Visible = False
        '
        'txtSpcDiscount5
        '
        Me.txtSpcDiscount5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcDiscount5.Location = New System.Drawing.Point(459, 65)
        Me.txtSpcDiscount5.Name = "txtSpcDiscount5"
        Me.txtSpcDiscount5.Size = New System.Drawing.Size(55, 22)
        Me.txtSpcDiscount5.TabIndex = 5
        Me.txtSpcDiscount5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcDiscount5.TextControl = ""
        Me.txtSpcDiscount5.TextDecimalLen = 2
        Me.txtSpcDiscount5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcDiscount5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcDiscount5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcDiscount5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcDiscount5.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSpcDiscount5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcDiscount5.TextMaxLength = 0
        Me.txtSpcDiscount5.TextPasswordChar = Nothing
        '
        'txtSpcDiscount4
        '
        Me.txtSpcDiscount4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcDiscount4.Location = New System.Drawing.Point(398, 65)
        Me.txtSpcDiscount4.Name = "txtSpcDiscount4"
        Me.txtSpcDiscount4.Size = New System.Drawing.Size(55, 22)
        Me.txtSpcDiscount4.TabIndex = 4
        Me.txtSpcDiscount4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcDiscount4.TextControl = ""
        Me.txtSpcDiscount4.TextDecimalLen = 2
        Me.txtSpcDiscount4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcDiscount4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcDiscount4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcDiscount4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcDiscount4.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSpcDiscount4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcDiscount4.TextMaxLength = 0
        Me.txtSpcDiscount4.TextPasswordChar = Nothing
        '
        'txtSpcDiscount3
        '
        Me.txtSpcDiscount3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcDiscount3.Location = New System.Drawing.Point(337, 65)
        Me.txtSpcDiscount3.Name = "txtSpcDiscount3"
        Me.txtSpcDiscount3.Size = New System.Drawing.Size(55, 22)
        Me.txtSpcDiscount3.TabIndex = 3
        Me.txtSpcDiscount3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcDiscount3.TextControl = ""
        Me.txtSpcDiscount3.TextDecimalLen = 2
        Me.txtSpcDiscount3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcDiscount3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcDiscount3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcDiscount3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcDiscount3.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSpcDiscount3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcDiscount3.TextMaxLength = 0
        Me.txtSpcDiscount3.TextPasswordChar = Nothing
        '
        'txtSpcDiscount2
        '
        Me.txtSpcDiscount2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcDiscount2.Location = New System.Drawing.Point(276, 65)
        Me.txtSpcDiscount2.Name = "txtSpcDiscount2"
        Me.txtSpcDiscount2.Size = New System.Drawing.Size(55, 22)
        Me.txtSpcDiscount2.TabIndex = 2
        Me.txtSpcDiscount2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcDiscount2.TextControl = ""
        Me.txtSpcDiscount2.TextDecimalLen = 2
        Me.txtSpcDiscount2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcDiscount2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcDiscount2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcDiscount2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcDiscount2.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSpcDiscount2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcDiscount2.TextMaxLength = 0
        Me.txtSpcDiscount2.TextPasswordChar = Nothing
        '
        'txtSpcDiscount1
        '
        Me.txtSpcDiscount1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcDiscount1.Location = New System.Drawing.Point(215, 65)
        Me.txtSpcDiscount1.Name = "txtSpcDiscount1"
        Me.txtSpcDiscount1.Size = New System.Drawing.Size(55, 22)
        Me.txtSpcDiscount1.TabIndex = 1
        Me.txtSpcDiscount1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcDiscount1.TextControl = ""
        Me.txtSpcDiscount1.TextDecimalLen = 2
        Me.txtSpcDiscount1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcDiscount1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcDiscount1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcDiscount1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcDiscount1.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSpcDiscount1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcDiscount1.TextMaxLength = 0
        Me.txtSpcDiscount1.TextPasswordChar = Nothing
        '
        'txtApplyOnGrp
        '
        Me.txtApplyOnGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApplyOnGrp.Location = New System.Drawing.Point(215, 95)
        Me.txtApplyOnGrp.Name = "txtApplyOnGrp"
        Me.txtApplyOnGrp.Size = New System.Drawing.Size(25, 22)
        Me.txtApplyOnGrp.TabIndex = 6
        Me.txtApplyOnGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApplyOnGrp.TextControl = "N"
        Me.txtApplyOnGrp.TextDecimalLen = 2
        Me.txtApplyOnGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApplyOnGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApplyOnGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplyOnGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtApplyOnGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtApplyOnGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApplyOnGrp.TextMaxLength = 0
        Me.txtApplyOnGrp.TextPasswordChar = Nothing
        '
        'txtSpcGrpOnly
        '
        Me.txtSpcGrpOnly.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcGrpOnly.Location = New System.Drawing.Point(215, 125)
        Me.txtSpcGrpOnly.Name = "txtSpcGrpOnly"
        Me.txtSpcGrpOnly.Size = New System.Drawing.Size(25, 22)
        Me.txtSpcGrpOnly.TabIndex = 8
        Me.txtSpcGrpOnly.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcGrpOnly.TextControl = "N"
        Me.txtSpcGrpOnly.TextDecimalLen = 2
        Me.txtSpcGrpOnly.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcGrpOnly.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcGrpOnly.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcGrpOnly.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcGrpOnly.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcGrpOnly.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcGrpOnly.TextMaxLength = 0
        Me.txtSpcGrpOnly.TextPasswordChar = Nothing
        Me.txtSpcGrpOnly.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 153)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(850, 198)
        Me.KpGridW1.TabIndex = 10
        '
        'frmDisMarkupUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(943, 430)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtValueUpdated)
        Me.Controls.Add(Me.txtItemGroup)
        Me.Controls.Add(Me.txtSpcDiscount5)
        Me.Controls.Add(Me.txtSpcDiscount4)
        Me.Controls.Add(Me.txtSpcDiscount3)
        Me.Controls.Add(Me.txtSpcDiscount2)
        Me.Controls.Add(Me.txtSpcDiscount1)
        Me.Controls.Add(Me.txtApplyOnGrp)
        Me.Controls.Add(Me.txtSpcGrpOnly)
        Me.Controls.Add(Me.cmdUpdateNewDiscount)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmDisMarkupUpdate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDisMarkupUpdate"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtValueUpdated As KPListDefault
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSpcDiscount1 As KPTextBox
    Friend WithEvents txtApplyOnGrp As KPTextBox
    Friend WithEvents txtItemGroup As KPListBox
    Friend WithEvents txtSpcGrpOnly As KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents cmdUpdateNewDiscount As System.Windows.Forms.Button
    Friend WithEvents txtSpcDiscount2 As KPTextBox
    Friend WithEvents txtSpcDiscount3 As KPTextBox
    Friend WithEvents txtSpcDiscount4 As KPTextBox
    Friend WithEvents txtSpcDiscount5 As KPTextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
End Class
