<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigAccAutoAlias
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
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.KpTextBox6 = New CybeVia.KPTextBox
        Me.KpTextBox7 = New CybeVia.KPTextBox
        Me.KpTextBox4 = New CybeVia.KPTextBox
        Me.KpTextBox3 = New CybeVia.KPTextBox
        Me.KpTextBox2 = New CybeVia.KPTextBox
        Me.KpTextBox1 = New CybeVia.KPTextBox
        Me.KpTextBox5 = New CybeVia.KPTextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(431, 225)
        Me.PictureBox1.TabIndex = 15386
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(431, 21)
        Me.lblp.TabIndex = 15393
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 204)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(431, 21)
        Me.PictureBottom.TabIndex = 15395
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(2, 205)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(427, 19)
        Me.lblBottom.TabIndex = 15398
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(409, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15396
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
        Me.lblTitle.Size = New System.Drawing.Size(427, 17)
        Me.lblTitle.TabIndex = 15397
        Me.lblTitle.Text = "Account Auto Alias"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(170, 174)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(227, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 16)
        Me.Label6.TabIndex = 15438
        Me.Label6.Text = "Pading Char"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 140)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 16)
        Me.Label7.TabIndex = 15436
        Me.Label7.Text = "Total Length"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 15434
        Me.Label3.Text = "Fix Length"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 15432
        Me.Label2.Text = "Starting Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 16)
        Me.Label5.TabIndex = 15428
        Me.Label5.Text = "Prefix"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(253, 16)
        Me.Label8.TabIndex = 15426
        Me.Label8.Text = "Seperate Coding for Each Account Group"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(227, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 16)
        Me.Label1.TabIndex = 15430
        Me.Label1.Text = "Suffix"
        '
        'KpTextBox6
        '
        Me.KpTextBox6.Location = New System.Drawing.Point(322, 139)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(88, 22)
        Me.KpTextBox6.TabIndex = 6
        Me.KpTextBox6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox6.TextControl = "0"
        Me.KpTextBox6.TextDecimalLen = 2
        Me.KpTextBox6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 0
        Me.KpTextBox6.TextPasswordChar = Nothing
        Me.KpTextBox6.Visible = False
        '
        'KpTextBox7
        '
        Me.KpTextBox7.Location = New System.Drawing.Point(132, 137)
        Me.KpTextBox7.Name = "KpTextBox7"
        Me.KpTextBox7.Size = New System.Drawing.Size(88, 22)
        Me.KpTextBox7.TabIndex = 5
        Me.KpTextBox7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox7.TextControl = "9"
        Me.KpTextBox7.TextDecimalLen = 2
        Me.KpTextBox7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox7.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox7.TextMaxLength = 0
        Me.KpTextBox7.TextPasswordChar = Nothing
        Me.KpTextBox7.Visible = False
        '
        'KpTextBox4
        '
        Me.KpTextBox4.Location = New System.Drawing.Point(132, 108)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(22, 22)
        Me.KpTextBox4.TabIndex = 4
        Me.KpTextBox4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox4.TextControl = "N"
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        Me.KpTextBox4.Visible = False
        '
        'KpTextBox3
        '
        Me.KpTextBox3.Location = New System.Drawing.Point(132, 79)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(88, 22)
        Me.KpTextBox3.TabIndex = 3
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = "1"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        Me.KpTextBox3.Visible = False
        '
        'KpTextBox2
        '
        Me.KpTextBox2.Location = New System.Drawing.Point(322, 53)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(88, 22)
        Me.KpTextBox2.TabIndex = 2
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        Me.KpTextBox2.Visible = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.Location = New System.Drawing.Point(132, 53)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(88, 22)
        Me.KpTextBox1.TabIndex = 1
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        Me.KpTextBox1.Visible = False
        '
        'KpTextBox5
        '
        Me.KpTextBox5.Location = New System.Drawing.Point(322, 28)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(22, 22)
        Me.KpTextBox5.TabIndex = 0
        Me.KpTextBox5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox5.TextControl = "Y"
        Me.KpTextBox5.TextDecimalLen = 2
        Me.KpTextBox5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 0
        Me.KpTextBox5.TextPasswordChar = Nothing
        '
        'frmConfigAccAutoAlias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 225)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.KpTextBox6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.KpTextBox7)
        Me.Controls.Add(Me.KpTextBox4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpTextBox3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.KpTextBox5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigAccAutoAlias"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigAccAutoAlias"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox6 As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox7 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox4 As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox5 As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
