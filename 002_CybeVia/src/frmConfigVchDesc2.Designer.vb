<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigVchDesc2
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
        Me.lblSpcFormula = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblFThrough1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblFThrough2 = New System.Windows.Forms.Label
        Me.lblFThrough3 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSpcFormula = New KPTextBox
        Me.txtNoofFormula = New KPTextBox
        Me.txtFormula1 = New KPTextBox
        Me.txtFormulaThrough1 = New KPListDefault
        Me.txtFormula2 = New KPTextBox
        Me.txtFormulaThrough2 = New KPListDefault
        Me.txtFormula3 = New KPTextBox
        Me.txtFormulaThrough3 = New KPListDefault
        Me.txtBlankDefault = New KPTextBox
        Me.txtShowInItmMaster = New KPTextBox
        Me.ListYesNo = New KPListDefault
        Me.txtDescription = New KPTextBox
        Me.txtChar = New KPTextBox
        Me.KpGridV1 = New KPGridV
        Me.txtNoAddFld = New KPTextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSpcFormula
        '
        Me.lblSpcFormula.AutoSize = True
        Me.lblSpcFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcFormula.Location = New System.Drawing.Point(15, 453)
        Me.lblSpcFormula.Name = "lblSpcFormula"
        Me.lblSpcFormula.Size = New System.Drawing.Size(105, 16)
        Me.lblSpcFormula.TabIndex = 15315
        Me.lblSpcFormula.Text = "Specify Formula"
        Me.lblSpcFormula.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(242, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 16)
        Me.Label6.TabIndex = 15314
        Me.Label6.Text = "( Maximum 80 Char. )"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(154, 16)
        Me.Label5.TabIndex = 15313
        Me.Label5.Text = "No. Of Characters in Line"
        Me.Label5.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(224, 172)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 15311
        Me.TextBox1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(242, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 16)
        Me.Label1.TabIndex = 15310
        Me.Label1.Text = "( Maximum 20 Lines )"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(151, 16)
        Me.Label3.TabIndex = 15309
        Me.Label3.Text = "No. Of Description Lines"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(818, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15308
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(5, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(159, 16)
        Me.lblTitle.TabIndex = 15307
        Me.lblTitle.Text = "Item Wise Description"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(399, 603)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(2, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(845, 22)
        Me.Label2.TabIndex = 15306
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(848, 638)
        Me.PictureBox1.TabIndex = 15312
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 561)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 16)
        Me.Label7.TabIndex = 15318
        Me.Label7.Text = "Blank Line Default Value"
        Me.Label7.Visible = False
        '
        'lblFThrough1
        '
        Me.lblFThrough1.AutoSize = True
        Me.lblFThrough1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFThrough1.Location = New System.Drawing.Point(604, 481)
        Me.lblFThrough1.Name = "lblFThrough1"
        Me.lblFThrough1.Size = New System.Drawing.Size(106, 16)
        Me.lblFThrough1.TabIndex = 15323
        Me.lblFThrough1.Text = "Throw Value 1 In"
        Me.lblFThrough1.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(396, 453)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(447, 16)
        Me.Label10.TabIndex = 15327
        Me.Label10.Text = "Example : (L1+L2)*3 ; (L1/10) etc.   (To Be Activated Individually in All Items)"
        Me.Label10.Visible = False
        '
        'lblFThrough2
        '
        Me.lblFThrough2.AutoSize = True
        Me.lblFThrough2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFThrough2.Location = New System.Drawing.Point(605, 508)
        Me.lblFThrough2.Name = "lblFThrough2"
        Me.lblFThrough2.Size = New System.Drawing.Size(106, 16)
        Me.lblFThrough2.TabIndex = 15330
        Me.lblFThrough2.Text = "Throw Value 2 In"
        Me.lblFThrough2.Visible = False
        '
        'lblFThrough3
        '
        Me.lblFThrough3.AutoSize = True
        Me.lblFThrough3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFThrough3.Location = New System.Drawing.Point(605, 533)
        Me.lblFThrough3.Name = "lblFThrough3"
        Me.lblFThrough3.Size = New System.Drawing.Size(106, 16)
        Me.lblFThrough3.TabIndex = 15333
        Me.lblFThrough3.Text = "Throw Value 3 In"
        Me.lblFThrough3.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(156, 453)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 16)
        Me.Label11.TabIndex = 15334
        Me.Label11.Text = "No. Of Fields"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(280, 453)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(106, 16)
        Me.Label12.TabIndex = 15336
        Me.Label12.Text = "(Min. 1 or Max. 3)"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(250, 562)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(282, 16)
        Me.Label13.TabIndex = 15338
        Me.Label13.Text = "Show Options Only If Configured In Item Master"
        '
        'txtSpcFormula
        '
        Me.txtSpcFormula.Location = New System.Drawing.Point(123, 450)
        Me.txtSpcFormula.Name = "txtSpcFormula"
        Me.txtSpcFormula.Size = New System.Drawing.Size(24, 22)
        Me.txtSpcFormula.TabIndex = 3
        Me.txtSpcFormula.TextControl = "N"
        Me.txtSpcFormula.TextDecimalLen = 2
        Me.txtSpcFormula.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcFormula.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSpcFormula.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcFormula.TextLoadType = TextLoadType.YesNo
        Me.txtSpcFormula.TextLocked = TextLocked.LockFalse
        Me.txtSpcFormula.TextMaxLength = 0
        Me.txtSpcFormula.TextPasswordChar = Nothing
        Me.txtSpcFormula.Visible = False
        '
        'txtNoofFormula
        '
        Me.txtNoofFormula.Location = New System.Drawing.Point(244, 450)
        Me.txtNoofFormula.Name = "txtNoofFormula"
        Me.txtNoofFormula.Size = New System.Drawing.Size(34, 22)
        Me.txtNoofFormula.TabIndex = 4
        Me.txtNoofFormula.TextControl = "1"
        Me.txtNoofFormula.TextDecimalLen = 2
        Me.txtNoofFormula.TextListLocked = TextListLocked.LockFalse
        Me.txtNoofFormula.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNoofFormula.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoofFormula.TextLoadType = TextLoadType.NumbericOnly
        Me.txtNoofFormula.TextLocked = TextLocked.LockFalse
        Me.txtNoofFormula.TextMaxLength = 2
        Me.txtNoofFormula.TextPasswordChar = Nothing
        Me.txtNoofFormula.Visible = False
        '
        'txtFormula1
        '
        Me.txtFormula1.Location = New System.Drawing.Point(15, 478)
        Me.txtFormula1.Name = "txtFormula1"
        Me.txtFormula1.Size = New System.Drawing.Size(588, 22)
        Me.txtFormula1.TabIndex = 5
        Me.txtFormula1.TextControl = ""
        Me.txtFormula1.TextDecimalLen = 2
        Me.txtFormula1.TextListLocked = TextListLocked.LockFalse
        Me.txtFormula1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtFormula1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula1.TextLoadType = TextLoadType.FormullaText
        Me.txtFormula1.TextLocked = TextLocked.LockFalse
        Me.txtFormula1.TextMaxLength = 0
        Me.txtFormula1.TextPasswordChar = Nothing
        Me.txtFormula1.Visible = False
        '
        'txtFormulaThrough1
        '
        Me.txtFormulaThrough1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormulaThrough1.ListLoadType = ListLoadType.AccCategory
        Me.txtFormulaThrough1.Location = New System.Drawing.Point(720, 478)
        Me.txtFormulaThrough1.Name = "txtFormulaThrough1"
        Me.txtFormulaThrough1.Size = New System.Drawing.Size(116, 22)
        Me.txtFormulaThrough1.TabIndex = 6
        Me.txtFormulaThrough1.TextControl = ""
        Me.txtFormulaThrough1.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtFormulaThrough1.TextListHeight = 114
        Me.txtFormulaThrough1.Visible = False
        '
        'txtFormula2
        '
        Me.txtFormula2.Location = New System.Drawing.Point(15, 504)
        Me.txtFormula2.Name = "txtFormula2"
        Me.txtFormula2.Size = New System.Drawing.Size(588, 22)
        Me.txtFormula2.TabIndex = 7
        Me.txtFormula2.TextControl = ""
        Me.txtFormula2.TextDecimalLen = 2
        Me.txtFormula2.TextListLocked = TextListLocked.LockFalse
        Me.txtFormula2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtFormula2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula2.TextLoadType = TextLoadType.FormullaText
        Me.txtFormula2.TextLocked = TextLocked.LockFalse
        Me.txtFormula2.TextMaxLength = 0
        Me.txtFormula2.TextPasswordChar = Nothing
        Me.txtFormula2.Visible = False
        '
        'txtFormulaThrough2
        '
        Me.txtFormulaThrough2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormulaThrough2.ListLoadType = ListLoadType.AccCategory
        Me.txtFormulaThrough2.Location = New System.Drawing.Point(720, 504)
        Me.txtFormulaThrough2.Name = "txtFormulaThrough2"
        Me.txtFormulaThrough2.Size = New System.Drawing.Size(116, 22)
        Me.txtFormulaThrough2.TabIndex = 8
        Me.txtFormulaThrough2.TextControl = ""
        Me.txtFormulaThrough2.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtFormulaThrough2.TextListHeight = 114
        Me.txtFormulaThrough2.Visible = False
        '
        'txtFormula3
        '
        Me.txtFormula3.Location = New System.Drawing.Point(15, 530)
        Me.txtFormula3.Name = "txtFormula3"
        Me.txtFormula3.Size = New System.Drawing.Size(588, 22)
        Me.txtFormula3.TabIndex = 9
        Me.txtFormula3.TextControl = ""
        Me.txtFormula3.TextDecimalLen = 2
        Me.txtFormula3.TextListLocked = TextListLocked.LockFalse
        Me.txtFormula3.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtFormula3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula3.TextLoadType = TextLoadType.FormullaText
        Me.txtFormula3.TextLocked = TextLocked.LockFalse
        Me.txtFormula3.TextMaxLength = 0
        Me.txtFormula3.TextPasswordChar = Nothing
        Me.txtFormula3.Visible = False
        '
        'txtFormulaThrough3
        '
        Me.txtFormulaThrough3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormulaThrough3.ListLoadType = ListLoadType.AccCategory
        Me.txtFormulaThrough3.Location = New System.Drawing.Point(720, 530)
        Me.txtFormulaThrough3.Name = "txtFormulaThrough3"
        Me.txtFormulaThrough3.Size = New System.Drawing.Size(116, 22)
        Me.txtFormulaThrough3.TabIndex = 10
        Me.txtFormulaThrough3.TextControl = ""
        Me.txtFormulaThrough3.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtFormulaThrough3.TextListHeight = 114
        Me.txtFormulaThrough3.Visible = False
        '
        'txtBlankDefault
        '
        Me.txtBlankDefault.Location = New System.Drawing.Point(190, 559)
        Me.txtBlankDefault.Name = "txtBlankDefault"
        Me.txtBlankDefault.Size = New System.Drawing.Size(34, 22)
        Me.txtBlankDefault.TabIndex = 11
        Me.txtBlankDefault.TextControl = "0"
        Me.txtBlankDefault.TextDecimalLen = 2
        Me.txtBlankDefault.TextListLocked = TextListLocked.LockFalse
        Me.txtBlankDefault.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtBlankDefault.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBlankDefault.TextLoadType = TextLoadType.NumbericOnly
        Me.txtBlankDefault.TextLocked = TextLocked.LockFalse
        Me.txtBlankDefault.TextMaxLength = 2
        Me.txtBlankDefault.TextPasswordChar = Nothing
        Me.txtBlankDefault.Visible = False
        '
        'txtShowInItmMaster
        '
        Me.txtShowInItmMaster.Location = New System.Drawing.Point(540, 560)
        Me.txtShowInItmMaster.Name = "txtShowInItmMaster"
        Me.txtShowInItmMaster.Size = New System.Drawing.Size(24, 22)
        Me.txtShowInItmMaster.TabIndex = 12
        Me.txtShowInItmMaster.TextControl = "Y"
        Me.txtShowInItmMaster.TextDecimalLen = 2
        Me.txtShowInItmMaster.TextListLocked = TextListLocked.LockFalse
        Me.txtShowInItmMaster.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtShowInItmMaster.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowInItmMaster.TextLoadType = TextLoadType.YesNo
        Me.txtShowInItmMaster.TextLocked = TextLocked.LockFalse
        Me.txtShowInItmMaster.TextMaxLength = 0
        Me.txtShowInItmMaster.TextPasswordChar = Nothing
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(274, 125)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(60, 26)
        Me.ListYesNo.TabIndex = 15316
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(212, 157)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(143, 22)
        Me.txtDescription.TabIndex = 15305
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextListLocked = TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadType = TextLoadType.ProperCase
        Me.txtDescription.TextLocked = TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 20
        Me.txtDescription.TextPasswordChar = Nothing
        '
        'txtChar
        '
        Me.txtChar.Location = New System.Drawing.Point(190, 79)
        Me.txtChar.Name = "txtChar"
        Me.txtChar.Size = New System.Drawing.Size(34, 22)
        Me.txtChar.TabIndex = 1
        Me.txtChar.TextControl = "50"
        Me.txtChar.TextDecimalLen = 2
        Me.txtChar.TextListLocked = TextListLocked.LockFalse
        Me.txtChar.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtChar.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChar.TextLoadType = TextLoadType.NumbericOnly
        Me.txtChar.TextLocked = TextLocked.LockFalse
        Me.txtChar.TextMaxLength = 2
        Me.txtChar.TextPasswordChar = Nothing
        Me.txtChar.Visible = False
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(15, 107)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(326, 333)
        Me.KpGridV1.TabIndex = 2
        '
        'txtNoAddFld
        '
        Me.txtNoAddFld.Location = New System.Drawing.Point(190, 43)
        Me.txtNoAddFld.Name = "txtNoAddFld"
        Me.txtNoAddFld.Size = New System.Drawing.Size(34, 22)
        Me.txtNoAddFld.TabIndex = 0
        Me.txtNoAddFld.TextControl = "0"
        Me.txtNoAddFld.TextDecimalLen = 2
        Me.txtNoAddFld.TextListLocked = TextListLocked.LockFalse
        Me.txtNoAddFld.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNoAddFld.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoAddFld.TextLoadType = TextLoadType.NumbericOnly
        Me.txtNoAddFld.TextLocked = TextLocked.LockFalse
        Me.txtNoAddFld.TextMaxLength = 2
        Me.txtNoAddFld.TextPasswordChar = Nothing
        '
        'frmConfigVchDesc2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(848, 638)
        Me.Controls.Add(Me.txtSpcFormula)
        Me.Controls.Add(Me.txtNoofFormula)
        Me.Controls.Add(Me.txtFormula1)
        Me.Controls.Add(Me.txtFormulaThrough1)
        Me.Controls.Add(Me.txtFormula2)
        Me.Controls.Add(Me.txtFormulaThrough2)
        Me.Controls.Add(Me.txtFormula3)
        Me.Controls.Add(Me.txtFormulaThrough3)
        Me.Controls.Add(Me.txtBlankDefault)
        Me.Controls.Add(Me.txtShowInItmMaster)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblFThrough3)
        Me.Controls.Add(Me.lblFThrough2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblFThrough1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.lblSpcFormula)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtChar)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNoAddFld)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigVchDesc2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigVchDesc2"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListYesNo As CybeVia.KPListDefault
    Friend WithEvents txtFormula1 As CybeVia.KPTextBox
    Friend WithEvents txtSpcFormula As CybeVia.KPTextBox
    Friend WithEvents lblSpcFormula As System.Windows.Forms.Label
    Friend WithEvents txtDescription As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtChar As CybeVia.KPTextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents KpGridV1 As CybeVia.KPGridV
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNoAddFld As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBlankDefault As CybeVia.KPTextBox
    Friend WithEvents txtFormulaThrough1 As CybeVia.KPListDefault
    Friend WithEvents lblFThrough1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFormulaThrough2 As CybeVia.KPListDefault
    Friend WithEvents lblFThrough2 As System.Windows.Forms.Label
    Friend WithEvents txtFormula2 As CybeVia.KPTextBox
    Friend WithEvents txtFormulaThrough3 As CybeVia.KPListDefault
    Friend WithEvents lblFThrough3 As System.Windows.Forms.Label
    Friend WithEvents txtFormula3 As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNoofFormula As CybeVia.KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtShowInItmMaster As CybeVia.KPTextBox
End Class
