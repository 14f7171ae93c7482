<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigEmail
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
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txtFormat3 = New CybeVia.KPListBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtShowEMail3 = New CybeVia.KPTextBox
        Me.txtPromtEMail3 = New CybeVia.KPTextBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.txtFormat5 = New CybeVia.KPListBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtShowEMail5 = New CybeVia.KPTextBox
        Me.txtPromtEMail5 = New CybeVia.KPTextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtFormat1 = New CybeVia.KPListBox
        Me.cmdNext = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtShowEMail1 = New CybeVia.KPTextBox
        Me.txtPromtEMail1 = New CybeVia.KPTextBox
        Me.EmailTabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtFormat2 = New CybeVia.KPListBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtShowEMail2 = New CybeVia.KPTextBox
        Me.txtPromtEMail2 = New CybeVia.KPTextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtFormat4 = New CybeVia.KPListBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtShowEMail4 = New CybeVia.KPTextBox
        Me.txtPromtEMail4 = New CybeVia.KPTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.txtNoofFormat = New CybeVia.KPTextBox
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.EmailTabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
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
        Me.TabPage3.Controls.Add(Me.txtShowEMail3)
        Me.TabPage3.Controls.Add(Me.txtPromtEMail3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(326, 125)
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
        Me.txtFormat3.Location = New System.Drawing.Point(172, 11)
        Me.txtFormat3.Name = "txtFormat3"
        Me.txtFormat3.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat3.TabIndex = 10
        Me.txtFormat3.TextControl = "Standard"
        Me.txtFormat3.TextListHeight = 114
        Me.txtFormat3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat3.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(4, 99)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(64, 23)
        Me.Button7.TabIndex = 14
        Me.Button7.Text = "<<= Back"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(259, 97)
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
        Me.Label21.Location = New System.Drawing.Point(6, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(127, 16)
        Me.Label21.TabIndex = 15172
        Me.Label21.Text = "Show Email Options"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(151, 16)
        Me.Label22.TabIndex = 15170
        Me.Label22.Text = "Promt for Sending Email"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(97, 16)
        Me.Label23.TabIndex = 15168
        Me.Label23.Text = "Email Format 3"
        '
        'txtShowEMail3
        '
        Me.txtShowEMail3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowEMail3.Location = New System.Drawing.Point(171, 68)
        Me.txtShowEMail3.Name = "txtShowEMail3"
        Me.txtShowEMail3.Size = New System.Drawing.Size(23, 26)
        Me.txtShowEMail3.TabIndex = 12
        Me.txtShowEMail3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowEMail3.TextControl = "N"
        Me.txtShowEMail3.TextDecimalLen = 2
        Me.txtShowEMail3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowEMail3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowEMail3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowEMail3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowEMail3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowEMail3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowEMail3.TextMaxLength = 0
        Me.txtShowEMail3.TextPasswordChar = Nothing
        '
        'txtPromtEMail3
        '
        Me.txtPromtEMail3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtEMail3.Location = New System.Drawing.Point(171, 41)
        Me.txtPromtEMail3.Name = "txtPromtEMail3"
        Me.txtPromtEMail3.Size = New System.Drawing.Size(23, 26)
        Me.txtPromtEMail3.TabIndex = 11
        Me.txtPromtEMail3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtEMail3.TextControl = "N"
        Me.txtPromtEMail3.TextDecimalLen = 2
        Me.txtPromtEMail3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtEMail3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtEMail3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtEMail3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtEMail3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtEMail3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtEMail3.TextMaxLength = 0
        Me.txtPromtEMail3.TextPasswordChar = Nothing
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
        Me.TabPage5.Controls.Add(Me.txtShowEMail5)
        Me.TabPage5.Controls.Add(Me.txtPromtEMail5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(326, 125)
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
        Me.txtFormat5.Location = New System.Drawing.Point(172, 9)
        Me.txtFormat5.Name = "txtFormat5"
        Me.txtFormat5.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat5.TabIndex = 20
        Me.txtFormat5.TextControl = "Standard"
        Me.txtFormat5.TextListHeight = 114
        Me.txtFormat5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat5.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(4, 97)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(63, 23)
        Me.Button9.TabIndex = 24
        Me.Button9.Text = "<<= Back"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(262, 97)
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
        Me.Label15.Location = New System.Drawing.Point(6, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(127, 16)
        Me.Label15.TabIndex = 15178
        Me.Label15.Text = "Show Email Options"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 44)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(151, 16)
        Me.Label16.TabIndex = 15177
        Me.Label16.Text = "Promt for Sending Email"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 16)
        Me.Label17.TabIndex = 15176
        Me.Label17.Text = "Email Format 5"
        '
        'txtShowEMail5
        '
        Me.txtShowEMail5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowEMail5.Location = New System.Drawing.Point(171, 68)
        Me.txtShowEMail5.Name = "txtShowEMail5"
        Me.txtShowEMail5.Size = New System.Drawing.Size(23, 26)
        Me.txtShowEMail5.TabIndex = 22
        Me.txtShowEMail5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowEMail5.TextControl = "N"
        Me.txtShowEMail5.TextDecimalLen = 2
        Me.txtShowEMail5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowEMail5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowEMail5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowEMail5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowEMail5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowEMail5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowEMail5.TextMaxLength = 0
        Me.txtShowEMail5.TextPasswordChar = Nothing
        '
        'txtPromtEMail5
        '
        Me.txtPromtEMail5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtEMail5.Location = New System.Drawing.Point(171, 41)
        Me.txtPromtEMail5.Name = "txtPromtEMail5"
        Me.txtPromtEMail5.Size = New System.Drawing.Size(23, 26)
        Me.txtPromtEMail5.TabIndex = 21
        Me.txtPromtEMail5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtEMail5.TextControl = "N"
        Me.txtPromtEMail5.TextDecimalLen = 2
        Me.txtPromtEMail5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtEMail5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtEMail5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtEMail5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtEMail5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtEMail5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtEMail5.TextMaxLength = 0
        Me.txtPromtEMail5.TextPasswordChar = Nothing
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(92, 245)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "Save"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(196, 245)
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
        Me.TabPage1.Controls.Add(Me.txtShowEMail1)
        Me.TabPage1.Controls.Add(Me.txtPromtEMail1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(326, 125)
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
        Me.txtFormat1.Location = New System.Drawing.Point(171, 11)
        Me.txtFormat1.Name = "txtFormat1"
        Me.txtFormat1.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat1.TabIndex = 2
        Me.txtFormat1.TextControl = "Standard"
        Me.txtFormat1.TextListHeight = 114
        Me.txtFormat1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(259, 99)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(63, 23)
        Me.cmdNext.TabIndex = 5
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 16)
        Me.Label3.TabIndex = 15178
        Me.Label3.Text = "Show Email Options"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(151, 16)
        Me.Label4.TabIndex = 15177
        Me.Label4.Text = "Promt for Sending Email"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 16)
        Me.Label5.TabIndex = 15176
        Me.Label5.Text = "Email Format 1"
        '
        'txtShowEMail1
        '
        Me.txtShowEMail1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowEMail1.Location = New System.Drawing.Point(171, 68)
        Me.txtShowEMail1.Name = "txtShowEMail1"
        Me.txtShowEMail1.Size = New System.Drawing.Size(23, 26)
        Me.txtShowEMail1.TabIndex = 4
        Me.txtShowEMail1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowEMail1.TextControl = "N"
        Me.txtShowEMail1.TextDecimalLen = 2
        Me.txtShowEMail1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowEMail1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowEMail1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowEMail1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowEMail1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowEMail1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowEMail1.TextMaxLength = 0
        Me.txtShowEMail1.TextPasswordChar = Nothing
        '
        'txtPromtEMail1
        '
        Me.txtPromtEMail1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtEMail1.Location = New System.Drawing.Point(171, 41)
        Me.txtPromtEMail1.Name = "txtPromtEMail1"
        Me.txtPromtEMail1.Size = New System.Drawing.Size(23, 26)
        Me.txtPromtEMail1.TabIndex = 3
        Me.txtPromtEMail1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtEMail1.TextControl = "N"
        Me.txtPromtEMail1.TextDecimalLen = 2
        Me.txtPromtEMail1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtEMail1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtEMail1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtEMail1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtEMail1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtEMail1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtEMail1.TextMaxLength = 0
        Me.txtPromtEMail1.TextPasswordChar = Nothing
        '
        'EmailTabControl1
        '
        Me.EmailTabControl1.Controls.Add(Me.TabPage1)
        Me.EmailTabControl1.Controls.Add(Me.TabPage2)
        Me.EmailTabControl1.Controls.Add(Me.TabPage3)
        Me.EmailTabControl1.Controls.Add(Me.TabPage4)
        Me.EmailTabControl1.Controls.Add(Me.TabPage5)
        Me.EmailTabControl1.Location = New System.Drawing.Point(24, 78)
        Me.EmailTabControl1.Name = "EmailTabControl1"
        Me.EmailTabControl1.SelectedIndex = 0
        Me.EmailTabControl1.Size = New System.Drawing.Size(334, 151)
        Me.EmailTabControl1.TabIndex = 1
        Me.EmailTabControl1.TabStop = False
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
        Me.TabPage2.Controls.Add(Me.txtShowEMail2)
        Me.TabPage2.Controls.Add(Me.txtPromtEMail2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(326, 125)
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
        Me.txtFormat2.Location = New System.Drawing.Point(172, 11)
        Me.txtFormat2.Name = "txtFormat2"
        Me.txtFormat2.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat2.TabIndex = 5
        Me.txtFormat2.TextControl = "Standard"
        Me.txtFormat2.TextListHeight = 114
        Me.txtFormat2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat2.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(4, 99)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(62, 23)
        Me.Button6.TabIndex = 9
        Me.Button6.Text = "<<= Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(263, 99)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 23)
        Me.Button3.TabIndex = 8
        Me.Button3.Text = "Next =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 16)
        Me.Label6.TabIndex = 15178
        Me.Label6.Text = "Show Email Options"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(151, 16)
        Me.Label7.TabIndex = 15177
        Me.Label7.Text = "Promt for Sending Email"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(97, 16)
        Me.Label10.TabIndex = 15176
        Me.Label10.Text = "Email Format 2"
        '
        'txtShowEMail2
        '
        Me.txtShowEMail2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowEMail2.Location = New System.Drawing.Point(171, 68)
        Me.txtShowEMail2.Name = "txtShowEMail2"
        Me.txtShowEMail2.Size = New System.Drawing.Size(23, 26)
        Me.txtShowEMail2.TabIndex = 7
        Me.txtShowEMail2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowEMail2.TextControl = "N"
        Me.txtShowEMail2.TextDecimalLen = 2
        Me.txtShowEMail2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowEMail2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowEMail2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowEMail2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowEMail2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowEMail2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowEMail2.TextMaxLength = 0
        Me.txtShowEMail2.TextPasswordChar = Nothing
        '
        'txtPromtEMail2
        '
        Me.txtPromtEMail2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtEMail2.Location = New System.Drawing.Point(171, 41)
        Me.txtPromtEMail2.Name = "txtPromtEMail2"
        Me.txtPromtEMail2.Size = New System.Drawing.Size(23, 26)
        Me.txtPromtEMail2.TabIndex = 6
        Me.txtPromtEMail2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtEMail2.TextControl = "N"
        Me.txtPromtEMail2.TextDecimalLen = 2
        Me.txtPromtEMail2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtEMail2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtEMail2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtEMail2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtEMail2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtEMail2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtEMail2.TextMaxLength = 0
        Me.txtPromtEMail2.TextPasswordChar = Nothing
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
        Me.TabPage4.Controls.Add(Me.txtShowEMail4)
        Me.TabPage4.Controls.Add(Me.txtPromtEMail4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(326, 125)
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
        Me.txtFormat4.Location = New System.Drawing.Point(172, 13)
        Me.txtFormat4.Name = "txtFormat4"
        Me.txtFormat4.Size = New System.Drawing.Size(146, 22)
        Me.txtFormat4.TabIndex = 15
        Me.txtFormat4.TextControl = "Standard"
        Me.txtFormat4.TextListHeight = 114
        Me.txtFormat4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat4.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(2, 98)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(66, 23)
        Me.Button8.TabIndex = 19
        Me.Button8.Text = "<<= Back"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(258, 97)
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
        Me.Label12.Location = New System.Drawing.Point(6, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(127, 16)
        Me.Label12.TabIndex = 15178
        Me.Label12.Text = "Show Email Options"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(151, 16)
        Me.Label13.TabIndex = 15177
        Me.Label13.Text = "Promt for Sending Email"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 16)
        Me.Label14.TabIndex = 15176
        Me.Label14.Text = "Email Format 4"
        '
        'txtShowEMail4
        '
        Me.txtShowEMail4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowEMail4.Location = New System.Drawing.Point(171, 68)
        Me.txtShowEMail4.Name = "txtShowEMail4"
        Me.txtShowEMail4.Size = New System.Drawing.Size(23, 26)
        Me.txtShowEMail4.TabIndex = 17
        Me.txtShowEMail4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowEMail4.TextControl = "N"
        Me.txtShowEMail4.TextDecimalLen = 2
        Me.txtShowEMail4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowEMail4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowEMail4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowEMail4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowEMail4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowEMail4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowEMail4.TextMaxLength = 0
        Me.txtShowEMail4.TextPasswordChar = Nothing
        '
        'txtPromtEMail4
        '
        Me.txtPromtEMail4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromtEMail4.Location = New System.Drawing.Point(171, 41)
        Me.txtPromtEMail4.Name = "txtPromtEMail4"
        Me.txtPromtEMail4.Size = New System.Drawing.Size(23, 26)
        Me.txtPromtEMail4.TabIndex = 16
        Me.txtPromtEMail4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromtEMail4.TextControl = "N"
        Me.txtPromtEMail4.TextDecimalLen = 2
        Me.txtPromtEMail4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromtEMail4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromtEMail4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromtEMail4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromtEMail4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromtEMail4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromtEMail4.TextMaxLength = 0
        Me.txtPromtEMail4.TextPasswordChar = Nothing
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(191, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 16)
        Me.Label11.TabIndex = 15171
        Me.Label11.Text = "( Maximum 5 )"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(25, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 16)
        Me.Label2.TabIndex = 15170
        Me.Label2.Text = "No. of Formats"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 15167
        Me.Label8.Text = "Email Details"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(354, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15168
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(85, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 16)
        Me.Label1.TabIndex = 15165
        Me.Label1.Text = "Voucher Type - Sales  : Series Main"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Location = New System.Drawing.Point(2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(374, 22)
        Me.Label9.TabIndex = 15169
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(0, -1)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(376, 285)
        Me.KpGroup1.TabIndex = 15166
        Me.KpGroup1.TextControl = ""
        '
        'txtNoofFormat
        '
        Me.txtNoofFormat.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoofFormat.Location = New System.Drawing.Point(133, 50)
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
        'frmConfigEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 285)
        Me.Controls.Add(Me.txtNoofFormat)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.EmailTabControl1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigEmail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigEmail"
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.EmailTabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNoofFormat As CybeVia.KPTextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtShowEMail3 As CybeVia.KPTextBox
    Friend WithEvents txtPromtEMail3 As CybeVia.KPTextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents EmailTabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtShowEMail5 As CybeVia.KPTextBox
    Friend WithEvents txtPromtEMail5 As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtShowEMail1 As CybeVia.KPTextBox
    Friend WithEvents txtPromtEMail1 As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtShowEMail2 As CybeVia.KPTextBox
    Friend WithEvents txtPromtEMail2 As CybeVia.KPTextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtShowEMail4 As CybeVia.KPTextBox
    Friend WithEvents txtPromtEMail4 As CybeVia.KPTextBox
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents txtFormat1 As CybeVia.KPListBox
    Friend WithEvents txtFormat2 As CybeVia.KPListBox
    Friend WithEvents txtFormat3 As CybeVia.KPListBox
    Friend WithEvents txtFormat4 As CybeVia.KPListBox
    Friend WithEvents txtFormat5 As CybeVia.KPListBox
End Class
