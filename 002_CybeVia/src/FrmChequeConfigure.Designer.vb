<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmChequeConfigure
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmChequeConfigure))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CmdAdd = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblClose = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSze1 = New System.Windows.Forms.Label()
        Me.lblSze2 = New System.Windows.Forms.Label()
        Me.lblSze3 = New System.Windows.Forms.Label()
        Me.lblSze4 = New System.Windows.Forms.Label()
        Me.KpListDefault2 = New CybeVia.KPListDefault()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.KpListBox4 = New CybeVia.KPListDefault()
        Me.KpTextBox6 = New CybeVia.KPTextBox()
        Me.KpTextBox7 = New CybeVia.KPTextBox()
        Me.KpTextBox5 = New CybeVia.KPTextBox()
        Me.KpTextBox4 = New CybeVia.KPTextBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(627, 334)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(88, 30)
        Me.Button2.TabIndex = 21
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(512, 334)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(109, 30)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CmdAdd
        '
        Me.CmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdAdd.Location = New System.Drawing.Point(512, 291)
        Me.CmdAdd.Name = "CmdAdd"
        Me.CmdAdd.Size = New System.Drawing.Size(203, 37)
        Me.CmdAdd.TabIndex = 19
        Me.CmdAdd.Text = "Configure Cheque"
        Me.CmdAdd.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(11, 335)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(104, 16)
        Me.Label18.TabIndex = 87
        Me.Label18.Text = "Cheque Width"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(11, 305)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(110, 16)
        Me.Label19.TabIndex = 86
        Me.Label19.Text = "Cheque Height"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Purple
        Me.Label15.Location = New System.Drawing.Point(11, 275)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 15)
        Me.Label15.TabIndex = 85
        Me.Label15.Text = "Cheque Settings"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 245)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 16)
        Me.Label11.TabIndex = 84
        Me.Label11.Text = "Left Margin (Page)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(11, 215)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 16)
        Me.Label10.TabIndex = 83
        Me.Label10.Text = "Top Margin (Page)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(11, 185)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 16)
        Me.Label13.TabIndex = 79
        Me.Label13.Text = "Printer Driver"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(11, 155)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(175, 16)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "Set Printer Configuration"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Purple
        Me.Label7.Location = New System.Drawing.Point(11, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 15)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "Print Settings"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(222, 16)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Select Scale Mode For Printing"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Purple
        Me.Label3.Location = New System.Drawing.Point(11, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 15)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "Select Format Type"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(717, 20)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Cheque Configuration for Format"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(2, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(922, 17)
        Me.PictureBox2.TabIndex = 67
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(-2, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(748, 379)
        Me.PictureBox1.TabIndex = 69
        Me.PictureBox1.TabStop = False
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Image = CType(resources.GetObject("lblClose.Image"), System.Drawing.Image)
        Me.lblClose.Location = New System.Drawing.Point(618, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(17, 16)
        Me.lblClose.TabIndex = 92
        Me.lblClose.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 16)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Select Printing Mode"
        '
        'lblSze1
        '
        Me.lblSze1.AutoSize = True
        Me.lblSze1.BackColor = System.Drawing.Color.White
        Me.lblSze1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSze1.ForeColor = System.Drawing.Color.Purple
        Me.lblSze1.Location = New System.Drawing.Point(355, 216)
        Me.lblSze1.Name = "lblSze1"
        Me.lblSze1.Size = New System.Drawing.Size(51, 15)
        Me.lblSze1.TabIndex = 94
        Me.lblSze1.Text = "(inches)"
        '
        'lblSze2
        '
        Me.lblSze2.AutoSize = True
        Me.lblSze2.BackColor = System.Drawing.Color.White
        Me.lblSze2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSze2.ForeColor = System.Drawing.Color.Purple
        Me.lblSze2.Location = New System.Drawing.Point(355, 245)
        Me.lblSze2.Name = "lblSze2"
        Me.lblSze2.Size = New System.Drawing.Size(51, 15)
        Me.lblSze2.TabIndex = 95
        Me.lblSze2.Text = "(inches)"
        '
        'lblSze3
        '
        Me.lblSze3.AutoSize = True
        Me.lblSze3.BackColor = System.Drawing.Color.White
        Me.lblSze3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSze3.ForeColor = System.Drawing.Color.Purple
        Me.lblSze3.Location = New System.Drawing.Point(355, 302)
        Me.lblSze3.Name = "lblSze3"
        Me.lblSze3.Size = New System.Drawing.Size(51, 15)
        Me.lblSze3.TabIndex = 96
        Me.lblSze3.Text = "(inches)"
        '
        'lblSze4
        '
        Me.lblSze4.AutoSize = True
        Me.lblSze4.BackColor = System.Drawing.Color.White
        Me.lblSze4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSze4.ForeColor = System.Drawing.Color.Purple
        Me.lblSze4.Location = New System.Drawing.Point(355, 336)
        Me.lblSze4.Name = "lblSze4"
        Me.lblSze4.Size = New System.Drawing.Size(51, 15)
        Me.lblSze4.TabIndex = 97
        Me.lblSze4.Text = "(inches)"
        '
        'KpListDefault2
        '
        Me.KpListDefault2.BackColor = System.Drawing.Color.White
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault2.Location = New System.Drawing.Point(239, 62)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(490, 22)
        Me.KpListDefault2.TabIndex = 11
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'KpListDefault1
        '
        Me.KpListDefault1.BackColor = System.Drawing.Color.White
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault1.Location = New System.Drawing.Point(239, 92)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(490, 22)
        Me.KpListDefault1.TabIndex = 12
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'KpTextBox1
        '
        Me.KpTextBox1.BackColor = System.Drawing.Color.White
        Me.KpTextBox1.Location = New System.Drawing.Point(239, 152)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(42, 25)
        Me.KpTextBox1.TabIndex = 13
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpListBox4
        '
        Me.KpListBox4.BackColor = System.Drawing.Color.White
        Me.KpListBox4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox4.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox4.Location = New System.Drawing.Point(239, 182)
        Me.KpListBox4.Name = "KpListBox4"
        Me.KpListBox4.Size = New System.Drawing.Size(490, 22)
        Me.KpListBox4.TabIndex = 14
        Me.KpListBox4.TextControl = ""
        Me.KpListBox4.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox4.Visible = False
        '
        'KpTextBox6
        '
        Me.KpTextBox6.BackColor = System.Drawing.Color.White
        Me.KpTextBox6.Location = New System.Drawing.Point(239, 302)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox6.TabIndex = 17
        Me.KpTextBox6.TextControl = "3.75"
        Me.KpTextBox6.TextDecimalLen = 2
        Me.KpTextBox6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 0
        Me.KpTextBox6.TextPasswordChar = Nothing
        '
        'KpTextBox7
        '
        Me.KpTextBox7.BackColor = System.Drawing.Color.White
        Me.KpTextBox7.Location = New System.Drawing.Point(239, 332)
        Me.KpTextBox7.Name = "KpTextBox7"
        Me.KpTextBox7.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox7.TabIndex = 18
        Me.KpTextBox7.TextControl = "8.00"
        Me.KpTextBox7.TextDecimalLen = 2
        Me.KpTextBox7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox7.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox7.TextMaxLength = 0
        Me.KpTextBox7.TextPasswordChar = Nothing
        '
        'KpTextBox5
        '
        Me.KpTextBox5.BackColor = System.Drawing.Color.White
        Me.KpTextBox5.Location = New System.Drawing.Point(239, 242)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox5.TabIndex = 16
        Me.KpTextBox5.TextControl = "2.80"
        Me.KpTextBox5.TextDecimalLen = 2
        Me.KpTextBox5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 0
        Me.KpTextBox5.TextPasswordChar = Nothing
        '
        'KpTextBox4
        '
        Me.KpTextBox4.BackColor = System.Drawing.Color.White
        Me.KpTextBox4.Location = New System.Drawing.Point(239, 212)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox4.TabIndex = 15
        Me.KpTextBox4.TextControl = "2.15"
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        '
        'FrmChequeConfigure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(871, 638)
        Me.Controls.Add(Me.lblSze4)
        Me.Controls.Add(Me.lblSze3)
        Me.Controls.Add(Me.lblSze2)
        Me.Controls.Add(Me.lblSze1)
        Me.Controls.Add(Me.KpListDefault2)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.KpListBox4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CmdAdd)
        Me.Controls.Add(Me.KpTextBox6)
        Me.Controls.Add(Me.KpTextBox7)
        Me.Controls.Add(Me.KpTextBox5)
        Me.Controls.Add(Me.KpTextBox4)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.KeyPreview = True
        Me.Name = "FrmChequeConfigure"
        Me.ShowInTaskbar = False
        Me.Text = "Cheque Configure"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents KpListBox4 As KPListDefault
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CmdAdd As System.Windows.Forms.Button
    Friend WithEvents KpTextBox6 As KPTextBox
    Friend WithEvents KpTextBox7 As KPTextBox
    Friend WithEvents KpTextBox5 As KPTextBox
    Friend WithEvents KpTextBox4 As KPTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblClose As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault
    Friend WithEvents KpListDefault2 As CybeVia.KPListDefault
    Friend WithEvents lblSze1 As System.Windows.Forms.Label
    Friend WithEvents lblSze2 As System.Windows.Forms.Label
    Friend WithEvents lblSze3 As System.Windows.Forms.Label
    Friend WithEvents lblSze4 As System.Windows.Forms.Label
End Class
