<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBCodingStruct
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBCodingStruct))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PickBackColor = New System.Windows.Forms.Button
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.lbl1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Picture11 = New System.Windows.Forms.PictureBox
        Me.lblSrNo10 = New System.Windows.Forms.Label
        Me.lblSrNo8 = New System.Windows.Forms.Label
        Me.lblSrNo7 = New System.Windows.Forms.Label
        Me.lblSrNo6 = New System.Windows.Forms.Label
        Me.lblSrNo5 = New System.Windows.Forms.Label
        Me.lblSrNo4 = New System.Windows.Forms.Label
        Me.lblSrNo3 = New System.Windows.Forms.Label
        Me.lblSrNo2 = New System.Windows.Forms.Label
        Me.lblSrNo1 = New System.Windows.Forms.Label
        Me.lblwidth = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblSrNo9 = New System.Windows.Forms.Label
        Me.lblSrNo11 = New System.Windows.Forms.Label
        Me.CmdConfigure = New System.Windows.Forms.Button
        Me.CmdQuit = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtW11 = New CybeVia.KPTextBox
        Me.KpListBox1 = New CybeVia.KPListDefault
        Me.txtW10 = New CybeVia.KPTextBox
        Me.txtW9 = New CybeVia.KPTextBox
        Me.txtW8 = New CybeVia.KPTextBox
        Me.txtW7 = New CybeVia.KPTextBox
        Me.txtW6 = New CybeVia.KPTextBox
        Me.txtW5 = New CybeVia.KPTextBox
        Me.txtW4 = New CybeVia.KPTextBox
        Me.txtW3 = New CybeVia.KPTextBox
        Me.txtW2 = New CybeVia.KPTextBox
        Me.txtW1 = New CybeVia.KPTextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.KpTextBox1 = New CybeVia.KPTextBox
        Me.KpTextBox2 = New CybeVia.KPTextBox
        CType(Me.lblClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PickBackColor
        '
        Me.PickBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.PickBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PickBackColor.Location = New System.Drawing.Point(476, 48)
        Me.PickBackColor.Name = "PickBackColor"
        Me.PickBackColor.Size = New System.Drawing.Size(66, 44)
        Me.PickBackColor.TabIndex = 148
        Me.PickBackColor.Text = "ADD NEW"
        Me.PickBackColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PickBackColor.UseVisualStyleBackColor = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.BackColor = System.Drawing.Color.White
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(10, 52)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(117, 16)
        Me.lbl1.TabIndex = 152
        Me.lbl1.Text = "Select Structure"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(158, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(215, 16)
        Me.Label1.TabIndex = 151
        Me.Label1.Text = "Barcode Coding Configuration"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Image = CType(resources.GetObject("lblClose.Image"), System.Drawing.Image)
        Me.lblClose.Location = New System.Drawing.Point(453, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(17, 16)
        Me.lblClose.TabIndex = 150
        Me.lblClose.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(625, 17)
        Me.PictureBox2.TabIndex = 149
        Me.PictureBox2.TabStop = False
        '
        'Picture11
        '
        Me.Picture11.BackColor = System.Drawing.Color.White
        Me.Picture11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture11.Location = New System.Drawing.Point(-2, 12)
        Me.Picture11.Name = "Picture11"
        Me.Picture11.Size = New System.Drawing.Size(472, 532)
        Me.Picture11.TabIndex = 147
        Me.Picture11.TabStop = False
        '
        'lblSrNo10
        '
        Me.lblSrNo10.AutoSize = True
        Me.lblSrNo10.BackColor = System.Drawing.Color.White
        Me.lblSrNo10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo10.Location = New System.Drawing.Point(12, 348)
        Me.lblSrNo10.Name = "lblSrNo10"
        Me.lblSrNo10.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo10.TabIndex = 170
        Me.lblSrNo10.Text = "0"
        '
        'lblSrNo8
        '
        Me.lblSrNo8.AutoSize = True
        Me.lblSrNo8.BackColor = System.Drawing.Color.White
        Me.lblSrNo8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo8.Location = New System.Drawing.Point(12, 293)
        Me.lblSrNo8.Name = "lblSrNo8"
        Me.lblSrNo8.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo8.TabIndex = 168
        Me.lblSrNo8.Text = "8"
        '
        'lblSrNo7
        '
        Me.lblSrNo7.AutoSize = True
        Me.lblSrNo7.BackColor = System.Drawing.Color.White
        Me.lblSrNo7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo7.Location = New System.Drawing.Point(12, 266)
        Me.lblSrNo7.Name = "lblSrNo7"
        Me.lblSrNo7.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo7.TabIndex = 167
        Me.lblSrNo7.Text = "7"
        '
        'lblSrNo6
        '
        Me.lblSrNo6.AutoSize = True
        Me.lblSrNo6.BackColor = System.Drawing.Color.White
        Me.lblSrNo6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo6.Location = New System.Drawing.Point(12, 238)
        Me.lblSrNo6.Name = "lblSrNo6"
        Me.lblSrNo6.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo6.TabIndex = 166
        Me.lblSrNo6.Text = "6"
        '
        'lblSrNo5
        '
        Me.lblSrNo5.AutoSize = True
        Me.lblSrNo5.BackColor = System.Drawing.Color.White
        Me.lblSrNo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo5.Location = New System.Drawing.Point(12, 212)
        Me.lblSrNo5.Name = "lblSrNo5"
        Me.lblSrNo5.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo5.TabIndex = 165
        Me.lblSrNo5.Text = "5"
        '
        'lblSrNo4
        '
        Me.lblSrNo4.AutoSize = True
        Me.lblSrNo4.BackColor = System.Drawing.Color.White
        Me.lblSrNo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo4.Location = New System.Drawing.Point(12, 183)
        Me.lblSrNo4.Name = "lblSrNo4"
        Me.lblSrNo4.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo4.TabIndex = 164
        Me.lblSrNo4.Text = "4"
        '
        'lblSrNo3
        '
        Me.lblSrNo3.AutoSize = True
        Me.lblSrNo3.BackColor = System.Drawing.Color.White
        Me.lblSrNo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo3.Location = New System.Drawing.Point(12, 155)
        Me.lblSrNo3.Name = "lblSrNo3"
        Me.lblSrNo3.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo3.TabIndex = 163
        Me.lblSrNo3.Text = "3"
        '
        'lblSrNo2
        '
        Me.lblSrNo2.AutoSize = True
        Me.lblSrNo2.BackColor = System.Drawing.Color.White
        Me.lblSrNo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo2.Location = New System.Drawing.Point(12, 128)
        Me.lblSrNo2.Name = "lblSrNo2"
        Me.lblSrNo2.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo2.TabIndex = 162
        Me.lblSrNo2.Text = "2"
        '
        'lblSrNo1
        '
        Me.lblSrNo1.AutoSize = True
        Me.lblSrNo1.BackColor = System.Drawing.Color.White
        Me.lblSrNo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo1.Location = New System.Drawing.Point(12, 101)
        Me.lblSrNo1.Name = "lblSrNo1"
        Me.lblSrNo1.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo1.TabIndex = 161
        Me.lblSrNo1.Text = "1"
        '
        'lblwidth
        '
        Me.lblwidth.AutoSize = True
        Me.lblwidth.BackColor = System.Drawing.Color.White
        Me.lblwidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblwidth.Location = New System.Drawing.Point(130, 79)
        Me.lblwidth.Name = "lblwidth"
        Me.lblwidth.Size = New System.Drawing.Size(134, 13)
        Me.lblwidth.TabIndex = 159
        Me.lblwidth.Text = "Output Encoded Character"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(10, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 13)
        Me.Label4.TabIndex = 157
        Me.Label4.Text = "Input Numeric Value"
        '
        'lblSrNo9
        '
        Me.lblSrNo9.AutoSize = True
        Me.lblSrNo9.BackColor = System.Drawing.Color.White
        Me.lblSrNo9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo9.Location = New System.Drawing.Point(12, 320)
        Me.lblSrNo9.Name = "lblSrNo9"
        Me.lblSrNo9.Size = New System.Drawing.Size(16, 16)
        Me.lblSrNo9.TabIndex = 169
        Me.lblSrNo9.Text = "9"
        '
        'lblSrNo11
        '
        Me.lblSrNo11.AutoSize = True
        Me.lblSrNo11.BackColor = System.Drawing.Color.White
        Me.lblSrNo11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo11.Location = New System.Drawing.Point(12, 378)
        Me.lblSrNo11.Name = "lblSrNo11"
        Me.lblSrNo11.Size = New System.Drawing.Size(12, 16)
        Me.lblSrNo11.TabIndex = 171
        Me.lblSrNo11.Text = "."
        '
        'CmdConfigure
        '
        Me.CmdConfigure.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdConfigure.Location = New System.Drawing.Point(133, 465)
        Me.CmdConfigure.Name = "CmdConfigure"
        Me.CmdConfigure.Size = New System.Drawing.Size(66, 34)
        Me.CmdConfigure.TabIndex = 25
        Me.CmdConfigure.Text = "Save"
        Me.CmdConfigure.UseVisualStyleBackColor = True
        '
        'CmdQuit
        '
        Me.CmdQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdQuit.Location = New System.Drawing.Point(205, 465)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(59, 34)
        Me.CmdQuit.TabIndex = 26
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(12, 512)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(447, 13)
        Me.Label3.TabIndex = 172
        Me.Label3.Text = "Note : Barcode Coding only works on numeic data , non numeric data will return or" & _
            "iginal value"
        '
        'txtW11
        '
        Me.txtW11.BackColor = System.Drawing.Color.White
        Me.txtW11.Location = New System.Drawing.Point(133, 376)
        Me.txtW11.Name = "txtW11"
        Me.txtW11.Size = New System.Drawing.Size(131, 22)
        Me.txtW11.TabIndex = 22
        Me.txtW11.TextControl = ""
        Me.txtW11.TextDecimalLen = 0
        Me.txtW11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW11.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW11.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW11.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW11.TextMaxLength = 0
        Me.txtW11.TextPasswordChar = Nothing
        '
        'KpListBox1
        '
        Me.KpListBox1.BackColor = System.Drawing.Color.White
        Me.KpListBox1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox1.Location = New System.Drawing.Point(133, 48)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(318, 22)
        Me.KpListBox1.TabIndex = 11
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'txtW10
        '
        Me.txtW10.BackColor = System.Drawing.Color.White
        Me.txtW10.Location = New System.Drawing.Point(133, 348)
        Me.txtW10.Name = "txtW10"
        Me.txtW10.Size = New System.Drawing.Size(131, 22)
        Me.txtW10.TabIndex = 21
        Me.txtW10.TextControl = ""
        Me.txtW10.TextDecimalLen = 0
        Me.txtW10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW10.TextMaxLength = 0
        Me.txtW10.TextPasswordChar = Nothing
        '
        'txtW9
        '
        Me.txtW9.BackColor = System.Drawing.Color.White
        Me.txtW9.Location = New System.Drawing.Point(133, 320)
        Me.txtW9.Name = "txtW9"
        Me.txtW9.Size = New System.Drawing.Size(131, 22)
        Me.txtW9.TabIndex = 20
        Me.txtW9.TextControl = ""
        Me.txtW9.TextDecimalLen = 0
        Me.txtW9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW9.TextMaxLength = 0
        Me.txtW9.TextPasswordChar = Nothing
        '
        'txtW8
        '
        Me.txtW8.BackColor = System.Drawing.Color.White
        Me.txtW8.Location = New System.Drawing.Point(133, 293)
        Me.txtW8.Name = "txtW8"
        Me.txtW8.Size = New System.Drawing.Size(131, 22)
        Me.txtW8.TabIndex = 19
        Me.txtW8.TextControl = ""
        Me.txtW8.TextDecimalLen = 0
        Me.txtW8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW8.TextMaxLength = 0
        Me.txtW8.TextPasswordChar = Nothing
        '
        'txtW7
        '
        Me.txtW7.BackColor = System.Drawing.Color.White
        Me.txtW7.Location = New System.Drawing.Point(133, 266)
        Me.txtW7.Name = "txtW7"
        Me.txtW7.Size = New System.Drawing.Size(131, 22)
        Me.txtW7.TabIndex = 18
        Me.txtW7.TextControl = ""
        Me.txtW7.TextDecimalLen = 0
        Me.txtW7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW7.TextMaxLength = 0
        Me.txtW7.TextPasswordChar = Nothing
        '
        'txtW6
        '
        Me.txtW6.BackColor = System.Drawing.Color.White
        Me.txtW6.Location = New System.Drawing.Point(133, 238)
        Me.txtW6.Name = "txtW6"
        Me.txtW6.Size = New System.Drawing.Size(131, 22)
        Me.txtW6.TabIndex = 17
        Me.txtW6.TextControl = ""
        Me.txtW6.TextDecimalLen = 0
        Me.txtW6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW6.TextMaxLength = 0
        Me.txtW6.TextPasswordChar = Nothing
        '
        'txtW5
        '
        Me.txtW5.BackColor = System.Drawing.Color.White
        Me.txtW5.Location = New System.Drawing.Point(133, 211)
        Me.txtW5.Name = "txtW5"
        Me.txtW5.Size = New System.Drawing.Size(131, 22)
        Me.txtW5.TabIndex = 16
        Me.txtW5.TextControl = ""
        Me.txtW5.TextDecimalLen = 0
        Me.txtW5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW5.TextMaxLength = 0
        Me.txtW5.TextPasswordChar = Nothing
        '
        'txtW4
        '
        Me.txtW4.BackColor = System.Drawing.Color.White
        Me.txtW4.Location = New System.Drawing.Point(133, 183)
        Me.txtW4.Name = "txtW4"
        Me.txtW4.Size = New System.Drawing.Size(131, 22)
        Me.txtW4.TabIndex = 15
        Me.txtW4.TextControl = ""
        Me.txtW4.TextDecimalLen = 0
        Me.txtW4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW4.TextMaxLength = 0
        Me.txtW4.TextPasswordChar = Nothing
        '
        'txtW3
        '
        Me.txtW3.BackColor = System.Drawing.Color.White
        Me.txtW3.Location = New System.Drawing.Point(133, 155)
        Me.txtW3.Name = "txtW3"
        Me.txtW3.Size = New System.Drawing.Size(131, 22)
        Me.txtW3.TabIndex = 14
        Me.txtW3.TextControl = ""
        Me.txtW3.TextDecimalLen = 0
        Me.txtW3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW3.TextMaxLength = 0
        Me.txtW3.TextPasswordChar = Nothing
        '
        'txtW2
        '
        Me.txtW2.BackColor = System.Drawing.Color.White
        Me.txtW2.Location = New System.Drawing.Point(133, 128)
        Me.txtW2.Name = "txtW2"
        Me.txtW2.Size = New System.Drawing.Size(131, 22)
        Me.txtW2.TabIndex = 13
        Me.txtW2.TextControl = ""
        Me.txtW2.TextDecimalLen = 0
        Me.txtW2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW2.TextMaxLength = 0
        Me.txtW2.TextPasswordChar = Nothing
        '
        'txtW1
        '
        Me.txtW1.BackColor = System.Drawing.Color.White
        Me.txtW1.Location = New System.Drawing.Point(133, 101)
        Me.txtW1.Name = "txtW1"
        Me.txtW1.Size = New System.Drawing.Size(131, 22)
        Me.txtW1.TabIndex = 12
        Me.txtW1.TextControl = ""
        Me.txtW1.TextDecimalLen = 0
        Me.txtW1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtW1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtW1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtW1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtW1.TextMaxLength = 0
        Me.txtW1.TextPasswordChar = Nothing
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 410)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 16)
        Me.Label2.TabIndex = 173
        Me.Label2.Text = "Prefix"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 438)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 16)
        Me.Label5.TabIndex = 174
        Me.Label5.Text = "Suffix"
        '
        'KpTextBox1
        '
        Me.KpTextBox1.BackColor = System.Drawing.Color.White
        Me.KpTextBox1.Location = New System.Drawing.Point(133, 404)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(131, 22)
        Me.KpTextBox1.TabIndex = 23
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 0
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpTextBox2
        '
        Me.KpTextBox2.BackColor = System.Drawing.Color.White
        Me.KpTextBox2.Location = New System.Drawing.Point(133, 432)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(131, 22)
        Me.KpTextBox2.TabIndex = 24
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 0
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'FrmBCodingStruct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(644, 717)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.CmdConfigure)
        Me.Controls.Add(Me.txtW11)
        Me.Controls.Add(Me.lblSrNo11)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.txtW10)
        Me.Controls.Add(Me.txtW9)
        Me.Controls.Add(Me.txtW8)
        Me.Controls.Add(Me.txtW7)
        Me.Controls.Add(Me.txtW6)
        Me.Controls.Add(Me.txtW5)
        Me.Controls.Add(Me.txtW4)
        Me.Controls.Add(Me.txtW3)
        Me.Controls.Add(Me.txtW2)
        Me.Controls.Add(Me.txtW1)
        Me.Controls.Add(Me.PickBackColor)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblSrNo10)
        Me.Controls.Add(Me.lblSrNo8)
        Me.Controls.Add(Me.lblSrNo7)
        Me.Controls.Add(Me.lblSrNo6)
        Me.Controls.Add(Me.lblSrNo5)
        Me.Controls.Add(Me.lblSrNo4)
        Me.Controls.Add(Me.lblSrNo3)
        Me.Controls.Add(Me.lblSrNo2)
        Me.Controls.Add(Me.lblSrNo1)
        Me.Controls.Add(Me.lblwidth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblSrNo9)
        Me.Controls.Add(Me.Picture11)
        Me.KeyPreview = True
        Me.Name = "FrmBCodingStruct"
        Me.ShowInTaskbar = False
        Me.Text = "Barcode Coding"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.lblClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpListBox1 As KPListDefault
    Friend WithEvents txtW10 As KPTextBox
    Friend WithEvents txtW9 As KPTextBox
    Friend WithEvents txtW8 As KPTextBox
    Friend WithEvents txtW7 As KPTextBox
    Friend WithEvents txtW6 As KPTextBox
    Friend WithEvents txtW5 As KPTextBox
    Friend WithEvents txtW4 As KPTextBox
    Friend WithEvents txtW3 As KPTextBox
    Friend WithEvents txtW2 As KPTextBox
    Friend WithEvents txtW1 As KPTextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PickBackColor As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Picture11 As System.Windows.Forms.PictureBox
    Friend WithEvents lblSrNo10 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo8 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo7 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo6 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo5 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo4 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo3 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo2 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo1 As System.Windows.Forms.Label
    Friend WithEvents lblwidth As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo9 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo11 As System.Windows.Forms.Label
    Friend WithEvents txtW11 As KPTextBox
    Friend WithEvents CmdConfigure As System.Windows.Forms.Button
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
End Class
