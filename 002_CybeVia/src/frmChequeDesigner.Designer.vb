<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChequeDesigner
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChequeDesigner))
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.BtnImage = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.lblAlignment = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.KpListBox1 = New CybeVia.KPListDefault()
        Me.KpListBox2 = New CybeVia.KPListDefault()
        Me.TxtTop = New CybeVia.KPTextBox()
        Me.TxtHeigt = New CybeVia.KPTextBox()
        Me.txtAlignment = New CybeVia.KPListDefault()
        Me.txtPaddingChar = New CybeVia.KPTextBox()
        Me.txtFontName = New CybeVia.KPListDefault()
        Me.txtFontStyle = New CybeVia.KPListDefault()
        Me.txtMaxChar = New CybeVia.KPTextBox()
        Me.txtValue = New CybeVia.KPTextBox()
        Me.txtBCaption = New CybeVia.KPTextBox()
        Me.txtFontSize = New CybeVia.KPTextBox()
        Me.txtUndrline = New CybeVia.KPTextBox()
        Me.txtMaxdec = New CybeVia.KPTextBox()
        Me.txtStrike = New CybeVia.KPTextBox()
        Me.txtWidth = New CybeVia.KPTextBox()
        Me.txtLeft = New CybeVia.KPTextBox()
        Me.txtImg = New CybeVia.KPTextBox()
        Me.lblmaxdec = New System.Windows.Forms.Label()
        Me.lblUnderLine = New System.Windows.Forms.Label()
        Me.lblmx = New System.Windows.Forms.Label()
        Me.lblStrikeout = New System.Windows.Forms.Label()
        Me.lblFontStyle = New System.Windows.Forms.Label()
        Me.lblFontName = New System.Windows.Forms.Label()
        Me.lblDrawBox = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.lblimgpath = New System.Windows.Forms.Label()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblClose = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.BtnChequeIMG = New System.Windows.Forms.Button()
        Me.txtChequImage = New CybeVia.KPTextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.LblTit = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmdBarCodePreview = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.lblClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.CmdBarCodePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnImage
        '
        Me.BtnImage.AccessibleDescription = ""
        Me.BtnImage.BackColor = System.Drawing.Color.Green
        Me.BtnImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnImage.Location = New System.Drawing.Point(46, 161)
        Me.BtnImage.Name = "BtnImage"
        Me.BtnImage.Size = New System.Drawing.Size(161, 34)
        Me.BtnImage.TabIndex = 30
        Me.BtnImage.Text = "IMAGE"
        Me.BtnImage.UseVisualStyleBackColor = False
        Me.BtnImage.Visible = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(718, 152)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(225, 31)
        Me.Button4.TabIndex = 44
        Me.Button4.Text = "Clear All"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(210, 369)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(101, 30)
        Me.Button5.TabIndex = 47
        Me.Button5.Text = "Quit"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(625, 25)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Bar-Code label Configuration for Format :  Testing"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "jpg"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(110, 103)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(34, 25)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "..."
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button3.UseVisualStyleBackColor = False
        '
        'lblFontSize
        '
        Me.lblFontSize.AutoSize = True
        Me.lblFontSize.BackColor = System.Drawing.Color.White
        Me.lblFontSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontSize.Location = New System.Drawing.Point(206, 307)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(59, 15)
        Me.lblFontSize.TabIndex = 57
        Me.lblFontSize.Text = "Font-Size"
        '
        'lblAlignment
        '
        Me.lblAlignment.AutoSize = True
        Me.lblAlignment.BackColor = System.Drawing.Color.White
        Me.lblAlignment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlignment.Location = New System.Drawing.Point(5, 224)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.Size = New System.Drawing.Size(69, 15)
        Me.lblAlignment.TabIndex = 55
        Me.lblAlignment.Text = "Alignement"
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(210, 333)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(101, 30)
        Me.Button6.TabIndex = 46
        Me.Button6.Text = "Save"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.KpListBox1)
        Me.GroupBox1.Controls.Add(Me.KpListBox2)
        Me.GroupBox1.Controls.Add(Me.TxtTop)
        Me.GroupBox1.Controls.Add(Me.TxtHeigt)
        Me.GroupBox1.Controls.Add(Me.txtAlignment)
        Me.GroupBox1.Controls.Add(Me.txtPaddingChar)
        Me.GroupBox1.Controls.Add(Me.txtFontName)
        Me.GroupBox1.Controls.Add(Me.txtFontStyle)
        Me.GroupBox1.Controls.Add(Me.txtMaxChar)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.txtValue)
        Me.GroupBox1.Controls.Add(Me.txtBCaption)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.txtFontSize)
        Me.GroupBox1.Controls.Add(Me.lblFontSize)
        Me.GroupBox1.Controls.Add(Me.txtUndrline)
        Me.GroupBox1.Controls.Add(Me.lblAlignment)
        Me.GroupBox1.Controls.Add(Me.txtMaxdec)
        Me.GroupBox1.Controls.Add(Me.txtStrike)
        Me.GroupBox1.Controls.Add(Me.txtWidth)
        Me.GroupBox1.Controls.Add(Me.txtLeft)
        Me.GroupBox1.Controls.Add(Me.txtImg)
        Me.GroupBox1.Controls.Add(Me.lblmaxdec)
        Me.GroupBox1.Controls.Add(Me.lblUnderLine)
        Me.GroupBox1.Controls.Add(Me.lblmx)
        Me.GroupBox1.Controls.Add(Me.lblStrikeout)
        Me.GroupBox1.Controls.Add(Me.lblFontStyle)
        Me.GroupBox1.Controls.Add(Me.lblFontName)
        Me.GroupBox1.Controls.Add(Me.lblDrawBox)
        Me.GroupBox1.Controls.Add(Me.lblWidth)
        Me.GroupBox1.Controls.Add(Me.lblHeight)
        Me.GroupBox1.Controls.Add(Me.lblLeft)
        Me.GroupBox1.Controls.Add(Me.lblTop)
        Me.GroupBox1.Controls.Add(Me.lblimgpath)
        Me.GroupBox1.Controls.Add(Me.lblCaption)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblType)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(660, 248)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(342, 414)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Properties"
        '
        'KpListBox1
        '
        Me.KpListBox1.BackColor = System.Drawing.Color.White
        Me.KpListBox1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox1.Location = New System.Drawing.Point(110, 19)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(224, 26)
        Me.KpListBox1.TabIndex = 2
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'KpListBox2
        '
        Me.KpListBox2.BackColor = System.Drawing.Color.White
        Me.KpListBox2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox2.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox2.Location = New System.Drawing.Point(110, 51)
        Me.KpListBox2.Name = "KpListBox2"
        Me.KpListBox2.Size = New System.Drawing.Size(224, 26)
        Me.KpListBox2.TabIndex = 3
        Me.KpListBox2.TextControl = ""
        Me.KpListBox2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'TxtTop
        '
        Me.TxtTop.Location = New System.Drawing.Point(110, 162)
        Me.TxtTop.Name = "TxtTop"
        Me.TxtTop.Size = New System.Drawing.Size(83, 22)
        Me.TxtTop.TabIndex = 16
        Me.TxtTop.TextControl = ""
        Me.TxtTop.TextDecimalLen = 2
        Me.TxtTop.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtTop.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtTop.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.TxtTop.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtTop.TextMaxLength = 0
        Me.TxtTop.TextPasswordChar = Nothing
        '
        'TxtHeigt
        '
        Me.TxtHeigt.Location = New System.Drawing.Point(110, 190)
        Me.TxtHeigt.Name = "TxtHeigt"
        Me.TxtHeigt.Size = New System.Drawing.Size(83, 22)
        Me.TxtHeigt.TabIndex = 18
        Me.TxtHeigt.TextControl = ""
        Me.TxtHeigt.TextDecimalLen = 2
        Me.TxtHeigt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtHeigt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtHeigt.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.TxtHeigt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtHeigt.TextMaxLength = 0
        Me.TxtHeigt.TextPasswordChar = Nothing
        '
        'txtAlignment
        '
        Me.txtAlignment.BackColor = System.Drawing.Color.White
        Me.txtAlignment.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlignment.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtAlignment.Location = New System.Drawing.Point(110, 220)
        Me.txtAlignment.Name = "txtAlignment"
        Me.txtAlignment.Size = New System.Drawing.Size(224, 26)
        Me.txtAlignment.TabIndex = 21
        Me.txtAlignment.TextControl = ""
        Me.txtAlignment.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'txtPaddingChar
        '
        Me.txtPaddingChar.Location = New System.Drawing.Point(110, 250)
        Me.txtPaddingChar.Name = "txtPaddingChar"
        Me.txtPaddingChar.Size = New System.Drawing.Size(23, 22)
        Me.txtPaddingChar.TabIndex = 22
        Me.txtPaddingChar.TextControl = ""
        Me.txtPaddingChar.TextDecimalLen = 2
        Me.txtPaddingChar.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPaddingChar.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPaddingChar.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPaddingChar.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPaddingChar.TextMaxLength = 1
        Me.txtPaddingChar.TextPasswordChar = Nothing
        '
        'txtFontName
        '
        Me.txtFontName.BackColor = System.Drawing.Color.White
        Me.txtFontName.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFontName.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtFontName.Location = New System.Drawing.Point(110, 278)
        Me.txtFontName.Name = "txtFontName"
        Me.txtFontName.Size = New System.Drawing.Size(90, 26)
        Me.txtFontName.TabIndex = 24
        Me.txtFontName.TextControl = ""
        Me.txtFontName.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'txtFontStyle
        '
        Me.txtFontStyle.BackColor = System.Drawing.Color.White
        Me.txtFontStyle.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFontStyle.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtFontStyle.Location = New System.Drawing.Point(110, 306)
        Me.txtFontStyle.Name = "txtFontStyle"
        Me.txtFontStyle.Size = New System.Drawing.Size(90, 26)
        Me.txtFontStyle.TabIndex = 26
        Me.txtFontStyle.TextControl = ""
        Me.txtFontStyle.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'txtMaxChar
        '
        Me.txtMaxChar.Location = New System.Drawing.Point(110, 334)
        Me.txtMaxChar.Name = "txtMaxChar"
        Me.txtMaxChar.Size = New System.Drawing.Size(38, 22)
        Me.txtMaxChar.TabIndex = 28
        Me.txtMaxChar.TextControl = ""
        Me.txtMaxChar.TextDecimalLen = 2
        Me.txtMaxChar.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMaxChar.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar.TextMaxLength = 0
        Me.txtMaxChar.TextPasswordChar = Nothing
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(110, 51)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(224, 22)
        Me.txtValue.TabIndex = 56
        Me.txtValue.TextControl = ""
        Me.txtValue.TextDecimalLen = 2
        Me.txtValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValue.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValue.TextMaxLength = 0
        Me.txtValue.TextPasswordChar = Nothing
        Me.txtValue.Visible = False
        '
        'txtBCaption
        '
        Me.txtBCaption.Location = New System.Drawing.Point(110, 80)
        Me.txtBCaption.Name = "txtBCaption"
        Me.txtBCaption.Size = New System.Drawing.Size(224, 22)
        Me.txtBCaption.TabIndex = 4
        Me.txtBCaption.TextControl = ""
        Me.txtBCaption.TextDecimalLen = 2
        Me.txtBCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBCaption.TextMaxLength = 0
        Me.txtBCaption.TextPasswordChar = Nothing
        '
        'txtFontSize
        '
        Me.txtFontSize.Location = New System.Drawing.Point(273, 305)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.Size = New System.Drawing.Size(38, 22)
        Me.txtFontSize.TabIndex = 27
        Me.txtFontSize.TextControl = "11"
        Me.txtFontSize.TextDecimalLen = 2
        Me.txtFontSize.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFontSize.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFontSize.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtFontSize.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFontSize.TextMaxLength = 0
        Me.txtFontSize.TextPasswordChar = Nothing
        '
        'txtUndrline
        '
        Me.txtUndrline.Location = New System.Drawing.Point(273, 250)
        Me.txtUndrline.Name = "txtUndrline"
        Me.txtUndrline.Size = New System.Drawing.Size(26, 22)
        Me.txtUndrline.TabIndex = 23
        Me.txtUndrline.TextControl = "N"
        Me.txtUndrline.TextDecimalLen = 2
        Me.txtUndrline.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUndrline.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUndrline.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtUndrline.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUndrline.TextMaxLength = 0
        Me.txtUndrline.TextPasswordChar = Nothing
        '
        'txtMaxdec
        '
        Me.txtMaxdec.Location = New System.Drawing.Point(110, 362)
        Me.txtMaxdec.Name = "txtMaxdec"
        Me.txtMaxdec.Size = New System.Drawing.Size(38, 22)
        Me.txtMaxdec.TabIndex = 29
        Me.txtMaxdec.TextControl = ""
        Me.txtMaxdec.TextDecimalLen = 2
        Me.txtMaxdec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxdec.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxdec.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMaxdec.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxdec.TextMaxLength = 0
        Me.txtMaxdec.TextPasswordChar = Nothing
        '
        'txtStrike
        '
        Me.txtStrike.Location = New System.Drawing.Point(273, 278)
        Me.txtStrike.Name = "txtStrike"
        Me.txtStrike.Size = New System.Drawing.Size(38, 22)
        Me.txtStrike.TabIndex = 25
        Me.txtStrike.TextControl = "N"
        Me.txtStrike.TextDecimalLen = 2
        Me.txtStrike.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStrike.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStrike.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtStrike.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStrike.TextMaxLength = 0
        Me.txtStrike.TextPasswordChar = Nothing
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(251, 190)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(83, 22)
        Me.txtWidth.TabIndex = 19
        Me.txtWidth.TextControl = ""
        Me.txtWidth.TextDecimalLen = 2
        Me.txtWidth.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWidth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidth.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtWidth.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWidth.TextMaxLength = 0
        Me.txtWidth.TextPasswordChar = Nothing
        '
        'txtLeft
        '
        Me.txtLeft.Location = New System.Drawing.Point(251, 162)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(83, 22)
        Me.txtLeft.TabIndex = 17
        Me.txtLeft.TextControl = ""
        Me.txtLeft.TextDecimalLen = 2
        Me.txtLeft.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLeft.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLeft.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLeft.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLeft.TextMaxLength = 0
        Me.txtLeft.TextPasswordChar = Nothing
        '
        'txtImg
        '
        Me.txtImg.Location = New System.Drawing.Point(5, 130)
        Me.txtImg.Name = "txtImg"
        Me.txtImg.Size = New System.Drawing.Size(329, 22)
        Me.txtImg.TabIndex = 7
        Me.txtImg.TextControl = ""
        Me.txtImg.TextDecimalLen = 2
        Me.txtImg.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImg.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImg.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImg.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImg.TextMaxLength = 0
        Me.txtImg.TextPasswordChar = Nothing
        '
        'lblmaxdec
        '
        Me.lblmaxdec.AutoSize = True
        Me.lblmaxdec.BackColor = System.Drawing.Color.White
        Me.lblmaxdec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxdec.Location = New System.Drawing.Point(6, 362)
        Me.lblmaxdec.Name = "lblmaxdec"
        Me.lblmaxdec.Size = New System.Drawing.Size(62, 15)
        Me.lblmaxdec.TabIndex = 36
        Me.lblmaxdec.Text = "Max Deci."
        '
        'lblUnderLine
        '
        Me.lblUnderLine.AutoSize = True
        Me.lblUnderLine.BackColor = System.Drawing.Color.White
        Me.lblUnderLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnderLine.Location = New System.Drawing.Point(207, 253)
        Me.lblUnderLine.Name = "lblUnderLine"
        Me.lblUnderLine.Size = New System.Drawing.Size(61, 15)
        Me.lblUnderLine.TabIndex = 35
        Me.lblUnderLine.Text = "Underline"
        '
        'lblmx
        '
        Me.lblmx.AutoSize = True
        Me.lblmx.BackColor = System.Drawing.Color.White
        Me.lblmx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmx.Location = New System.Drawing.Point(5, 336)
        Me.lblmx.Name = "lblmx"
        Me.lblmx.Size = New System.Drawing.Size(60, 15)
        Me.lblmx.TabIndex = 34
        Me.lblmx.Text = "Max Char"
        '
        'lblStrikeout
        '
        Me.lblStrikeout.AutoSize = True
        Me.lblStrikeout.BackColor = System.Drawing.Color.White
        Me.lblStrikeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrikeout.Location = New System.Drawing.Point(207, 280)
        Me.lblStrikeout.Name = "lblStrikeout"
        Me.lblStrikeout.Size = New System.Drawing.Size(60, 15)
        Me.lblStrikeout.TabIndex = 33
        Me.lblStrikeout.Text = "Strike Out"
        '
        'lblFontStyle
        '
        Me.lblFontStyle.AutoSize = True
        Me.lblFontStyle.BackColor = System.Drawing.Color.White
        Me.lblFontStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontStyle.Location = New System.Drawing.Point(5, 308)
        Me.lblFontStyle.Name = "lblFontStyle"
        Me.lblFontStyle.Size = New System.Drawing.Size(61, 15)
        Me.lblFontStyle.TabIndex = 32
        Me.lblFontStyle.Text = "Font-Style"
        '
        'lblFontName
        '
        Me.lblFontName.AutoSize = True
        Me.lblFontName.BackColor = System.Drawing.Color.White
        Me.lblFontName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontName.Location = New System.Drawing.Point(5, 280)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.Size = New System.Drawing.Size(69, 15)
        Me.lblFontName.TabIndex = 31
        Me.lblFontName.Text = "Font-Name"
        '
        'lblDrawBox
        '
        Me.lblDrawBox.AutoSize = True
        Me.lblDrawBox.BackColor = System.Drawing.Color.White
        Me.lblDrawBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrawBox.Location = New System.Drawing.Point(5, 254)
        Me.lblDrawBox.Name = "lblDrawBox"
        Me.lblDrawBox.Size = New System.Drawing.Size(82, 15)
        Me.lblDrawBox.TabIndex = 29
        Me.lblDrawBox.Text = "Padding Char"
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.BackColor = System.Drawing.Color.White
        Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(206, 192)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(38, 15)
        Me.lblWidth.TabIndex = 28
        Me.lblWidth.Text = "Width"
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.BackColor = System.Drawing.Color.White
        Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.Location = New System.Drawing.Point(5, 192)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(43, 15)
        Me.lblHeight.TabIndex = 27
        Me.lblHeight.Text = "Height"
        '
        'lblLeft
        '
        Me.lblLeft.AutoSize = True
        Me.lblLeft.BackColor = System.Drawing.Color.White
        Me.lblLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeft.Location = New System.Drawing.Point(206, 162)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(27, 15)
        Me.lblLeft.TabIndex = 26
        Me.lblLeft.Text = "Left"
        '
        'lblTop
        '
        Me.lblTop.AutoSize = True
        Me.lblTop.BackColor = System.Drawing.Color.White
        Me.lblTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTop.Location = New System.Drawing.Point(5, 165)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(28, 15)
        Me.lblTop.TabIndex = 25
        Me.lblTop.Text = "Top"
        '
        'lblimgpath
        '
        Me.lblimgpath.AutoSize = True
        Me.lblimgpath.BackColor = System.Drawing.Color.White
        Me.lblimgpath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimgpath.Location = New System.Drawing.Point(5, 109)
        Me.lblimgpath.Name = "lblimgpath"
        Me.lblimgpath.Size = New System.Drawing.Size(70, 15)
        Me.lblimgpath.TabIndex = 20
        Me.lblimgpath.Text = "Image Path"
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.BackColor = System.Drawing.Color.White
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(5, 81)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(49, 15)
        Me.lblCaption.TabIndex = 19
        Me.lblCaption.Text = "Caption"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Value"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.BackColor = System.Drawing.Color.White
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(5, 25)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(33, 15)
        Me.lblType.TabIndex = 17
        Me.lblType.Text = "Type"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(718, 115)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(225, 31)
        Me.Button2.TabIndex = 42
        Me.Button2.Text = "Set Default Confiuration"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(718, 78)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(225, 31)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "Add labels"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Image = CType(resources.GetObject("lblClose.Image"), System.Drawing.Image)
        Me.lblClose.Location = New System.Drawing.Point(453, -1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(17, 16)
        Me.lblClose.TabIndex = 39
        Me.lblClose.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(625, 17)
        Me.PictureBox2.TabIndex = 38
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(0, 57)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(640, 612)
        Me.PictureBox3.TabIndex = 41
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, 57)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1017, 612)
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(665, 199)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(185, 17)
        Me.CheckBox1.TabIndex = 50
        Me.CheckBox1.Text = "Specify Cheque Image in Preview"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'BtnChequeIMG
        '
        Me.BtnChequeIMG.BackColor = System.Drawing.SystemColors.Control
        Me.BtnChequeIMG.Enabled = False
        Me.BtnChequeIMG.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnChequeIMG.Location = New System.Drawing.Point(960, 217)
        Me.BtnChequeIMG.Name = "BtnChequeIMG"
        Me.BtnChequeIMG.Size = New System.Drawing.Size(34, 25)
        Me.BtnChequeIMG.TabIndex = 58
        Me.BtnChequeIMG.Text = "..."
        Me.BtnChequeIMG.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnChequeIMG.UseVisualStyleBackColor = False
        '
        'txtChequImage
        '
        Me.txtChequImage.Location = New System.Drawing.Point(660, 222)
        Me.txtChequImage.Name = "txtChequImage"
        Me.txtChequImage.Size = New System.Drawing.Size(283, 22)
        Me.txtChequImage.TabIndex = 58
        Me.txtChequImage.TextControl = ""
        Me.txtChequImage.TextDecimalLen = 2
        Me.txtChequImage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChequImage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChequImage.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtChequImage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChequImage.TextMaxLength = 0
        Me.txtChequImage.TextPasswordChar = Nothing
        Me.txtChequImage.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(10, 69)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(625, 593)
        Me.TabControl1.TabIndex = 59
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.lblSize)
        Me.TabPage1.Controls.Add(Me.PictureBox4)
        Me.TabPage1.Controls.Add(Me.LblTit)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(617, 562)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Cheque Deisgn"
        '
        'lblSize
        '
        Me.lblSize.BackColor = System.Drawing.Color.White
        Me.lblSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblSize.Location = New System.Drawing.Point(3, 533)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(600, 18)
        Me.lblSize.TabIndex = 51
        Me.lblSize.Text = "( Configurable area is '3' times of actual size )"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.DarkGreen
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.InitialImage = CType(resources.GetObject("PictureBox4.InitialImage"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(6, 23)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(603, 492)
        Me.PictureBox4.TabIndex = 50
        Me.PictureBox4.TabStop = False
        '
        'LblTit
        '
        Me.LblTit.BackColor = System.Drawing.Color.White
        Me.LblTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit.ForeColor = System.Drawing.Color.Fuchsia
        Me.LblTit.Location = New System.Drawing.Point(30, 3)
        Me.LblTit.Name = "LblTit"
        Me.LblTit.Size = New System.Drawing.Size(545, 17)
        Me.LblTit.TabIndex = 49
        Me.LblTit.Text = "Title"
        Me.LblTit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.CmdBarCodePreview)
        Me.TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(617, 562)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Preview"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label3.Location = New System.Drawing.Point(6, 530)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(600, 18)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "( Preview area is '3' times of actual size )"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label2.Location = New System.Drawing.Point(29, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(545, 17)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Title"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmdBarCodePreview
        '
        Me.CmdBarCodePreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmdBarCodePreview.Location = New System.Drawing.Point(6, 23)
        Me.CmdBarCodePreview.Name = "CmdBarCodePreview"
        Me.CmdBarCodePreview.Size = New System.Drawing.Size(605, 485)
        Me.CmdBarCodePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.CmdBarCodePreview.TabIndex = 1
        Me.CmdBarCodePreview.TabStop = False
        '
        'frmChequeDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1094, 741)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.BtnChequeIMG)
        Me.Controls.Add(Me.txtChequImage)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.BtnImage)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.KeyPreview = True
        Me.Name = "frmChequeDesigner"
        Me.ShowInTaskbar = False
        Me.Text = "frmChequeDesigner"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.lblClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.CmdBarCodePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents KpListBox1 As CybeVia.KPListDefault
    Friend WithEvents KpListBox2 As CybeVia.KPListDefault
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents TxtTop As CybeVia.KPTextBox
    Friend WithEvents TxtHeigt As CybeVia.KPTextBox
    Friend WithEvents BtnImage As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtAlignment As CybeVia.KPListDefault
    Friend WithEvents txtPaddingChar As CybeVia.KPTextBox
    Friend WithEvents txtFontName As CybeVia.KPListDefault
    Friend WithEvents txtFontStyle As CybeVia.KPListDefault
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtMaxChar As CybeVia.KPTextBox
    Friend WithEvents txtValue As CybeVia.KPTextBox
    Friend WithEvents txtBCaption As CybeVia.KPTextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtFontSize As CybeVia.KPTextBox
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents txtUndrline As CybeVia.KPTextBox
    Friend WithEvents lblAlignment As System.Windows.Forms.Label
    Friend WithEvents txtMaxdec As CybeVia.KPTextBox
    Friend WithEvents txtStrike As CybeVia.KPTextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWidth As CybeVia.KPTextBox
    Friend WithEvents txtLeft As CybeVia.KPTextBox
    Friend WithEvents txtImg As CybeVia.KPTextBox
    Friend WithEvents lblmaxdec As System.Windows.Forms.Label
    Friend WithEvents lblUnderLine As System.Windows.Forms.Label
    Friend WithEvents lblmx As System.Windows.Forms.Label
    Friend WithEvents lblStrikeout As System.Windows.Forms.Label
    Friend WithEvents lblFontStyle As System.Windows.Forms.Label
    Friend WithEvents lblFontName As System.Windows.Forms.Label
    Friend WithEvents lblDrawBox As System.Windows.Forms.Label
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents lblimgpath As System.Windows.Forms.Label
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblClose As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtChequImage As CybeVia.KPTextBox
    Friend WithEvents BtnChequeIMG As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents LblTit As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmdBarCodePreview As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
