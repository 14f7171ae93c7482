<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVchNotesOld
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
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtNotes10 = New CybeVia.KPTextBox()
        Me.txtNotes9 = New CybeVia.KPTextBox()
        Me.txtNotes8 = New CybeVia.KPTextBox()
        Me.txtNotes7 = New CybeVia.KPTextBox()
        Me.txtNotes6 = New CybeVia.KPTextBox()
        Me.txtNotes5 = New CybeVia.KPTextBox()
        Me.txtNotes4 = New CybeVia.KPTextBox()
        Me.txtNotes3 = New CybeVia.KPTextBox()
        Me.txtNotes2 = New CybeVia.KPTextBox()
        Me.txtNotes1 = New CybeVia.KPTextBox()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.lblTitle.Size = New System.Drawing.Size(925, 20)
        Me.lblTitle.TabIndex = 15359
        Me.lblTitle.Text = "Voucher Notes"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(960, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15358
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
        Me.lblp.Size = New System.Drawing.Size(978, 22)
        Me.lblp.TabIndex = 15357
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(12, 330)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(938, 19)
        Me.lblBottom.TabIndex = 15361
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 329)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(978, 21)
        Me.PictureBottom.TabIndex = 15360
        Me.PictureBottom.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(978, 350)
        Me.PictureBox1.TabIndex = 15362
        Me.PictureBox1.TabStop = False
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.Location = New System.Drawing.Point(7, 256)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(61, 16)
        Me.Label105.TabIndex = 15382
        Me.Label105.Text = "Notes 10"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(7, 231)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(54, 16)
        Me.Label106.TabIndex = 15381
        Me.Label106.Text = "Notes 9"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.Location = New System.Drawing.Point(7, 206)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(54, 16)
        Me.Label107.TabIndex = 15380
        Me.Label107.Text = "Notes 8"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(7, 181)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(54, 16)
        Me.Label108.TabIndex = 15379
        Me.Label108.Text = "Notes 7"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(7, 156)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(54, 16)
        Me.Label109.TabIndex = 15378
        Me.Label109.Text = "Notes 6"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(7, 131)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(54, 16)
        Me.Label110.TabIndex = 15377
        Me.Label110.Text = "Notes 5"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(7, 106)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(54, 16)
        Me.Label111.TabIndex = 15376
        Me.Label111.Text = "Notes 4"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.Location = New System.Drawing.Point(7, 81)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(54, 16)
        Me.Label112.TabIndex = 15375
        Me.Label112.Text = "Notes 3"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.Location = New System.Drawing.Point(7, 56)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(54, 16)
        Me.Label113.TabIndex = 15374
        Me.Label113.Text = "Notes 2"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(7, 31)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(54, 16)
        Me.Label114.TabIndex = 15373
        Me.Label114.Text = "Notes 1"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(455, 299)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 24)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtNotes10
        '
        Me.txtNotes10.Location = New System.Drawing.Point(140, 254)
        Me.txtNotes10.Margin = New System.Windows.Forms.Padding(7, 4, 7, 4)
        Me.txtNotes10.Name = "txtNotes10"
        Me.txtNotes10.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes10.TabIndex = 9
        Me.txtNotes10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes10.TextControl = ""
        Me.txtNotes10.TextDecimalLen = 2
        Me.txtNotes10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes10.TextMaxLength = 80
        Me.txtNotes10.TextPasswordChar = Nothing
        '
        'txtNotes9
        '
        Me.txtNotes9.Location = New System.Drawing.Point(140, 229)
        Me.txtNotes9.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes9.Name = "txtNotes9"
        Me.txtNotes9.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes9.TabIndex = 8
        Me.txtNotes9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes9.TextControl = ""
        Me.txtNotes9.TextDecimalLen = 2
        Me.txtNotes9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes9.TextMaxLength = 80
        Me.txtNotes9.TextPasswordChar = Nothing
        '
        'txtNotes8
        '
        Me.txtNotes8.Location = New System.Drawing.Point(140, 204)
        Me.txtNotes8.Margin = New System.Windows.Forms.Padding(7, 4, 7, 4)
        Me.txtNotes8.Name = "txtNotes8"
        Me.txtNotes8.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes8.TabIndex = 7
        Me.txtNotes8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes8.TextControl = ""
        Me.txtNotes8.TextDecimalLen = 2
        Me.txtNotes8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes8.TextMaxLength = 80
        Me.txtNotes8.TextPasswordChar = Nothing
        '
        'txtNotes7
        '
        Me.txtNotes7.Location = New System.Drawing.Point(140, 179)
        Me.txtNotes7.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes7.Name = "txtNotes7"
        Me.txtNotes7.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes7.TabIndex = 6
        Me.txtNotes7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes7.TextControl = ""
        Me.txtNotes7.TextDecimalLen = 2
        Me.txtNotes7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes7.TextMaxLength = 80
        Me.txtNotes7.TextPasswordChar = Nothing
        '
        'txtNotes6
        '
        Me.txtNotes6.Location = New System.Drawing.Point(140, 154)
        Me.txtNotes6.Margin = New System.Windows.Forms.Padding(7, 4, 7, 4)
        Me.txtNotes6.Name = "txtNotes6"
        Me.txtNotes6.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes6.TabIndex = 5
        Me.txtNotes6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes6.TextControl = ""
        Me.txtNotes6.TextDecimalLen = 2
        Me.txtNotes6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes6.TextMaxLength = 80
        Me.txtNotes6.TextPasswordChar = Nothing
        '
        'txtNotes5
        '
        Me.txtNotes5.Location = New System.Drawing.Point(140, 129)
        Me.txtNotes5.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes5.Name = "txtNotes5"
        Me.txtNotes5.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes5.TabIndex = 4
        Me.txtNotes5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes5.TextControl = ""
        Me.txtNotes5.TextDecimalLen = 2
        Me.txtNotes5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes5.TextMaxLength = 80
        Me.txtNotes5.TextPasswordChar = Nothing
        '
        'txtNotes4
        '
        Me.txtNotes4.Location = New System.Drawing.Point(140, 104)
        Me.txtNotes4.Margin = New System.Windows.Forms.Padding(7, 4, 7, 4)
        Me.txtNotes4.Name = "txtNotes4"
        Me.txtNotes4.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes4.TabIndex = 3
        Me.txtNotes4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes4.TextControl = ""
        Me.txtNotes4.TextDecimalLen = 2
        Me.txtNotes4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes4.TextMaxLength = 80
        Me.txtNotes4.TextPasswordChar = Nothing
        '
        'txtNotes3
        '
        Me.txtNotes3.Location = New System.Drawing.Point(140, 79)
        Me.txtNotes3.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes3.Name = "txtNotes3"
        Me.txtNotes3.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes3.TabIndex = 2
        Me.txtNotes3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes3.TextControl = ""
        Me.txtNotes3.TextDecimalLen = 2
        Me.txtNotes3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes3.TextMaxLength = 80
        Me.txtNotes3.TextPasswordChar = Nothing
        '
        'txtNotes2
        '
        Me.txtNotes2.Location = New System.Drawing.Point(140, 54)
        Me.txtNotes2.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes2.Name = "txtNotes2"
        Me.txtNotes2.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes2.TabIndex = 1
        Me.txtNotes2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes2.TextControl = ""
        Me.txtNotes2.TextDecimalLen = 2
        Me.txtNotes2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes2.TextMaxLength = 80
        Me.txtNotes2.TextPasswordChar = Nothing
        '
        'txtNotes1
        '
        Me.txtNotes1.Location = New System.Drawing.Point(140, 29)
        Me.txtNotes1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNotes1.Name = "txtNotes1"
        Me.txtNotes1.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes1.TabIndex = 0
        Me.txtNotes1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes1.TextControl = ""
        Me.txtNotes1.TextDecimalLen = 2
        Me.txtNotes1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes1.TextMaxLength = 80
        Me.txtNotes1.TextPasswordChar = Nothing
        '
        'frmVchNotesOld
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(978, 350)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label105)
        Me.Controls.Add(Me.Label106)
        Me.Controls.Add(Me.Label107)
        Me.Controls.Add(Me.Label108)
        Me.Controls.Add(Me.Label109)
        Me.Controls.Add(Me.Label110)
        Me.Controls.Add(Me.Label111)
        Me.Controls.Add(Me.Label112)
        Me.Controls.Add(Me.Label113)
        Me.Controls.Add(Me.Label114)
        Me.Controls.Add(Me.txtNotes10)
        Me.Controls.Add(Me.txtNotes9)
        Me.Controls.Add(Me.txtNotes8)
        Me.Controls.Add(Me.txtNotes7)
        Me.Controls.Add(Me.txtNotes6)
        Me.Controls.Add(Me.txtNotes5)
        Me.Controls.Add(Me.txtNotes4)
        Me.Controls.Add(Me.txtNotes3)
        Me.Controls.Add(Me.txtNotes2)
        Me.Controls.Add(Me.txtNotes1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchNotes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVchNotes"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents txtNotes10 As CybeVia.KPTextBox
    Friend WithEvents txtNotes9 As CybeVia.KPTextBox
    Friend WithEvents txtNotes8 As CybeVia.KPTextBox
    Friend WithEvents txtNotes7 As CybeVia.KPTextBox
    Friend WithEvents txtNotes6 As CybeVia.KPTextBox
    Friend WithEvents txtNotes5 As CybeVia.KPTextBox
    Friend WithEvents txtNotes4 As CybeVia.KPTextBox
    Friend WithEvents txtNotes3 As CybeVia.KPTextBox
    Friend WithEvents txtNotes2 As CybeVia.KPTextBox
    Friend WithEvents txtNotes1 As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
