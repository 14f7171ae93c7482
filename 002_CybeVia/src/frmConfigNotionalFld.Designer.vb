<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigNotionalFld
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
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFieldName = New CybeVia.KPTextBox()
        Me.txtFieldNature = New CybeVia.KPListDefault()
        Me.txtCalOn = New CybeVia.KPListDefault()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNotionalField = New CybeVia.KPTextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 16)
        Me.Label6.TabIndex = 15192
        Me.Label6.Text = "Notional Field Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 16)
        Me.Label1.TabIndex = 15190
        Me.Label1.Text = "Notional Field Nature"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(394, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15188
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(161, 181)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(414, 22)
        Me.Label2.TabIndex = 15187
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(414, 221)
        Me.PictureBox1.TabIndex = 15194
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 16)
        Me.Label3.TabIndex = 15196
        Me.Label3.Text = "Notional Calculate On"
        '
        'txtFieldName
        '
        Me.txtFieldName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFieldName.Location = New System.Drawing.Point(161, 31)
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.Size = New System.Drawing.Size(224, 23)
        Me.txtFieldName.TabIndex = 0
        Me.txtFieldName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFieldName.TextControl = ""
        Me.txtFieldName.TextDecimalLen = 2
        Me.txtFieldName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFieldName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFieldName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFieldName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFieldName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFieldName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFieldName.TextMaxLength = 0
        Me.txtFieldName.TextPasswordChar = Nothing
        '
        'txtFieldNature
        '
        Me.txtFieldNature.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFieldNature.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFieldNature.Location = New System.Drawing.Point(161, 59)
        Me.txtFieldNature.Name = "txtFieldNature"
        Me.txtFieldNature.Size = New System.Drawing.Size(225, 23)
        Me.txtFieldNature.TabIndex = 1
        Me.txtFieldNature.TextControl = "Percentage"
        Me.txtFieldNature.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFieldNature.TextListHeight = 114
        '
        'txtCalOn
        '
        Me.txtCalOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCalOn.Location = New System.Drawing.Point(161, 88)
        Me.txtCalOn.Name = "txtCalOn"
        Me.txtCalOn.Size = New System.Drawing.Size(225, 23)
        Me.txtCalOn.TabIndex = 2
        Me.txtCalOn.TextControl = "Item Price"
        Me.txtCalOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCalOn.TextListHeight = 114
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(286, 16)
        Me.Label5.TabIndex = 15197
        Me.Label5.Text = "Effect The Item Wise Cost Of Goods In Voucher"
        '
        'txtNotionalField
        '
        Me.txtNotionalField.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotionalField.Location = New System.Drawing.Point(307, 117)
        Me.txtNotionalField.Name = "txtNotionalField"
        Me.txtNotionalField.Size = New System.Drawing.Size(25, 26)
        Me.txtNotionalField.TabIndex = 3
        Me.txtNotionalField.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotionalField.TextControl = "N"
        Me.txtNotionalField.TextDecimalLen = 2
        Me.txtNotionalField.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotionalField.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotionalField.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotionalField.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotionalField.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNotionalField.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotionalField.TextMaxLength = 2
        Me.txtNotionalField.TextPasswordChar = Nothing
        '
        'frmConfigNotionalFld
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 221)
        Me.Controls.Add(Me.txtFieldName)
        Me.Controls.Add(Me.txtFieldNature)
        Me.Controls.Add(Me.txtCalOn)
        Me.Controls.Add(Me.txtNotionalField)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigNotionalFld"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigNotionalFld"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFieldNature As CybeVia.KPListDefault
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCalOn As CybeVia.KPListDefault
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFieldName As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNotionalField As CybeVia.KPTextBox
End Class
