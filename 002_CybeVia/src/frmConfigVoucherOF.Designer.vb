<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigVoucherOF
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
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNumeric = New KPTextBox
        Me.txtDescription = New KPTextBox
        Me.ListYesNo = New KPListDefault
        Me.ListType = New KPListDefault
        Me.KpGridW1 = New KPGridW
        Me.KpGroup1 = New KPGroup
        Me.KpListDefault1 = New KPListDefault
        Me.KpListDefault2 = New KPListDefault
        Me.txtName = New KPTextBox
        Me.SuspendLayout()
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(158, 522)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(85, 20)
        Me.TextBox2.TabIndex = 15156
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(401, 522)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(93, 20)
        Me.TextBox1.TabIndex = 15155
        Me.TextBox1.Visible = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(634, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15153
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(178, 16)
        Me.lblTitle.TabIndex = 33
        Me.lblTitle.Text = "Voucher Optional Feilds "
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(279, 523)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(4, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(648, 22)
        Me.Label2.TabIndex = 15151
        '
        'txtNumeric
        '
        Me.txtNumeric.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNumeric.Location = New System.Drawing.Point(419, 225)
        Me.txtNumeric.Name = "txtNumeric"
        Me.txtNumeric.Size = New System.Drawing.Size(143, 22)
        Me.txtNumeric.TabIndex = 15307
        Me.txtNumeric.TextAlign = TextAlign.TextAlignLeft
        Me.txtNumeric.TextControl = "0"
        Me.txtNumeric.TextDecimalLen = 2
        Me.txtNumeric.TextListLocked = TextListLocked.LockFalse
        Me.txtNumeric.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNumeric.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumeric.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNumeric.TextLoadType = TextLoadType.NumbericOnly
        Me.txtNumeric.TextLocked = TextLocked.LockFalse
        Me.txtNumeric.TextMaxLength = 20
        Me.txtNumeric.TextPasswordChar = Nothing
        Me.txtNumeric.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(269, 238)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(143, 22)
        Me.txtDescription.TabIndex = 15306
        Me.txtDescription.TextAlign = TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextListLocked = TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = TextLoadType.ProperCase
        Me.txtDescription.TextLocked = TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 20
        Me.txtDescription.TextPasswordChar = Nothing
        Me.txtDescription.Visible = False
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(401, 266)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo.TabIndex = 15252
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'ListType
        '
        Me.ListType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListType.ListLoadType = ListLoadType.AccCategory
        Me.ListType.Location = New System.Drawing.Point(211, 266)
        Me.ListType.Name = "ListType"
        Me.ListType.Size = New System.Drawing.Size(161, 26)
        Me.ListType.TabIndex = 15251
        Me.ListType.TextControl = ""
        Me.ListType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListType.TextListHeight = 114
        Me.ListType.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 42)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(543, 444)
        Me.KpGridW1.TabIndex = 0
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(3, 3)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(649, 551)
        Me.KpGroup1.TabIndex = 15150
        Me.KpGroup1.TextControl = ""
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(312, 123)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(161, 26)
        Me.KpListDefault1.TabIndex = 15309
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        Me.KpListDefault1.Visible = False
        '
        'KpListDefault2
        '
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault2.Location = New System.Drawing.Point(312, 91)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(161, 26)
        Me.KpListDefault2.TabIndex = 15308
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        Me.KpListDefault2.Visible = False
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(312, 63)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(143, 22)
        Me.txtName.TabIndex = 15310
        Me.txtName.TextAlign = TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = TextLoadType.ProperCase
        Me.txtName.TextLocked = TextLocked.LockFalse
        Me.txtName.TextMaxLength = 0
        Me.txtName.TextPasswordChar = Nothing
        Me.txtName.Visible = False
        '
        'frmConfigVoucherOF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 559)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.KpListDefault2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtNumeric)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.ListType)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigVoucherOF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigVoucherOF"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents ListType As KPListDefault
    Friend WithEvents ListYesNo As KPListDefault
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtDescription As KPTextBox
    Friend WithEvents txtNumeric As KPTextBox
    Friend WithEvents KpListDefault1 As KPListDefault
    Friend WithEvents KpListDefault2 As KPListDefault
    Friend WithEvents txtName As KPTextBox
End Class
