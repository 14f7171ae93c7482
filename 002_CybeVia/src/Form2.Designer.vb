<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.KpListBox10 = New CybeVia.KPListBox
        Me.KpTextBox10 = New CybeVia.KPTextBox
        Me.KpListBox11 = New CybeVia.KPListBox
        Me.KpListBox12 = New CybeVia.KPListBox
        Me.KpTextBox11 = New CybeVia.KPTextBox
        Me.KpTextBox12 = New CybeVia.KPTextBox
        Me.KpListBox13 = New CybeVia.KPListBox
        Me.KpTextBox13 = New CybeVia.KPTextBox
        Me.KpListBox14 = New CybeVia.KPListBox
        Me.KpListBox15 = New CybeVia.KPListBox
        Me.KpTextBox14 = New CybeVia.KPTextBox
        Me.KpTextBox15 = New CybeVia.KPTextBox
        Me.KpListBox4 = New CybeVia.KPListBox
        Me.KpTextBox4 = New CybeVia.KPTextBox
        Me.KpListBox5 = New CybeVia.KPListBox
        Me.KpListBox6 = New CybeVia.KPListBox
        Me.KpTextBox5 = New CybeVia.KPTextBox
        Me.KpTextBox6 = New CybeVia.KPTextBox
        Me.KpListBox7 = New CybeVia.KPListBox
        Me.KpTextBox7 = New CybeVia.KPTextBox
        Me.KpListBox8 = New CybeVia.KPListBox
        Me.KpListBox9 = New CybeVia.KPListBox
        Me.KpTextBox8 = New CybeVia.KPTextBox
        Me.KpTextBox9 = New CybeVia.KPTextBox
        Me.KpListBox1 = New CybeVia.KPListBox
        Me.KpTextBox1 = New CybeVia.KPTextBox
        Me.KpListBox2 = New CybeVia.KPListBox
        Me.KpListBox3 = New CybeVia.KPListBox
        Me.KpTextBox2 = New CybeVia.KPTextBox
        Me.KpTextBox3 = New CybeVia.KPTextBox
        Me.txtParty = New CybeVia.KPListBox
        Me.txtDate = New CybeVia.KPTextBox
        Me.txtMatCent = New CybeVia.KPListBox
        Me.txtSaleType = New CybeVia.KPListBox
        Me.txtNarration1 = New CybeVia.KPTextBox
        Me.txtNarration2 = New CybeVia.KPTextBox
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(718, 401)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(161, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'KpListBox10
        '
        Me.KpListBox10.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.KpListBox10.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox10.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox10.Location = New System.Drawing.Point(604, 240)
        Me.KpListBox10.Name = "KpListBox10"
        Me.KpListBox10.Size = New System.Drawing.Size(272, 23)
        Me.KpListBox10.TabIndex = 31
        Me.KpListBox10.TextControl = ""
        Me.KpListBox10.TextListHeight = 114
        Me.KpListBox10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox10.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox10
        '
        Me.KpTextBox10.Location = New System.Drawing.Point(604, 209)
        Me.KpTextBox10.Name = "KpTextBox10"
        Me.KpTextBox10.Size = New System.Drawing.Size(101, 25)
        Me.KpTextBox10.TabIndex = 30
        Me.KpTextBox10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox10.TextControl = "04-01-2018"
        Me.KpTextBox10.TextDecimalLen = 2
        Me.KpTextBox10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox10.TextLoadType = CybeVia.TextLoadType.DateText
        Me.KpTextBox10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox10.TextMaxLength = 0
        Me.KpTextBox10.TextPasswordChar = Nothing
        '
        'KpListBox11
        '
        Me.KpListBox11.ListLoadType = CybeVia.ListLoadType.MC
        Me.KpListBox11.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox11.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox11.Location = New System.Drawing.Point(604, 269)
        Me.KpListBox11.Name = "KpListBox11"
        Me.KpListBox11.Size = New System.Drawing.Size(272, 23)
        Me.KpListBox11.TabIndex = 32
        Me.KpListBox11.TextControl = ""
        Me.KpListBox11.TextListHeight = 114
        Me.KpListBox11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox11.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpListBox12
        '
        Me.KpListBox12.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.KpListBox12.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox12.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox12.Location = New System.Drawing.Point(604, 298)
        Me.KpListBox12.Name = "KpListBox12"
        Me.KpListBox12.Size = New System.Drawing.Size(212, 23)
        Me.KpListBox12.TabIndex = 33
        Me.KpListBox12.TextControl = ""
        Me.KpListBox12.TextListHeight = 114
        Me.KpListBox12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox12.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox11
        '
        Me.KpTextBox11.Location = New System.Drawing.Point(604, 323)
        Me.KpTextBox11.Name = "KpTextBox11"
        Me.KpTextBox11.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox11.TabIndex = 34
        Me.KpTextBox11.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox11.TextControl = ""
        Me.KpTextBox11.TextDecimalLen = 2
        Me.KpTextBox11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox11.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox11.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox11.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox11.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox11.TextMaxLength = 80
        Me.KpTextBox11.TextPasswordChar = Nothing
        '
        'KpTextBox12
        '
        Me.KpTextBox12.Location = New System.Drawing.Point(604, 345)
        Me.KpTextBox12.Name = "KpTextBox12"
        Me.KpTextBox12.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox12.TabIndex = 35
        Me.KpTextBox12.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox12.TextControl = ""
        Me.KpTextBox12.TextDecimalLen = 2
        Me.KpTextBox12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox12.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox12.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox12.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox12.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox12.TextMaxLength = 80
        Me.KpTextBox12.TextPasswordChar = Nothing
        '
        'KpListBox13
        '
        Me.KpListBox13.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.KpListBox13.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox13.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox13.Location = New System.Drawing.Point(604, 81)
        Me.KpListBox13.Name = "KpListBox13"
        Me.KpListBox13.Size = New System.Drawing.Size(224, 23)
        Me.KpListBox13.TabIndex = 25
        Me.KpListBox13.TextControl = ""
        Me.KpListBox13.TextListHeight = 114
        Me.KpListBox13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox13.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox13
        '
        Me.KpTextBox13.Location = New System.Drawing.Point(604, 50)
        Me.KpTextBox13.Name = "KpTextBox13"
        Me.KpTextBox13.Size = New System.Drawing.Size(101, 25)
        Me.KpTextBox13.TabIndex = 24
        Me.KpTextBox13.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox13.TextControl = "04-01-2018"
        Me.KpTextBox13.TextDecimalLen = 2
        Me.KpTextBox13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox13.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox13.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox13.TextLoadType = CybeVia.TextLoadType.DateText
        Me.KpTextBox13.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox13.TextMaxLength = 0
        Me.KpTextBox13.TextPasswordChar = Nothing
        '
        'KpListBox14
        '
        Me.KpListBox14.ListLoadType = CybeVia.ListLoadType.MC
        Me.KpListBox14.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox14.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox14.Location = New System.Drawing.Point(604, 110)
        Me.KpListBox14.Name = "KpListBox14"
        Me.KpListBox14.Size = New System.Drawing.Size(224, 23)
        Me.KpListBox14.TabIndex = 26
        Me.KpListBox14.TextControl = ""
        Me.KpListBox14.TextListHeight = 114
        Me.KpListBox14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox14.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpListBox15
        '
        Me.KpListBox15.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.KpListBox15.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox15.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox15.Location = New System.Drawing.Point(604, 139)
        Me.KpListBox15.Name = "KpListBox15"
        Me.KpListBox15.Size = New System.Drawing.Size(212, 23)
        Me.KpListBox15.TabIndex = 27
        Me.KpListBox15.TextControl = ""
        Me.KpListBox15.TextListHeight = 114
        Me.KpListBox15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox15.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox14
        '
        Me.KpTextBox14.Location = New System.Drawing.Point(604, 164)
        Me.KpTextBox14.Name = "KpTextBox14"
        Me.KpTextBox14.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox14.TabIndex = 28
        Me.KpTextBox14.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox14.TextControl = ""
        Me.KpTextBox14.TextDecimalLen = 2
        Me.KpTextBox14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox14.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox14.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox14.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox14.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox14.TextMaxLength = 80
        Me.KpTextBox14.TextPasswordChar = Nothing
        '
        'KpTextBox15
        '
        Me.KpTextBox15.Location = New System.Drawing.Point(604, 186)
        Me.KpTextBox15.Name = "KpTextBox15"
        Me.KpTextBox15.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox15.TabIndex = 29
        Me.KpTextBox15.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox15.TextControl = ""
        Me.KpTextBox15.TextDecimalLen = 2
        Me.KpTextBox15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox15.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox15.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox15.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox15.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox15.TextMaxLength = 80
        Me.KpTextBox15.TextPasswordChar = Nothing
        '
        'KpListBox4
        '
        Me.KpListBox4.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.KpListBox4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox4.Location = New System.Drawing.Point(307, 240)
        Me.KpListBox4.Name = "KpListBox4"
        Me.KpListBox4.Size = New System.Drawing.Size(272, 23)
        Me.KpListBox4.TabIndex = 19
        Me.KpListBox4.TextControl = ""
        Me.KpListBox4.TextListHeight = 114
        Me.KpListBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox4.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox4
        '
        Me.KpTextBox4.Location = New System.Drawing.Point(307, 209)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(101, 25)
        Me.KpTextBox4.TabIndex = 18
        Me.KpTextBox4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox4.TextControl = "04-01-2018"
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.DateText
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        '
        'KpListBox5
        '
        Me.KpListBox5.ListLoadType = CybeVia.ListLoadType.MC
        Me.KpListBox5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox5.Location = New System.Drawing.Point(307, 269)
        Me.KpListBox5.Name = "KpListBox5"
        Me.KpListBox5.Size = New System.Drawing.Size(272, 23)
        Me.KpListBox5.TabIndex = 20
        Me.KpListBox5.TextControl = ""
        Me.KpListBox5.TextListHeight = 114
        Me.KpListBox5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox5.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpListBox6
        '
        Me.KpListBox6.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.KpListBox6.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox6.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox6.Location = New System.Drawing.Point(307, 298)
        Me.KpListBox6.Name = "KpListBox6"
        Me.KpListBox6.Size = New System.Drawing.Size(212, 23)
        Me.KpListBox6.TabIndex = 21
        Me.KpListBox6.TextControl = ""
        Me.KpListBox6.TextListHeight = 114
        Me.KpListBox6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox6.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox5
        '
        Me.KpTextBox5.Location = New System.Drawing.Point(307, 323)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox5.TabIndex = 22
        Me.KpTextBox5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox5.TextControl = ""
        Me.KpTextBox5.TextDecimalLen = 2
        Me.KpTextBox5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 80
        Me.KpTextBox5.TextPasswordChar = Nothing
        '
        'KpTextBox6
        '
        Me.KpTextBox6.Location = New System.Drawing.Point(307, 345)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox6.TabIndex = 23
        Me.KpTextBox6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox6.TextControl = ""
        Me.KpTextBox6.TextDecimalLen = 2
        Me.KpTextBox6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 80
        Me.KpTextBox6.TextPasswordChar = Nothing
        '
        'KpListBox7
        '
        Me.KpListBox7.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.KpListBox7.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox7.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox7.Location = New System.Drawing.Point(307, 81)
        Me.KpListBox7.Name = "KpListBox7"
        Me.KpListBox7.Size = New System.Drawing.Size(224, 23)
        Me.KpListBox7.TabIndex = 13
        Me.KpListBox7.TextControl = ""
        Me.KpListBox7.TextListHeight = 114
        Me.KpListBox7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox7.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox7
        '
        Me.KpTextBox7.Location = New System.Drawing.Point(307, 50)
        Me.KpTextBox7.Name = "KpTextBox7"
        Me.KpTextBox7.Size = New System.Drawing.Size(101, 25)
        Me.KpTextBox7.TabIndex = 12
        Me.KpTextBox7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox7.TextControl = "04-01-2018"
        Me.KpTextBox7.TextDecimalLen = 2
        Me.KpTextBox7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox7.TextLoadType = CybeVia.TextLoadType.DateText
        Me.KpTextBox7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox7.TextMaxLength = 0
        Me.KpTextBox7.TextPasswordChar = Nothing
        '
        'KpListBox8
        '
        Me.KpListBox8.ListLoadType = CybeVia.ListLoadType.MC
        Me.KpListBox8.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox8.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox8.Location = New System.Drawing.Point(307, 110)
        Me.KpListBox8.Name = "KpListBox8"
        Me.KpListBox8.Size = New System.Drawing.Size(224, 23)
        Me.KpListBox8.TabIndex = 14
        Me.KpListBox8.TextControl = ""
        Me.KpListBox8.TextListHeight = 114
        Me.KpListBox8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox8.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpListBox9
        '
        Me.KpListBox9.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.KpListBox9.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox9.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox9.Location = New System.Drawing.Point(307, 139)
        Me.KpListBox9.Name = "KpListBox9"
        Me.KpListBox9.Size = New System.Drawing.Size(212, 23)
        Me.KpListBox9.TabIndex = 15
        Me.KpListBox9.TextControl = ""
        Me.KpListBox9.TextListHeight = 114
        Me.KpListBox9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox9.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox8
        '
        Me.KpTextBox8.Location = New System.Drawing.Point(307, 164)
        Me.KpTextBox8.Name = "KpTextBox8"
        Me.KpTextBox8.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox8.TabIndex = 16
        Me.KpTextBox8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox8.TextControl = ""
        Me.KpTextBox8.TextDecimalLen = 2
        Me.KpTextBox8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox8.TextMaxLength = 80
        Me.KpTextBox8.TextPasswordChar = Nothing
        '
        'KpTextBox9
        '
        Me.KpTextBox9.Location = New System.Drawing.Point(307, 186)
        Me.KpTextBox9.Name = "KpTextBox9"
        Me.KpTextBox9.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox9.TabIndex = 17
        Me.KpTextBox9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox9.TextControl = ""
        Me.KpTextBox9.TextDecimalLen = 2
        Me.KpTextBox9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox9.TextMaxLength = 80
        Me.KpTextBox9.TextPasswordChar = Nothing
        '
        'KpListBox1
        '
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.KpListBox1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox1.Location = New System.Drawing.Point(12, 240)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(272, 23)
        Me.KpListBox1.TabIndex = 7
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextListHeight = 114
        Me.KpListBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox1
        '
        Me.KpTextBox1.Location = New System.Drawing.Point(12, 209)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(101, 25)
        Me.KpTextBox1.TabIndex = 6
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "04-01-2018"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.DateText
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpListBox2
        '
        Me.KpListBox2.ListLoadType = CybeVia.ListLoadType.MC
        Me.KpListBox2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox2.Location = New System.Drawing.Point(12, 269)
        Me.KpListBox2.Name = "KpListBox2"
        Me.KpListBox2.Size = New System.Drawing.Size(272, 23)
        Me.KpListBox2.TabIndex = 8
        Me.KpListBox2.TextControl = ""
        Me.KpListBox2.TextListHeight = 114
        Me.KpListBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox2.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpListBox3
        '
        Me.KpListBox3.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.KpListBox3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox3.Location = New System.Drawing.Point(12, 298)
        Me.KpListBox3.Name = "KpListBox3"
        Me.KpListBox3.Size = New System.Drawing.Size(212, 23)
        Me.KpListBox3.TabIndex = 9
        Me.KpListBox3.TextControl = ""
        Me.KpListBox3.TextListHeight = 114
        Me.KpListBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox3.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox2
        '
        Me.KpTextBox2.Location = New System.Drawing.Point(12, 323)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox2.TabIndex = 10
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 80
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'KpTextBox3
        '
        Me.KpTextBox3.Location = New System.Drawing.Point(12, 345)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(272, 25)
        Me.KpTextBox3.TabIndex = 11
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = ""
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 80
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'txtParty
        '
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(12, 81)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(224, 23)
        Me.txtParty.TabIndex = 1
        Me.txtParty.TextControl = ""
        Me.txtParty.TextListHeight = 114
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(12, 50)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 0
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "04-01-2018"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        '
        'txtMatCent
        '
        Me.txtMatCent.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMatCent.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMatCent.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMatCent.Location = New System.Drawing.Point(12, 110)
        Me.txtMatCent.Name = "txtMatCent"
        Me.txtMatCent.Size = New System.Drawing.Size(224, 23)
        Me.txtMatCent.TabIndex = 2
        Me.txtMatCent.TextControl = ""
        Me.txtMatCent.TextListHeight = 114
        Me.txtMatCent.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMatCent.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSaleType
        '
        Me.txtSaleType.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.txtSaleType.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleType.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleType.Location = New System.Drawing.Point(12, 139)
        Me.txtSaleType.Name = "txtSaleType"
        Me.txtSaleType.Size = New System.Drawing.Size(212, 23)
        Me.txtSaleType.TabIndex = 3
        Me.txtSaleType.TextControl = ""
        Me.txtSaleType.TextListHeight = 114
        Me.txtSaleType.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleType.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtNarration1
        '
        Me.txtNarration1.Location = New System.Drawing.Point(12, 164)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(272, 25)
        Me.txtNarration1.TabIndex = 4
        Me.txtNarration1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration1.TextControl = ""
        Me.txtNarration1.TextDecimalLen = 2
        Me.txtNarration1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration1.TextMaxLength = 80
        Me.txtNarration1.TextPasswordChar = Nothing
        '
        'txtNarration2
        '
        Me.txtNarration2.Location = New System.Drawing.Point(12, 186)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(272, 25)
        Me.txtNarration2.TabIndex = 5
        Me.txtNarration2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration2.TextControl = ""
        Me.txtNarration2.TextDecimalLen = 2
        Me.txtNarration2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration2.TextMaxLength = 80
        Me.txtNarration2.TextPasswordChar = Nothing
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 471)
        Me.Controls.Add(Me.KpListBox10)
        Me.Controls.Add(Me.KpTextBox10)
        Me.Controls.Add(Me.KpListBox11)
        Me.Controls.Add(Me.KpListBox12)
        Me.Controls.Add(Me.KpTextBox11)
        Me.Controls.Add(Me.KpTextBox12)
        Me.Controls.Add(Me.KpListBox13)
        Me.Controls.Add(Me.KpTextBox13)
        Me.Controls.Add(Me.KpListBox14)
        Me.Controls.Add(Me.KpListBox15)
        Me.Controls.Add(Me.KpTextBox14)
        Me.Controls.Add(Me.KpTextBox15)
        Me.Controls.Add(Me.KpListBox4)
        Me.Controls.Add(Me.KpTextBox4)
        Me.Controls.Add(Me.KpListBox5)
        Me.Controls.Add(Me.KpListBox6)
        Me.Controls.Add(Me.KpTextBox5)
        Me.Controls.Add(Me.KpTextBox6)
        Me.Controls.Add(Me.KpListBox7)
        Me.Controls.Add(Me.KpTextBox7)
        Me.Controls.Add(Me.KpListBox8)
        Me.Controls.Add(Me.KpListBox9)
        Me.Controls.Add(Me.KpTextBox8)
        Me.Controls.Add(Me.KpTextBox9)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.KpListBox2)
        Me.Controls.Add(Me.KpListBox3)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.KpTextBox3)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtMatCent)
        Me.Controls.Add(Me.txtSaleType)
        Me.Controls.Add(Me.txtNarration1)
        Me.Controls.Add(Me.txtNarration2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form2"
        Me.ShowInTaskbar = False
        Me.Text = "Form2"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtParty As CybeVia.KPListBox
    Friend WithEvents txtDate As CybeVia.KPTextBox
    Friend WithEvents txtMatCent As CybeVia.KPListBox
    Friend WithEvents txtSaleType As CybeVia.KPListBox
    Friend WithEvents txtNarration1 As CybeVia.KPTextBox
    Friend WithEvents txtNarration2 As CybeVia.KPTextBox
    Friend WithEvents KpListBox1 As CybeVia.KPListBox
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpListBox2 As CybeVia.KPListBox
    Friend WithEvents KpListBox3 As CybeVia.KPListBox
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents KpListBox4 As CybeVia.KPListBox
    Friend WithEvents KpTextBox4 As CybeVia.KPTextBox
    Friend WithEvents KpListBox5 As CybeVia.KPListBox
    Friend WithEvents KpListBox6 As CybeVia.KPListBox
    Friend WithEvents KpTextBox5 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox6 As CybeVia.KPTextBox
    Friend WithEvents KpListBox7 As CybeVia.KPListBox
    Friend WithEvents KpTextBox7 As CybeVia.KPTextBox
    Friend WithEvents KpListBox8 As CybeVia.KPListBox
    Friend WithEvents KpListBox9 As CybeVia.KPListBox
    Friend WithEvents KpTextBox8 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox9 As CybeVia.KPTextBox
    Friend WithEvents KpListBox10 As CybeVia.KPListBox
    Friend WithEvents KpTextBox10 As CybeVia.KPTextBox
    Friend WithEvents KpListBox11 As CybeVia.KPListBox
    Friend WithEvents KpListBox12 As CybeVia.KPListBox
    Friend WithEvents KpTextBox11 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox12 As CybeVia.KPTextBox
    Friend WithEvents KpListBox13 As CybeVia.KPListBox
    Friend WithEvents KpTextBox13 As CybeVia.KPTextBox
    Friend WithEvents KpListBox14 As CybeVia.KPListBox
    Friend WithEvents KpListBox15 As CybeVia.KPListBox
    Friend WithEvents KpTextBox14 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox15 As CybeVia.KPTextBox
End Class
