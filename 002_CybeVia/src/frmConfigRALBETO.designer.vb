<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigRALBETO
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
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtFormat4 = New CybeVia.KPListBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtShowRALBETO4 = New CybeVia.KPTextBox()
        Me.txtPromtRALBETO4 = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtFormat3 = New CybeVia.KPListBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtShowRALBETO3 = New CybeVia.KPTextBox()
        Me.txtPromtRALBETO3 = New CybeVia.KPTextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtFormat5 = New CybeVia.KPListBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtShowRALBETO5 = New CybeVia.KPTextBox()
        Me.txtPromtRALBETO5 = New CybeVia.KPTextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtFormat1 = New CybeVia.KPListBox()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.txtShowRALBETO1 = New CybeVia.KPTextBox()
        Me.txtPromtRALBETO1 = New CybeVia.KPTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtFormat2 = New CybeVia.KPListBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtShowRALBETO2 = New CybeVia.KPTextBox()
        Me.txtPromtRALBETO2 = New CybeVia.KPTextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.txtNoofFormat = New CybeVia.KPTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(2, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(146, 16)
        Me.Label7.TabIndex = 15177
        Me.Label7.Text = "Promt for Sending RALBETO"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 16)
        Me.Label3.TabIndex = 15178
        Me.Label3.Text = "Show RALBETO Options"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(146, 16)
        Me.Label4.TabIndex = 15177
        Me.Label4.Text = "Promt for Sending RALBETO"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 15176
        Me.Label5.Text = "RALBETO Format 1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(2, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 16)
        Me.Label10.TabIndex = 15176
        Me.Label10.Text = "RALBETO Format 2"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Silver
        Me.TabPage4.Controls.Add(Me.txtFormat4)
        Me.TabPage4.Controls.Add(Me.Button8)
        Me.TabPage4.Controls.Add(Me.Button5)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.txtShowRALBETO4)
        Me.TabPage4.Controls.Add(Me.txtPromtRALBETO4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(326, 122)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Format4"
        '
        'txtFormat4
        '
        Me.txtFormat4.BlockMasterType_CodeAllocate = 0
        Me.txtFormat4.ListBinMC_CodeAllocate = 201
        Me.txtFormat4.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat4.ListParameterGrpCode_CodeAllocate = -1
        Me.txtFormat4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat4.Location = New System.Drawing.Point(167, 11)
        Me.txtFormat4.Name = "txtFormat4"
        Me.txtFormat4.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat4.TabIndex = 15
        Me.txtFormat4.TextControl = ""
        Me.txtFormat4.TextListHeight = 114
        Me.txtFormat4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat4.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(3, 92)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(66, 23)
        Me.Button8.TabIndex = 19
        Me.Button8.Text = "<<= Back"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(259, 91)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(64, 23)
        Me.Button5.TabIndex = 18
        Me.Button5.Text = "Next =>>"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(2, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(122, 16)
        Me.Label12.TabIndex = 15178
        Me.Label12.Text = "Show RALBETO Options"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(2, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(146, 16)
        Me.Label13.TabIndex = 15177
        Me.Label13.Text = "Promt for Sending RALBETO"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(2, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 16)
        Me.Label14.TabIndex = 15176
        Me.Label14.Text = "RALBETO Format 4"
        '
        'txtShowRALBETO4
        '
        Me.txtShowRALBETO4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowRALBETO4.Location = New System.Drawing.Point(167, 68)
        Me.txtShowRALBETO4.Name = "txtShowRALBETO4"
        Me.txtShowRALBETO4.Size = New System.Drawing.Size(23, 26)
        Me.txtShowRALBETO4.TabIndex = 17
        Me.txtShowRALBETO4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowRALBETO4.TextControl = "N"
        Me.txtShowRALBETO4.TextDecimalLen = 2
        Me.txtShowRALBETO4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowRALBETO4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowRALBETO4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowRALBETO4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowRALBETO4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowRALBETO4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowRALBETO4.TextMaxLength = 0
        Me.txtShowRALBETO4.TextPasswordChar = Nothing
        '
        'txtPromtRALBETO4
        '
        Me.txtPromtRALBETO4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtRALBETO4.Location = New System.Drawing.Point(167, 41)
        Me.txtPromtRALBETO4.Name = "txtPromtRALBETO4"
        Me.txtPromtRALBETO4.Size = New System.Drawing.Size(23, 26)
        Me.txtPromtRALBETO4.TabIndex = 16
        Me.txtPromtRALBETO4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtRALBETO4.TextControl = "N"
        Me.txtPromtRALBETO4.TextDecimalLen = 2
        Me.txtPromtRALBETO4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtRALBETO4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtRALBETO4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtRALBETO4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtRALBETO4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtRALBETO4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtRALBETO4.TextMaxLength = 0
        Me.txtPromtRALBETO4.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(2, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(122, 16)
        Me.Label6.TabIndex = 15178
        Me.Label6.Text = "Show RALBETO Options"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(180, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 16)
        Me.Label11.TabIndex = 15182
        Me.Label11.Text = "( Maximum 5 )"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 16)
        Me.Label2.TabIndex = 15181
        Me.Label2.Text = "No. of Formats"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 16)
        Me.Label8.TabIndex = 15178
        Me.Label8.Text = "RALBETO Details"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(351, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15179
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(91, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 16)
        Me.Label1.TabIndex = 15176
        Me.Label1.Text = "Voucher Type - Sales  : Series Main"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Location = New System.Drawing.Point(1, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(374, 22)
        Me.Label9.TabIndex = 15180
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Silver
        Me.TabPage3.Controls.Add(Me.txtFormat3)
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.txtShowRALBETO3)
        Me.TabPage3.Controls.Add(Me.txtPromtRALBETO3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(326, 122)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Format3"
        '
        'txtFormat3
        '
        Me.txtFormat3.BlockMasterType_CodeAllocate = 0
        Me.txtFormat3.ListBinMC_CodeAllocate = 201
        Me.txtFormat3.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat3.ListParameterGrpCode_CodeAllocate = -1
        Me.txtFormat3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat3.Location = New System.Drawing.Point(167, 12)
        Me.txtFormat3.Name = "txtFormat3"
        Me.txtFormat3.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat3.TabIndex = 10
        Me.txtFormat3.TextControl = ""
        Me.txtFormat3.TextListHeight = 114
        Me.txtFormat3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat3.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(4, 94)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(64, 23)
        Me.Button7.TabIndex = 14
        Me.Button7.Text = "<<= Back"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(259, 92)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(63, 23)
        Me.Button4.TabIndex = 13
        Me.Button4.Text = "Next =>>"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(2, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(122, 16)
        Me.Label21.TabIndex = 15172
        Me.Label21.Text = "Show RALBETO Options"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(2, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(146, 16)
        Me.Label22.TabIndex = 15170
        Me.Label22.Text = "Promt for Sending RALBETO"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(2, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(92, 16)
        Me.Label23.TabIndex = 15168
        Me.Label23.Text = "RALBETO Format 3"
        '
        'txtShowRALBETO3
        '
        Me.txtShowRALBETO3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowRALBETO3.Location = New System.Drawing.Point(167, 68)
        Me.txtShowRALBETO3.Name = "txtShowRALBETO3"
        Me.txtShowRALBETO3.Size = New System.Drawing.Size(23, 26)
        Me.txtShowRALBETO3.TabIndex = 12
        Me.txtShowRALBETO3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowRALBETO3.TextControl = "N"
        Me.txtShowRALBETO3.TextDecimalLen = 2
        Me.txtShowRALBETO3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowRALBETO3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowRALBETO3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowRALBETO3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowRALBETO3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowRALBETO3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowRALBETO3.TextMaxLength = 0
        Me.txtShowRALBETO3.TextPasswordChar = Nothing
        '
        'txtPromtRALBETO3
        '
        Me.txtPromtRALBETO3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtRALBETO3.Location = New System.Drawing.Point(167, 41)
        Me.txtPromtRALBETO3.Name = "txtPromtRALBETO3"
        Me.txtPromtRALBETO3.Size = New System.Drawing.Size(23, 26)
        Me.txtPromtRALBETO3.TabIndex = 11
        Me.txtPromtRALBETO3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtRALBETO3.TextControl = "N"
        Me.txtPromtRALBETO3.TextDecimalLen = 2
        Me.txtPromtRALBETO3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtRALBETO3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtRALBETO3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtRALBETO3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtRALBETO3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtRALBETO3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtRALBETO3.TextMaxLength = 0
        Me.txtPromtRALBETO3.TextPasswordChar = Nothing
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Silver
        Me.TabPage5.Controls.Add(Me.txtFormat5)
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.Button10)
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.Label16)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.txtShowRALBETO5)
        Me.TabPage5.Controls.Add(Me.txtPromtRALBETO5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(326, 122)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Format5"
        '
        'txtFormat5
        '
        Me.txtFormat5.BlockMasterType_CodeAllocate = 0
        Me.txtFormat5.ListBinMC_CodeAllocate = 201
        Me.txtFormat5.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat5.ListParameterGrpCode_CodeAllocate = -1
        Me.txtFormat5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat5.Location = New System.Drawing.Point(168, 11)
        Me.txtFormat5.Name = "txtFormat5"
        Me.txtFormat5.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat5.TabIndex = 20
        Me.txtFormat5.TextControl = ""
        Me.txtFormat5.TextListHeight = 114
        Me.txtFormat5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat5.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(4, 94)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(63, 23)
        Me.Button9.TabIndex = 24
        Me.Button9.Text = "<<= Back"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(262, 94)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(60, 23)
        Me.Button10.TabIndex = 23
        Me.Button10.Text = "Next =>>"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(2, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(122, 16)
        Me.Label15.TabIndex = 15178
        Me.Label15.Text = "Show RALBETO Options"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(2, 44)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(146, 16)
        Me.Label16.TabIndex = 15177
        Me.Label16.Text = "Promt for Sending RALBETO"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(2, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 16)
        Me.Label17.TabIndex = 15176
        Me.Label17.Text = "RALBETO Format 5"
        '
        'txtShowRALBETO5
        '
        Me.txtShowRALBETO5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowRALBETO5.Location = New System.Drawing.Point(167, 68)
        Me.txtShowRALBETO5.Name = "txtShowRALBETO5"
        Me.txtShowRALBETO5.Size = New System.Drawing.Size(23, 26)
        Me.txtShowRALBETO5.TabIndex = 22
        Me.txtShowRALBETO5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowRALBETO5.TextControl = "N"
        Me.txtShowRALBETO5.TextDecimalLen = 2
        Me.txtShowRALBETO5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowRALBETO5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowRALBETO5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowRALBETO5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowRALBETO5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowRALBETO5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowRALBETO5.TextMaxLength = 0
        Me.txtShowRALBETO5.TextPasswordChar = Nothing
        '
        'txtPromtRALBETO5
        '
        Me.txtPromtRALBETO5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtRALBETO5.Location = New System.Drawing.Point(167, 41)
        Me.txtPromtRALBETO5.Name = "txtPromtRALBETO5"
        Me.txtPromtRALBETO5.Size = New System.Drawing.Size(23, 26)
        Me.txtPromtRALBETO5.TabIndex = 21
        Me.txtPromtRALBETO5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtRALBETO5.TextControl = "N"
        Me.txtPromtRALBETO5.TextDecimalLen = 2
        Me.txtPromtRALBETO5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtRALBETO5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtRALBETO5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtRALBETO5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtRALBETO5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtRALBETO5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtRALBETO5.TextMaxLength = 0
        Me.txtPromtRALBETO5.TextPasswordChar = Nothing
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(91, 238)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "Save"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(195, 238)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "Quit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Silver
        Me.TabPage1.Controls.Add(Me.txtFormat1)
        Me.TabPage1.Controls.Add(Me.cmdNext)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtShowRALBETO1)
        Me.TabPage1.Controls.Add(Me.txtPromtRALBETO1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(326, 122)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Fromat1"
        '
        'txtFormat1
        '
        Me.txtFormat1.BlockMasterType_CodeAllocate = 0
        Me.txtFormat1.ListBinMC_CodeAllocate = 201
        Me.txtFormat1.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat1.ListParameterGrpCode_CodeAllocate = -1
        Me.txtFormat1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat1.Location = New System.Drawing.Point(167, 11)
        Me.txtFormat1.Name = "txtFormat1"
        Me.txtFormat1.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat1.TabIndex = 2
        Me.txtFormat1.TextControl = ""
        Me.txtFormat1.TextListHeight = 114
        Me.txtFormat1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(257, 94)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(63, 23)
        Me.cmdNext.TabIndex = 5
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'txtShowRALBETO1
        '
        Me.txtShowRALBETO1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowRALBETO1.Location = New System.Drawing.Point(167, 68)
        Me.txtShowRALBETO1.Name = "txtShowRALBETO1"
        Me.txtShowRALBETO1.Size = New System.Drawing.Size(23, 26)
        Me.txtShowRALBETO1.TabIndex = 4
        Me.txtShowRALBETO1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowRALBETO1.TextControl = "N"
        Me.txtShowRALBETO1.TextDecimalLen = 2
        Me.txtShowRALBETO1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowRALBETO1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowRALBETO1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowRALBETO1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowRALBETO1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowRALBETO1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowRALBETO1.TextMaxLength = 0
        Me.txtShowRALBETO1.TextPasswordChar = Nothing
        '
        'txtPromtRALBETO1
        '
        Me.txtPromtRALBETO1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtRALBETO1.Location = New System.Drawing.Point(167, 41)
        Me.txtPromtRALBETO1.Name = "txtPromtRALBETO1"
        Me.txtPromtRALBETO1.Size = New System.Drawing.Size(23, 22)
        Me.txtPromtRALBETO1.TabIndex = 3
        Me.txtPromtRALBETO1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtRALBETO1.TextControl = "N"
        Me.txtPromtRALBETO1.TextDecimalLen = 2
        Me.txtPromtRALBETO1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtRALBETO1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtRALBETO1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtRALBETO1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtRALBETO1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtRALBETO1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtRALBETO1.TextMaxLength = 0
        Me.txtPromtRALBETO1.TextPasswordChar = Nothing
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Silver
        Me.TabPage2.Controls.Add(Me.txtFormat2)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.txtShowRALBETO2)
        Me.TabPage2.Controls.Add(Me.txtPromtRALBETO2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(326, 122)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Format2"
        '
        'txtFormat2
        '
        Me.txtFormat2.BlockMasterType_CodeAllocate = 0
        Me.txtFormat2.ListBinMC_CodeAllocate = 201
        Me.txtFormat2.ListLoadType = CybeVia.ListLoadType.PrintFormatSale
        Me.txtFormat2.ListParameterGrpCode_CodeAllocate = -1
        Me.txtFormat2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat2.Location = New System.Drawing.Point(168, 9)
        Me.txtFormat2.Name = "txtFormat2"
        Me.txtFormat2.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat2.TabIndex = 5
        Me.txtFormat2.TextControl = ""
        Me.txtFormat2.TextListHeight = 114
        Me.txtFormat2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat2.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(5, 94)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(62, 23)
        Me.Button6.TabIndex = 9
        Me.Button6.Text = "<<= Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(264, 94)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 23)
        Me.Button3.TabIndex = 8
        Me.Button3.Text = "Next =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtShowRALBETO2
        '
        Me.txtShowRALBETO2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowRALBETO2.Location = New System.Drawing.Point(167, 68)
        Me.txtShowRALBETO2.Name = "txtShowRALBETO2"
        Me.txtShowRALBETO2.Size = New System.Drawing.Size(23, 26)
        Me.txtShowRALBETO2.TabIndex = 7
        Me.txtShowRALBETO2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowRALBETO2.TextControl = "N"
        Me.txtShowRALBETO2.TextDecimalLen = 2
        Me.txtShowRALBETO2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowRALBETO2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowRALBETO2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowRALBETO2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowRALBETO2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowRALBETO2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowRALBETO2.TextMaxLength = 0
        Me.txtShowRALBETO2.TextPasswordChar = Nothing
        '
        'txtPromtRALBETO2
        '
        Me.txtPromtRALBETO2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtRALBETO2.Location = New System.Drawing.Point(167, 41)
        Me.txtPromtRALBETO2.Name = "txtPromtRALBETO2"
        Me.txtPromtRALBETO2.Size = New System.Drawing.Size(23, 26)
        Me.txtPromtRALBETO2.TabIndex = 6
        Me.txtPromtRALBETO2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtRALBETO2.TextControl = "N"
        Me.txtPromtRALBETO2.TextDecimalLen = 2
        Me.txtPromtRALBETO2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtRALBETO2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtRALBETO2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtRALBETO2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtRALBETO2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtRALBETO2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtRALBETO2.TextMaxLength = 0
        Me.txtPromtRALBETO2.TextPasswordChar = Nothing
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(23, 82)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(334, 148)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabStop = False
        '
        'txtNoofFormat
        '
        Me.txtNoofFormat.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoofFormat.Location = New System.Drawing.Point(132, 52)
        Me.txtNoofFormat.Name = "txtNoofFormat"
        Me.txtNoofFormat.Size = New System.Drawing.Size(29, 26)
        Me.txtNoofFormat.TabIndex = 0
        Me.txtNoofFormat.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoofFormat.TextControl = "1"
        Me.txtNoofFormat.TextDecimalLen = 2
        Me.txtNoofFormat.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoofFormat.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoofFormat.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoofFormat.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoofFormat.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoofFormat.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoofFormat.TextMaxLength = 1
        Me.txtNoofFormat.TextPasswordChar = Nothing
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(375, 274)
        Me.PictureBox1.TabIndex = 15387
        Me.PictureBox1.TabStop = False
        '
        'frmConfigRALBETO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 274)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtNoofFormat)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigRALBETO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigRALBETO"
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtShowRALBETO1 As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtShowRALBETO2 As CybeVia.KPTextBox
    Friend WithEvents txtPromtRALBETO2 As CybeVia.KPTextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtShowRALBETO4 As CybeVia.KPTextBox
    Friend WithEvents txtPromtRALBETO4 As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPromtRALBETO1 As CybeVia.KPTextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtShowRALBETO3 As CybeVia.KPTextBox
    Friend WithEvents txtPromtRALBETO3 As CybeVia.KPTextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtShowRALBETO5 As CybeVia.KPTextBox
    Friend WithEvents txtPromtRALBETO5 As CybeVia.KPTextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtNoofFormat As CybeVia.KPTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents txtFormat1 As CybeVia.KPListBox
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents txtFormat2 As CybeVia.KPListBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtFormat3 As CybeVia.KPListBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtFormat4 As CybeVia.KPListBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtFormat5 As CybeVia.KPListBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
