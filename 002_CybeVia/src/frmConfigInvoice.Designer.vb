Partial Class frmConfigInvoice
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.tabcontrol = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtFormat1 = New CybeVia.KPListBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCanChangeCopies1 = New CybeVia.KPTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtNumCopies1 = New CybeVia.KPTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDefCopies1 = New CybeVia.KPTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtShowPrintOpt1 = New CybeVia.KPTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPrintAfterSave1 = New CybeVia.KPTextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtFormat2 = New CybeVia.KPListBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtCanChangeCopies2 = New CybeVia.KPTextBox
        Me.txtNumCopies2 = New CybeVia.KPTextBox
        Me.txtDefCopies2 = New CybeVia.KPTextBox
        Me.txtShowPrintOpt2 = New CybeVia.KPTextBox
        Me.txtPrintAfterSave2 = New CybeVia.KPTextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txtFormat3 = New CybeVia.KPListBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtCanChangeCopies3 = New CybeVia.KPTextBox
        Me.txtNumCopies3 = New CybeVia.KPTextBox
        Me.txtDefCopies3 = New CybeVia.KPTextBox
        Me.txtShowPrintOpt3 = New CybeVia.KPTextBox
        Me.txtPrintAfterSave3 = New CybeVia.KPTextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtFormat4 = New CybeVia.KPListBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtCanChangeCopies4 = New CybeVia.KPTextBox
        Me.txtNumCopies4 = New CybeVia.KPTextBox
        Me.txtDefCopies4 = New CybeVia.KPTextBox
        Me.txtShowPrintOpt4 = New CybeVia.KPTextBox
        Me.txtPrintAfterSave4 = New CybeVia.KPTextBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.txtFormat5 = New CybeVia.KPListBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtCanChangeCopies5 = New CybeVia.KPTextBox
        Me.txtNumCopies5 = New CybeVia.KPTextBox
        Me.txtDefCopies5 = New CybeVia.KPTextBox
        Me.txtShowPrintOpt5 = New CybeVia.KPTextBox
        Me.txtPrintAfterSave5 = New CybeVia.KPTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtNoofFormat = New CybeVia.KPTextBox
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.tabcontrol.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 16)
        Me.Label4.TabIndex = 15156
        Me.Label4.Text = "Printing Invoice Format 1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(17, 2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 16)
        Me.Label8.TabIndex = 15152
        Me.Label8.Text = "Printing Detail"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(450, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15153
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(94, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 16)
        Me.Label1.TabIndex = 15142
        Me.Label1.Text = "Voucher Type - Sales  : Series Main"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(469, 22)
        Me.Label9.TabIndex = 15154
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(27, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 16)
        Me.Label2.TabIndex = 15157
        Me.Label2.Text = "No. of Formats"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(193, 62)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 16)
        Me.Label11.TabIndex = 15160
        Me.Label11.Text = "( Maximum 5 )"
        '
        'tabcontrol
        '
        Me.tabcontrol.Controls.Add(Me.TabPage1)
        Me.tabcontrol.Controls.Add(Me.TabPage2)
        Me.tabcontrol.Controls.Add(Me.TabPage3)
        Me.tabcontrol.Controls.Add(Me.TabPage4)
        Me.tabcontrol.Controls.Add(Me.TabPage5)
        Me.tabcontrol.Location = New System.Drawing.Point(26, 94)
        Me.tabcontrol.Name = "tabcontrol"
        Me.tabcontrol.SelectedIndex = 0
        Me.tabcontrol.Size = New System.Drawing.Size(413, 249)
        Me.tabcontrol.TabIndex = 1
        Me.tabcontrol.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Silver
        Me.TabPage1.Controls.Add(Me.cmdNext)
        Me.TabPage1.Controls.Add(Me.txtFormat1)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtCanChangeCopies1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtNumCopies1)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtDefCopies1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtShowPrintOpt1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtPrintAfterSave1)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(405, 223)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Fromat1"
        '
        'txtFormat1
        '
        Me.txtFormat1.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat1.Location = New System.Drawing.Point(246, 10)
        Me.txtFormat1.Name = "txtFormat1"
        Me.txtFormat1.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat1.TabIndex = 2
        Me.txtFormat1.TextControl = ""
        Me.txtFormat1.TextListHeight = 114
        Me.txtFormat1.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 155)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(166, 16)
        Me.Label10.TabIndex = 15167
        Me.Label10.Text = "Can Change No. of Copies"
        '
        'txtCanChangeCopies1
        '
        Me.txtCanChangeCopies1.Enabled = False
        Me.txtCanChangeCopies1.Location = New System.Drawing.Point(246, 154)
        Me.txtCanChangeCopies1.Name = "txtCanChangeCopies1"
        Me.txtCanChangeCopies1.Size = New System.Drawing.Size(23, 26)
        Me.txtCanChangeCopies1.TabIndex = 7
        Me.txtCanChangeCopies1.TextControl = "N"
        Me.txtCanChangeCopies1.TextDecimalLen = 2
        Me.txtCanChangeCopies1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCanChangeCopies1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCanChangeCopies1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCanChangeCopies1.TextMaxLength = 0
        Me.txtCanChangeCopies1.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 16)
        Me.Label7.TabIndex = 15165
        Me.Label7.Text = "Number of Copies"
        '
        'txtNumCopies1
        '
        Me.txtNumCopies1.Enabled = False
        Me.txtNumCopies1.Location = New System.Drawing.Point(246, 126)
        Me.txtNumCopies1.Name = "txtNumCopies1"
        Me.txtNumCopies1.Size = New System.Drawing.Size(23, 26)
        Me.txtNumCopies1.TabIndex = 6
        Me.txtNumCopies1.TextControl = "1"
        Me.txtNumCopies1.TextDecimalLen = 2
        Me.txtNumCopies1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumCopies1.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNumCopies1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumCopies1.TextMaxLength = 2
        Me.txtNumCopies1.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(182, 16)
        Me.Label6.TabIndex = 15162
        Me.Label6.Text = "Specify Default No. of Copies"
        '
        'txtDefCopies1
        '
        Me.txtDefCopies1.Location = New System.Drawing.Point(246, 97)
        Me.txtDefCopies1.Name = "txtDefCopies1"
        Me.txtDefCopies1.Size = New System.Drawing.Size(23, 26)
        Me.txtDefCopies1.TabIndex = 5
        Me.txtDefCopies1.TextControl = "N"
        Me.txtDefCopies1.TextDecimalLen = 2
        Me.txtDefCopies1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefCopies1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefCopies1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefCopies1.TextMaxLength = 0
        Me.txtDefCopies1.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(119, 16)
        Me.Label5.TabIndex = 15160
        Me.Label5.Text = "Show Print Options"
        '
        'txtShowPrintOpt1
        '
        Me.txtShowPrintOpt1.Location = New System.Drawing.Point(246, 69)
        Me.txtShowPrintOpt1.Name = "txtShowPrintOpt1"
        Me.txtShowPrintOpt1.Size = New System.Drawing.Size(23, 26)
        Me.txtShowPrintOpt1.TabIndex = 4
        Me.txtShowPrintOpt1.TextControl = "N"
        Me.txtShowPrintOpt1.TextDecimalLen = 2
        Me.txtShowPrintOpt1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPrintOpt1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPrintOpt1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPrintOpt1.TextMaxLength = 0
        Me.txtShowPrintOpt1.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(186, 16)
        Me.Label3.TabIndex = 15158
        Me.Label3.Text = "Promt for Printing After Saving "
        '
        'txtPrintAfterSave1
        '
        Me.txtPrintAfterSave1.Location = New System.Drawing.Point(246, 42)
        Me.txtPrintAfterSave1.Name = "txtPrintAfterSave1"
        Me.txtPrintAfterSave1.Size = New System.Drawing.Size(23, 26)
        Me.txtPrintAfterSave1.TabIndex = 3
        Me.txtPrintAfterSave1.TextControl = "N"
        Me.txtPrintAfterSave1.TextDecimalLen = 2
        Me.txtPrintAfterSave1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintAfterSave1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintAfterSave1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintAfterSave1.TextMaxLength = 0
        Me.txtPrintAfterSave1.TextPasswordChar = Nothing
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Silver
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.txtFormat2)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtCanChangeCopies2)
        Me.TabPage2.Controls.Add(Me.txtNumCopies2)
        Me.TabPage2.Controls.Add(Me.txtDefCopies2)
        Me.TabPage2.Controls.Add(Me.txtShowPrintOpt2)
        Me.TabPage2.Controls.Add(Me.txtPrintAfterSave2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(405, 223)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Format2"
        '
        'txtFormat2
        '
        Me.txtFormat2.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat2.Location = New System.Drawing.Point(246, 14)
        Me.txtFormat2.Name = "txtFormat2"
        Me.txtFormat2.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat2.TabIndex = 9
        Me.txtFormat2.TextControl = ""
        Me.txtFormat2.TextListHeight = 114
        Me.txtFormat2.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 155)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(166, 16)
        Me.Label12.TabIndex = 15179
        Me.Label12.Text = "Can Change No. of Copies"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 127)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(116, 16)
        Me.Label13.TabIndex = 15177
        Me.Label13.Text = "Number of Copies"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 100)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(182, 16)
        Me.Label14.TabIndex = 15174
        Me.Label14.Text = "Specify Default No. of Copies"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(119, 16)
        Me.Label15.TabIndex = 15172
        Me.Label15.Text = "Show Print Options"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(186, 16)
        Me.Label16.TabIndex = 15170
        Me.Label16.Text = "Promt for Printing After Saving "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(153, 16)
        Me.Label17.TabIndex = 15168
        Me.Label17.Text = "Printing Invoice Format 2"
        '
        'txtCanChangeCopies2
        '
        Me.txtCanChangeCopies2.Enabled = False
        Me.txtCanChangeCopies2.Location = New System.Drawing.Point(246, 154)
        Me.txtCanChangeCopies2.Name = "txtCanChangeCopies2"
        Me.txtCanChangeCopies2.Size = New System.Drawing.Size(23, 26)
        Me.txtCanChangeCopies2.TabIndex = 14
        Me.txtCanChangeCopies2.TextControl = "N"
        Me.txtCanChangeCopies2.TextDecimalLen = 2
        Me.txtCanChangeCopies2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCanChangeCopies2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCanChangeCopies2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCanChangeCopies2.TextMaxLength = 0
        Me.txtCanChangeCopies2.TextPasswordChar = Nothing
        '
        'txtNumCopies2
        '
        Me.txtNumCopies2.Enabled = False
        Me.txtNumCopies2.Location = New System.Drawing.Point(246, 126)
        Me.txtNumCopies2.Name = "txtNumCopies2"
        Me.txtNumCopies2.Size = New System.Drawing.Size(23, 26)
        Me.txtNumCopies2.TabIndex = 13
        Me.txtNumCopies2.TextControl = "1"
        Me.txtNumCopies2.TextDecimalLen = 2
        Me.txtNumCopies2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumCopies2.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNumCopies2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumCopies2.TextMaxLength = 2
        Me.txtNumCopies2.TextPasswordChar = Nothing
        '
        'txtDefCopies2
        '
        Me.txtDefCopies2.Location = New System.Drawing.Point(246, 97)
        Me.txtDefCopies2.Name = "txtDefCopies2"
        Me.txtDefCopies2.Size = New System.Drawing.Size(23, 26)
        Me.txtDefCopies2.TabIndex = 12
        Me.txtDefCopies2.TextControl = "N"
        Me.txtDefCopies2.TextDecimalLen = 2
        Me.txtDefCopies2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefCopies2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefCopies2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefCopies2.TextMaxLength = 0
        Me.txtDefCopies2.TextPasswordChar = Nothing
        '
        'txtShowPrintOpt2
        '
        Me.txtShowPrintOpt2.Location = New System.Drawing.Point(246, 69)
        Me.txtShowPrintOpt2.Name = "txtShowPrintOpt2"
        Me.txtShowPrintOpt2.Size = New System.Drawing.Size(23, 26)
        Me.txtShowPrintOpt2.TabIndex = 11
        Me.txtShowPrintOpt2.TextControl = "N"
        Me.txtShowPrintOpt2.TextDecimalLen = 2
        Me.txtShowPrintOpt2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPrintOpt2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPrintOpt2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPrintOpt2.TextMaxLength = 0
        Me.txtShowPrintOpt2.TextPasswordChar = Nothing
        '
        'txtPrintAfterSave2
        '
        Me.txtPrintAfterSave2.Location = New System.Drawing.Point(246, 42)
        Me.txtPrintAfterSave2.Name = "txtPrintAfterSave2"
        Me.txtPrintAfterSave2.Size = New System.Drawing.Size(23, 26)
        Me.txtPrintAfterSave2.TabIndex = 10
        Me.txtPrintAfterSave2.TextControl = "N"
        Me.txtPrintAfterSave2.TextDecimalLen = 2
        Me.txtPrintAfterSave2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintAfterSave2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintAfterSave2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintAfterSave2.TextMaxLength = 0
        Me.txtPrintAfterSave2.TextPasswordChar = Nothing
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Silver
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.txtFormat3)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.txtCanChangeCopies3)
        Me.TabPage3.Controls.Add(Me.txtNumCopies3)
        Me.TabPage3.Controls.Add(Me.txtDefCopies3)
        Me.TabPage3.Controls.Add(Me.txtShowPrintOpt3)
        Me.TabPage3.Controls.Add(Me.txtPrintAfterSave3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(405, 223)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Format3"
        '
        'txtFormat3
        '
        Me.txtFormat3.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat3.Location = New System.Drawing.Point(246, 10)
        Me.txtFormat3.Name = "txtFormat3"
        Me.txtFormat3.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat3.TabIndex = 16
        Me.txtFormat3.TextControl = ""
        Me.txtFormat3.TextListHeight = 114
        Me.txtFormat3.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 155)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(166, 16)
        Me.Label18.TabIndex = 15179
        Me.Label18.Text = "Can Change No. of Copies"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Enabled = False
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 127)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(116, 16)
        Me.Label19.TabIndex = 15177
        Me.Label19.Text = "Number of Copies"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 100)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(182, 16)
        Me.Label20.TabIndex = 15174
        Me.Label20.Text = "Specify Default No. of Copies"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 73)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(119, 16)
        Me.Label21.TabIndex = 15172
        Me.Label21.Text = "Show Print Options"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 45)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(186, 16)
        Me.Label22.TabIndex = 15170
        Me.Label22.Text = "Promt for Printing After Saving "
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 14)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(153, 16)
        Me.Label23.TabIndex = 15168
        Me.Label23.Text = "Printing Invoice Format 3"
        '
        'txtCanChangeCopies3
        '
        Me.txtCanChangeCopies3.Enabled = False
        Me.txtCanChangeCopies3.Location = New System.Drawing.Point(246, 154)
        Me.txtCanChangeCopies3.Name = "txtCanChangeCopies3"
        Me.txtCanChangeCopies3.Size = New System.Drawing.Size(23, 26)
        Me.txtCanChangeCopies3.TabIndex = 21
        Me.txtCanChangeCopies3.TextControl = "N"
        Me.txtCanChangeCopies3.TextDecimalLen = 2
        Me.txtCanChangeCopies3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCanChangeCopies3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCanChangeCopies3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCanChangeCopies3.TextMaxLength = 0
        Me.txtCanChangeCopies3.TextPasswordChar = Nothing
        '
        'txtNumCopies3
        '
        Me.txtNumCopies3.Enabled = False
        Me.txtNumCopies3.Location = New System.Drawing.Point(246, 126)
        Me.txtNumCopies3.Name = "txtNumCopies3"
        Me.txtNumCopies3.Size = New System.Drawing.Size(23, 26)
        Me.txtNumCopies3.TabIndex = 20
        Me.txtNumCopies3.TextControl = "1"
        Me.txtNumCopies3.TextDecimalLen = 2
        Me.txtNumCopies3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumCopies3.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNumCopies3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumCopies3.TextMaxLength = 2
        Me.txtNumCopies3.TextPasswordChar = Nothing
        '
        'txtDefCopies3
        '
        Me.txtDefCopies3.Location = New System.Drawing.Point(246, 97)
        Me.txtDefCopies3.Name = "txtDefCopies3"
        Me.txtDefCopies3.Size = New System.Drawing.Size(23, 26)
        Me.txtDefCopies3.TabIndex = 19
        Me.txtDefCopies3.TextControl = "N"
        Me.txtDefCopies3.TextDecimalLen = 2
        Me.txtDefCopies3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefCopies3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefCopies3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefCopies3.TextMaxLength = 0
        Me.txtDefCopies3.TextPasswordChar = Nothing
        '
        'txtShowPrintOpt3
        '
        Me.txtShowPrintOpt3.Location = New System.Drawing.Point(246, 69)
        Me.txtShowPrintOpt3.Name = "txtShowPrintOpt3"
        Me.txtShowPrintOpt3.Size = New System.Drawing.Size(23, 26)
        Me.txtShowPrintOpt3.TabIndex = 18
        Me.txtShowPrintOpt3.TextControl = "N"
        Me.txtShowPrintOpt3.TextDecimalLen = 2
        Me.txtShowPrintOpt3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPrintOpt3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPrintOpt3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPrintOpt3.TextMaxLength = 0
        Me.txtShowPrintOpt3.TextPasswordChar = Nothing
        '
        'txtPrintAfterSave3
        '
        Me.txtPrintAfterSave3.Location = New System.Drawing.Point(246, 42)
        Me.txtPrintAfterSave3.Name = "txtPrintAfterSave3"
        Me.txtPrintAfterSave3.Size = New System.Drawing.Size(23, 26)
        Me.txtPrintAfterSave3.TabIndex = 17
        Me.txtPrintAfterSave3.TextControl = "N"
        Me.txtPrintAfterSave3.TextDecimalLen = 2
        Me.txtPrintAfterSave3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintAfterSave3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintAfterSave3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintAfterSave3.TextMaxLength = 0
        Me.txtPrintAfterSave3.TextPasswordChar = Nothing
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Silver
        Me.TabPage4.Controls.Add(Me.Button8)
        Me.TabPage4.Controls.Add(Me.Button4)
        Me.TabPage4.Controls.Add(Me.txtFormat4)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.txtCanChangeCopies4)
        Me.TabPage4.Controls.Add(Me.txtNumCopies4)
        Me.TabPage4.Controls.Add(Me.txtDefCopies4)
        Me.TabPage4.Controls.Add(Me.txtShowPrintOpt4)
        Me.TabPage4.Controls.Add(Me.txtPrintAfterSave4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(405, 223)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Format4"
        '
        'txtFormat4
        '
        Me.txtFormat4.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat4.Location = New System.Drawing.Point(246, 10)
        Me.txtFormat4.Name = "txtFormat4"
        Me.txtFormat4.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat4.TabIndex = 23
        Me.txtFormat4.TextControl = ""
        Me.txtFormat4.TextListHeight = 114
        Me.txtFormat4.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Enabled = False
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 155)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(166, 16)
        Me.Label24.TabIndex = 15179
        Me.Label24.Text = "Can Change No. of Copies"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Enabled = False
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(6, 127)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(116, 16)
        Me.Label25.TabIndex = 15177
        Me.Label25.Text = "Number of Copies"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 100)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(182, 16)
        Me.Label26.TabIndex = 15174
        Me.Label26.Text = "Specify Default No. of Copies"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 73)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(119, 16)
        Me.Label27.TabIndex = 15172
        Me.Label27.Text = "Show Print Options"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 45)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(186, 16)
        Me.Label28.TabIndex = 15170
        Me.Label28.Text = "Promt for Printing After Saving "
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 14)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(153, 16)
        Me.Label29.TabIndex = 15168
        Me.Label29.Text = "Printing Invoice Format 4"
        '
        'txtCanChangeCopies4
        '
        Me.txtCanChangeCopies4.Enabled = False
        Me.txtCanChangeCopies4.Location = New System.Drawing.Point(246, 154)
        Me.txtCanChangeCopies4.Name = "txtCanChangeCopies4"
        Me.txtCanChangeCopies4.Size = New System.Drawing.Size(23, 26)
        Me.txtCanChangeCopies4.TabIndex = 28
        Me.txtCanChangeCopies4.TextControl = "N"
        Me.txtCanChangeCopies4.TextDecimalLen = 2
        Me.txtCanChangeCopies4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCanChangeCopies4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCanChangeCopies4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCanChangeCopies4.TextMaxLength = 0
        Me.txtCanChangeCopies4.TextPasswordChar = Nothing
        '
        'txtNumCopies4
        '
        Me.txtNumCopies4.Enabled = False
        Me.txtNumCopies4.Location = New System.Drawing.Point(246, 126)
        Me.txtNumCopies4.Name = "txtNumCopies4"
        Me.txtNumCopies4.Size = New System.Drawing.Size(23, 26)
        Me.txtNumCopies4.TabIndex = 27
        Me.txtNumCopies4.TextControl = "1"
        Me.txtNumCopies4.TextDecimalLen = 2
        Me.txtNumCopies4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumCopies4.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNumCopies4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumCopies4.TextMaxLength = 2
        Me.txtNumCopies4.TextPasswordChar = Nothing
        '
        'txtDefCopies4
        '
        Me.txtDefCopies4.Location = New System.Drawing.Point(246, 97)
        Me.txtDefCopies4.Name = "txtDefCopies4"
        Me.txtDefCopies4.Size = New System.Drawing.Size(23, 26)
        Me.txtDefCopies4.TabIndex = 26
        Me.txtDefCopies4.TextControl = "N"
        Me.txtDefCopies4.TextDecimalLen = 2
        Me.txtDefCopies4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefCopies4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefCopies4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefCopies4.TextMaxLength = 0
        Me.txtDefCopies4.TextPasswordChar = Nothing
        '
        'txtShowPrintOpt4
        '
        Me.txtShowPrintOpt4.Location = New System.Drawing.Point(246, 69)
        Me.txtShowPrintOpt4.Name = "txtShowPrintOpt4"
        Me.txtShowPrintOpt4.Size = New System.Drawing.Size(23, 26)
        Me.txtShowPrintOpt4.TabIndex = 25
        Me.txtShowPrintOpt4.TextControl = "N"
        Me.txtShowPrintOpt4.TextDecimalLen = 2
        Me.txtShowPrintOpt4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPrintOpt4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPrintOpt4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPrintOpt4.TextMaxLength = 0
        Me.txtShowPrintOpt4.TextPasswordChar = Nothing
        '
        'txtPrintAfterSave4
        '
        Me.txtPrintAfterSave4.Location = New System.Drawing.Point(246, 42)
        Me.txtPrintAfterSave4.Name = "txtPrintAfterSave4"
        Me.txtPrintAfterSave4.Size = New System.Drawing.Size(23, 26)
        Me.txtPrintAfterSave4.TabIndex = 24
        Me.txtPrintAfterSave4.TextControl = "N"
        Me.txtPrintAfterSave4.TextDecimalLen = 2
        Me.txtPrintAfterSave4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintAfterSave4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintAfterSave4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintAfterSave4.TextMaxLength = 0
        Me.txtPrintAfterSave4.TextPasswordChar = Nothing
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Silver
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.Button5)
        Me.TabPage5.Controls.Add(Me.txtFormat5)
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Controls.Add(Me.Label31)
        Me.TabPage5.Controls.Add(Me.Label32)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.Label34)
        Me.TabPage5.Controls.Add(Me.Label35)
        Me.TabPage5.Controls.Add(Me.txtCanChangeCopies5)
        Me.TabPage5.Controls.Add(Me.txtNumCopies5)
        Me.TabPage5.Controls.Add(Me.txtDefCopies5)
        Me.TabPage5.Controls.Add(Me.txtShowPrintOpt5)
        Me.TabPage5.Controls.Add(Me.txtPrintAfterSave5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(405, 223)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Format5"
        '
        'txtFormat5
        '
        Me.txtFormat5.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat5.Location = New System.Drawing.Point(246, 14)
        Me.txtFormat5.Name = "txtFormat5"
        Me.txtFormat5.Size = New System.Drawing.Size(146, 26)
        Me.txtFormat5.TabIndex = 30
        Me.txtFormat5.TextControl = ""
        Me.txtFormat5.TextListHeight = 114
        Me.txtFormat5.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(6, 155)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(166, 16)
        Me.Label30.TabIndex = 15179
        Me.Label30.Text = "Can Change No. of Copies"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(6, 127)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(116, 16)
        Me.Label31.TabIndex = 15177
        Me.Label31.Text = "Number of Copies"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 100)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(182, 16)
        Me.Label32.TabIndex = 15174
        Me.Label32.Text = "Specify Default No. of Copies"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(6, 73)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(119, 16)
        Me.Label33.TabIndex = 15172
        Me.Label33.Text = "Show Print Options"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(6, 45)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(186, 16)
        Me.Label34.TabIndex = 15170
        Me.Label34.Text = "Promt for Printing After Saving "
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 14)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(153, 16)
        Me.Label35.TabIndex = 15168
        Me.Label35.Text = "Printing Invoice Format 5"
        '
        'txtCanChangeCopies5
        '
        Me.txtCanChangeCopies5.Enabled = False
        Me.txtCanChangeCopies5.Location = New System.Drawing.Point(246, 154)
        Me.txtCanChangeCopies5.Name = "txtCanChangeCopies5"
        Me.txtCanChangeCopies5.Size = New System.Drawing.Size(23, 26)
        Me.txtCanChangeCopies5.TabIndex = 35
        Me.txtCanChangeCopies5.TextControl = "N"
        Me.txtCanChangeCopies5.TextDecimalLen = 2
        Me.txtCanChangeCopies5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCanChangeCopies5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCanChangeCopies5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCanChangeCopies5.TextMaxLength = 0
        Me.txtCanChangeCopies5.TextPasswordChar = Nothing
        '
        'txtNumCopies5
        '
        Me.txtNumCopies5.Enabled = False
        Me.txtNumCopies5.Location = New System.Drawing.Point(246, 126)
        Me.txtNumCopies5.Name = "txtNumCopies5"
        Me.txtNumCopies5.Size = New System.Drawing.Size(23, 26)
        Me.txtNumCopies5.TabIndex = 34
        Me.txtNumCopies5.TextControl = "1"
        Me.txtNumCopies5.TextDecimalLen = 2
        Me.txtNumCopies5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumCopies5.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNumCopies5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumCopies5.TextMaxLength = 2
        Me.txtNumCopies5.TextPasswordChar = Nothing
        '
        'txtDefCopies5
        '
        Me.txtDefCopies5.Location = New System.Drawing.Point(246, 97)
        Me.txtDefCopies5.Name = "txtDefCopies5"
        Me.txtDefCopies5.Size = New System.Drawing.Size(23, 26)
        Me.txtDefCopies5.TabIndex = 33
        Me.txtDefCopies5.TextControl = "N"
        Me.txtDefCopies5.TextDecimalLen = 2
        Me.txtDefCopies5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefCopies5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefCopies5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefCopies5.TextMaxLength = 0
        Me.txtDefCopies5.TextPasswordChar = Nothing
        '
        'txtShowPrintOpt5
        '
        Me.txtShowPrintOpt5.Location = New System.Drawing.Point(246, 69)
        Me.txtShowPrintOpt5.Name = "txtShowPrintOpt5"
        Me.txtShowPrintOpt5.Size = New System.Drawing.Size(23, 26)
        Me.txtShowPrintOpt5.TabIndex = 32
        Me.txtShowPrintOpt5.TextControl = "N"
        Me.txtShowPrintOpt5.TextDecimalLen = 2
        Me.txtShowPrintOpt5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPrintOpt5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPrintOpt5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPrintOpt5.TextMaxLength = 0
        Me.txtShowPrintOpt5.TextPasswordChar = Nothing
        '
        'txtPrintAfterSave5
        '
        Me.txtPrintAfterSave5.Location = New System.Drawing.Point(246, 42)
        Me.txtPrintAfterSave5.Name = "txtPrintAfterSave5"
        Me.txtPrintAfterSave5.Size = New System.Drawing.Size(23, 26)
        Me.txtPrintAfterSave5.TabIndex = 31
        Me.txtPrintAfterSave5.TextControl = "N"
        Me.txtPrintAfterSave5.TextDecimalLen = 2
        Me.txtPrintAfterSave5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintAfterSave5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintAfterSave5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintAfterSave5.TextMaxLength = 0
        Me.txtPrintAfterSave5.TextPasswordChar = Nothing
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(256, 349)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "Quit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(136, 349)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 37
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtNoofFormat
        '
        Me.txtNoofFormat.Location = New System.Drawing.Point(135, 62)
        Me.txtNoofFormat.Name = "txtNoofFormat"
        Me.txtNoofFormat.Size = New System.Drawing.Size(29, 26)
        Me.txtNoofFormat.TabIndex = 0
        Me.txtNoofFormat.TextControl = "1"
        Me.txtNoofFormat.TextDecimalLen = 1
        Me.txtNoofFormat.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoofFormat.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoofFormat.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoofFormat.TextMaxLength = 1
        Me.txtNoofFormat.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(0, 0)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(470, 376)
        Me.KpGroup1.TabIndex = 15151
        Me.KpGroup1.TextControl = ""
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(309, 197)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 8
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(309, 194)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(312, 197)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "Next =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(309, 197)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 29
        Me.Button4.Text = "Next =>>"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(309, 197)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 36
        Me.Button5.Text = "Next =>>"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(9, 197)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 0
        Me.Button6.Text = "<<= Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(9, 197)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 0
        Me.Button7.Text = "<<= Back"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(9, 197)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 0
        Me.Button8.Text = "<<= Back"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(9, 197)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(93, 23)
        Me.Button9.TabIndex = 0
        Me.Button9.Text = "<<= Back"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'frmConfigInvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(473, 384)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.tabcontrol)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtNoofFormat)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigInvoice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigInvoice"
        Me.tabcontrol.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
