<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddFldConfig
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
        Me.lblSpcFormula = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblFThrough = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtShowInMasterAddField = New CybeVia.KPTextBox()
        Me.txtSetCounting = New CybeVia.KPListDefault()
        Me.txtFormula = New CybeVia.KPTextBox()
        Me.ListYesNo = New CybeVia.KPListDefault()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.txtValueThrough = New CybeVia.KPListDefault()
        Me.txtFormulaThrough = New CybeVia.KPListDefault()
        Me.txtDefOperator = New CybeVia.KPListDefault()
        Me.txtBlankDefault = New CybeVia.KPTextBox()
        Me.txtEnableMultiline = New CybeVia.KPTextBox()
        Me.txtNoAddFld = New CybeVia.KPTextBox()
        Me.txtChar = New CybeVia.KPTextBox()
        Me.txtSpcFormula = New CybeVia.KPTextBox()
        Me.KpGridV1 = New CybeVia.KPGridV()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSpcFormula
        '
        Me.lblSpcFormula.AutoSize = True
        Me.lblSpcFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcFormula.Location = New System.Drawing.Point(16, 303)
        Me.lblSpcFormula.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSpcFormula.Name = "lblSpcFormula"
        Me.lblSpcFormula.Size = New System.Drawing.Size(130, 20)
        Me.lblSpcFormula.TabIndex = 15292
        Me.lblSpcFormula.Text = "Specify Formula"
        Me.lblSpcFormula.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(323, 97)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(171, 20)
        Me.Label6.TabIndex = 15290
        Me.Label6.Text = "( Maximum 50 Char. )"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 97)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(204, 20)
        Me.Label5.TabIndex = 15289
        Me.Label5.Text = "No. Of Characters in Field"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(481, 220)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(132, 22)
        Me.TextBox1.TabIndex = 15287
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(323, 53)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 20)
        Me.Label1.TabIndex = 15286
        Me.Label1.Text = "( Maximum 3 Lines )"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 53)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 20)
        Me.Label3.TabIndex = 15285
        Me.Label3.Text = "No. Of Addional Fields"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(869, 2)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15284
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(7, 5)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(180, 20)
        Me.lblTitle.TabIndex = 15283
        Me.lblTitle.Text = "Item Addional Fields"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(372, 495)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(3, 1)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(891, 27)
        Me.Label2.TabIndex = 15282
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(893, 550)
        Me.PictureBox1.TabIndex = 15288
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 369)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(198, 20)
        Me.Label7.TabIndex = 15320
        Me.Label7.Text = "Blank Field Default Value"
        Me.Label7.Visible = False
        '
        'lblFThrough
        '
        Me.lblFThrough.AutoSize = True
        Me.lblFThrough.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFThrough.Location = New System.Drawing.Point(585, 310)
        Me.lblFThrough.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFThrough.Name = "lblFThrough"
        Me.lblFThrough.Size = New System.Drawing.Size(104, 20)
        Me.lblFThrough.TabIndex = 15321
        Me.lblFThrough.Text = "Result Value"
        Me.lblFThrough.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 407)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(237, 20)
        Me.Label9.TabIndex = 15324
        Me.Label9.Text = "Enable Multiline Addional Field"
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(348, 369)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(317, 20)
        Me.Label8.TabIndex = 15325
        Me.Label8.Text = "Default Operator to calculate row's result"
        Me.Label8.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(20, 334)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(584, 20)
        Me.Label10.TabIndex = 15326
        Me.Label10.Text = "Example : (L1+L2)*3 ; (L1/10) etc.   (To Be Activated Individually in All Items)"
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 263)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(261, 20)
        Me.Label11.TabIndex = 15327
        Me.Label11.Text = "Set counting of serial nos. as Qty."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 443)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(364, 20)
        Me.Label12.TabIndex = 15329
        Me.Label12.Text = "Show Options Only If Configured In Item Master"
        '
        'txtShowInMasterAddField
        '
        Me.txtShowInMasterAddField.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowInMasterAddField.Location = New System.Drawing.Point(407, 439)
        Me.txtShowInMasterAddField.Margin = New System.Windows.Forms.Padding(5)
        Me.txtShowInMasterAddField.Name = "txtShowInMasterAddField"
        Me.txtShowInMasterAddField.Size = New System.Drawing.Size(32, 27)
        Me.txtShowInMasterAddField.TabIndex = 10
        Me.txtShowInMasterAddField.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowInMasterAddField.TextControl = "Y"
        Me.txtShowInMasterAddField.TextDecimalLen = 2
        Me.txtShowInMasterAddField.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowInMasterAddField.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowInMasterAddField.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowInMasterAddField.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowInMasterAddField.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowInMasterAddField.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowInMasterAddField.TextMaxLength = 0
        Me.txtShowInMasterAddField.TextPasswordChar = Nothing
        '
        'txtSetCounting
        '
        Me.txtSetCounting.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetCounting.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSetCounting.Location = New System.Drawing.Point(287, 263)
        Me.txtSetCounting.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSetCounting.Name = "txtSetCounting"
        Me.txtSetCounting.Size = New System.Drawing.Size(155, 32)
        Me.txtSetCounting.TabIndex = 3
        Me.txtSetCounting.TextControl = ""
        Me.txtSetCounting.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSetCounting.TextListHeight = 114
        Me.txtSetCounting.Visible = False
        '
        'txtFormula
        '
        Me.txtFormula.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFormula.Location = New System.Drawing.Point(213, 303)
        Me.txtFormula.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(364, 27)
        Me.txtFormula.TabIndex = 5
        Me.txtFormula.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFormula.TextControl = ""
        Me.txtFormula.TextDecimalLen = 2
        Me.txtFormula.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormula.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFormula.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormula.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFormula.TextLoadType = CybeVia.TextLoadType.FormullaText
        Me.txtFormula.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFormula.TextMaxLength = 0
        Me.txtFormula.TextPasswordChar = Nothing
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(283, 154)
        Me.ListYesNo.Margin = New System.Windows.Forms.Padding(4)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(80, 32)
        Me.ListYesNo.TabIndex = 15298
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(283, 193)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(191, 27)
        Me.txtDescription.TabIndex = 15279
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 20
        Me.txtDescription.TextPasswordChar = Nothing
        '
        'txtValueThrough
        '
        Me.txtValueThrough.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValueThrough.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtValueThrough.Location = New System.Drawing.Point(672, 188)
        Me.txtValueThrough.Margin = New System.Windows.Forms.Padding(4)
        Me.txtValueThrough.Name = "txtValueThrough"
        Me.txtValueThrough.Size = New System.Drawing.Size(155, 32)
        Me.txtValueThrough.TabIndex = 15299
        Me.txtValueThrough.TextControl = ""
        Me.txtValueThrough.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtValueThrough.TextListHeight = 114
        '
        'txtFormulaThrough
        '
        Me.txtFormulaThrough.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormulaThrough.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFormulaThrough.Location = New System.Drawing.Point(724, 303)
        Me.txtFormulaThrough.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFormulaThrough.Name = "txtFormulaThrough"
        Me.txtFormulaThrough.Size = New System.Drawing.Size(155, 32)
        Me.txtFormulaThrough.TabIndex = 6
        Me.txtFormulaThrough.TextControl = ""
        Me.txtFormulaThrough.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFormulaThrough.TextListHeight = 114
        Me.txtFormulaThrough.Visible = False
        '
        'txtDefOperator
        '
        Me.txtDefOperator.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefOperator.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDefOperator.Location = New System.Drawing.Point(685, 369)
        Me.txtDefOperator.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDefOperator.Name = "txtDefOperator"
        Me.txtDefOperator.Size = New System.Drawing.Size(59, 34)
        Me.txtDefOperator.TabIndex = 8
        Me.txtDefOperator.TextControl = "+"
        Me.txtDefOperator.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefOperator.TextListHeight = 114
        Me.txtDefOperator.Visible = False
        '
        'txtBlankDefault
        '
        Me.txtBlankDefault.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBlankDefault.Location = New System.Drawing.Point(287, 369)
        Me.txtBlankDefault.Margin = New System.Windows.Forms.Padding(5)
        Me.txtBlankDefault.Name = "txtBlankDefault"
        Me.txtBlankDefault.Size = New System.Drawing.Size(45, 27)
        Me.txtBlankDefault.TabIndex = 7
        Me.txtBlankDefault.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBlankDefault.TextControl = "0"
        Me.txtBlankDefault.TextDecimalLen = 2
        Me.txtBlankDefault.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBlankDefault.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBlankDefault.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBlankDefault.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBlankDefault.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtBlankDefault.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBlankDefault.TextMaxLength = 2
        Me.txtBlankDefault.TextPasswordChar = Nothing
        Me.txtBlankDefault.Visible = False
        '
        'txtEnableMultiline
        '
        Me.txtEnableMultiline.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMultiline.Location = New System.Drawing.Point(291, 405)
        Me.txtEnableMultiline.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableMultiline.Name = "txtEnableMultiline"
        Me.txtEnableMultiline.Size = New System.Drawing.Size(32, 27)
        Me.txtEnableMultiline.TabIndex = 9
        Me.txtEnableMultiline.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMultiline.TextControl = "Y"
        Me.txtEnableMultiline.TextDecimalLen = 2
        Me.txtEnableMultiline.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMultiline.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMultiline.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMultiline.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMultiline.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMultiline.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMultiline.TextMaxLength = 0
        Me.txtEnableMultiline.TextPasswordChar = Nothing
        Me.txtEnableMultiline.Visible = False
        '
        'txtNoAddFld
        '
        Me.txtNoAddFld.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoAddFld.Location = New System.Drawing.Point(253, 53)
        Me.txtNoAddFld.Margin = New System.Windows.Forms.Padding(5)
        Me.txtNoAddFld.Name = "txtNoAddFld"
        Me.txtNoAddFld.Size = New System.Drawing.Size(45, 27)
        Me.txtNoAddFld.TabIndex = 0
        Me.txtNoAddFld.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoAddFld.TextControl = "0"
        Me.txtNoAddFld.TextDecimalLen = 2
        Me.txtNoAddFld.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoAddFld.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoAddFld.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoAddFld.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoAddFld.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoAddFld.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoAddFld.TextMaxLength = 2
        Me.txtNoAddFld.TextPasswordChar = Nothing
        '
        'txtChar
        '
        Me.txtChar.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChar.Location = New System.Drawing.Point(253, 97)
        Me.txtChar.Margin = New System.Windows.Forms.Padding(5)
        Me.txtChar.Name = "txtChar"
        Me.txtChar.Size = New System.Drawing.Size(45, 27)
        Me.txtChar.TabIndex = 1
        Me.txtChar.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChar.TextControl = "25"
        Me.txtChar.TextDecimalLen = 2
        Me.txtChar.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChar.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChar.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChar.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChar.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtChar.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChar.TextMaxLength = 2
        Me.txtChar.TextPasswordChar = Nothing
        '
        'txtSpcFormula
        '
        Me.txtSpcFormula.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcFormula.Location = New System.Drawing.Point(173, 303)
        Me.txtSpcFormula.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSpcFormula.Name = "txtSpcFormula"
        Me.txtSpcFormula.Size = New System.Drawing.Size(32, 27)
        Me.txtSpcFormula.TabIndex = 4
        Me.txtSpcFormula.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcFormula.TextControl = "N"
        Me.txtSpcFormula.TextDecimalLen = 2
        Me.txtSpcFormula.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcFormula.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcFormula.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcFormula.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcFormula.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcFormula.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcFormula.TextMaxLength = 0
        Me.txtSpcFormula.TextPasswordChar = Nothing
        Me.txtSpcFormula.Visible = False
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(16, 132)
        Me.KpGridV1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(760, 113)
        Me.KpGridV1.TabIndex = 2
        '
        'frmAddFldConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(893, 550)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtShowInMasterAddField)
        Me.Controls.Add(Me.txtSetCounting)
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.txtValueThrough)
        Me.Controls.Add(Me.txtFormulaThrough)
        Me.Controls.Add(Me.txtDefOperator)
        Me.Controls.Add(Me.txtBlankDefault)
        Me.Controls.Add(Me.txtEnableMultiline)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtNoAddFld)
        Me.Controls.Add(Me.txtChar)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblFThrough)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSpcFormula)
        Me.Controls.Add(Me.lblSpcFormula)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmAddFldConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAddFldConfig"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFormula As CybeVia.KPTextBox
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
    Friend WithEvents ListYesNo As CybeVia.KPListDefault
    Friend WithEvents txtValueThrough As CybeVia.KPListDefault
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBlankDefault As CybeVia.KPTextBox
    Friend WithEvents lblFThrough As System.Windows.Forms.Label
    Friend WithEvents txtFormulaThrough As CybeVia.KPListDefault
    Friend WithEvents txtEnableMultiline As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDefOperator As CybeVia.KPListDefault
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSetCounting As CybeVia.KPListDefault
    Friend WithEvents txtShowInMasterAddField As CybeVia.KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
