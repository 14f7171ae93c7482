<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCreationConfig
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
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ListType = New CybeVia.KPListDefault()
        Me.ListMapWith = New CybeVia.KPListDefault()
        Me.txtListSpecifyKey = New CybeVia.KPListDefault()
        Me.txtMasterCreated = New CybeVia.KPListDefault()
        Me.txtCreatePrintName = New CybeVia.KPListDefault()
        Me.txtCreateAlias = New CybeVia.KPListDefault()
        Me.txtCreationForm = New CybeVia.KPListDefault()
        Me.txtFormula = New CybeVia.KPTextBox()
        Me.txtSeparator = New CybeVia.KPTextBox()
        Me.txtEnableAccSettle = New CybeVia.KPTextBox()
        Me.txtCopyAliasMob = New CybeVia.KPTextBox()
        Me.txtMasterGrp = New CybeVia.KPListBox()
        Me.txtNoOtherFld = New CybeVia.KPTextBox()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 421)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(197, 16)
        Me.Label8.TabIndex = 15315
        Me.Label8.Text = "Account Name to be created By"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(97, 301)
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
        Me.Label1.Location = New System.Drawing.Point(230, 148)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 16)
        Me.Label1.TabIndex = 15310
        Me.Label1.Text = "( Maximum 10 Lines )"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 15309
        Me.Label3.Text = "No. Of Other Fields"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(537, 1)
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
        Me.lblTitle.Location = New System.Drawing.Point(0, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(177, 16)
        Me.lblTitle.TabIndex = 15307
        Me.lblTitle.Text = "Account Creation Setting"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(268, 614)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(-3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(568, 22)
        Me.Label2.TabIndex = 15306
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(561, 649)
        Me.PictureBox1.TabIndex = 15312
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(131, 16)
        Me.Label7.TabIndex = 15317
        Me.Label7.Text = "Master to be created"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 16)
        Me.Label9.TabIndex = 15319
        Me.Label9.Text = "Default Group"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 16)
        Me.Label10.TabIndex = 15322
        Me.Label10.Text = "Key Field (KF)"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(18, 301)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(68, 20)
        Me.TextBox2.TabIndex = 15324
        Me.TextBox2.Text = "1"
        Me.TextBox2.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 465)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(179, 16)
        Me.Label11.TabIndex = 15326
        Me.Label11.Text = "Alias Name to be created By"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 496)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(175, 16)
        Me.Label12.TabIndex = 15328
        Me.Label12.Text = "Print Name to be created By"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(13, 385)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(196, 16)
        Me.Label13.TabIndex = 15329
        Me.Label13.Text = "Show Account Creation Form at "
        '
        'Label14
        '
        Me.Label14.Enabled = False
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 537)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(199, 34)
        Me.Label14.TabIndex = 15330
        Me.Label14.Text = "Copy Party Details to Separate Billing Details"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Enabled = False
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(281, 537)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(159, 16)
        Me.Label15.TabIndex = 15332
        Me.Label15.Text = "Separator Value in Name"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(13, 583)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(155, 16)
        Me.Label16.TabIndex = 15334
        Me.Label16.Text = "Copy Alias to Mobile No."
        '
        'ListType
        '
        Me.ListType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListType.Location = New System.Drawing.Point(372, 301)
        Me.ListType.Name = "ListType"
        Me.ListType.Size = New System.Drawing.Size(161, 26)
        Me.ListType.TabIndex = 5
        Me.ListType.TextControl = ""
        Me.ListType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListType.TextListHeight = 114
        '
        'ListMapWith
        '
        Me.ListMapWith.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMapWith.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListMapWith.Location = New System.Drawing.Point(389, 269)
        Me.ListMapWith.Name = "ListMapWith"
        Me.ListMapWith.Size = New System.Drawing.Size(144, 26)
        Me.ListMapWith.TabIndex = 5
        Me.ListMapWith.TextControl = ""
        Me.ListMapWith.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListMapWith.TextListHeight = 114
        '
        'txtListSpecifyKey
        '
        Me.txtListSpecifyKey.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtListSpecifyKey.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtListSpecifyKey.Location = New System.Drawing.Point(185, 106)
        Me.txtListSpecifyKey.Name = "txtListSpecifyKey"
        Me.txtListSpecifyKey.Size = New System.Drawing.Size(273, 23)
        Me.txtListSpecifyKey.TabIndex = 2
        Me.txtListSpecifyKey.TextControl = ""
        Me.txtListSpecifyKey.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtListSpecifyKey.TextListHeight = 114
        '
        'txtMasterCreated
        '
        Me.txtMasterCreated.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMasterCreated.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMasterCreated.Location = New System.Drawing.Point(185, 44)
        Me.txtMasterCreated.Name = "txtMasterCreated"
        Me.txtMasterCreated.Size = New System.Drawing.Size(273, 26)
        Me.txtMasterCreated.TabIndex = 0
        Me.txtMasterCreated.TextControl = ""
        Me.txtMasterCreated.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMasterCreated.TextListHeight = 114
        '
        'txtCreatePrintName
        '
        Me.txtCreatePrintName.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreatePrintName.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCreatePrintName.Location = New System.Drawing.Point(222, 496)
        Me.txtCreatePrintName.Name = "txtCreatePrintName"
        Me.txtCreatePrintName.Size = New System.Drawing.Size(273, 23)
        Me.txtCreatePrintName.TabIndex = 9
        Me.txtCreatePrintName.TextControl = ""
        Me.txtCreatePrintName.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCreatePrintName.TextListHeight = 114
        '
        'txtCreateAlias
        '
        Me.txtCreateAlias.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreateAlias.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCreateAlias.Location = New System.Drawing.Point(222, 465)
        Me.txtCreateAlias.Name = "txtCreateAlias"
        Me.txtCreateAlias.Size = New System.Drawing.Size(273, 23)
        Me.txtCreateAlias.TabIndex = 8
        Me.txtCreateAlias.TextControl = ""
        Me.txtCreateAlias.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCreateAlias.TextListHeight = 114
        '
        'txtCreationForm
        '
        Me.txtCreationForm.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreationForm.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCreationForm.Location = New System.Drawing.Point(222, 385)
        Me.txtCreationForm.Name = "txtCreationForm"
        Me.txtCreationForm.Size = New System.Drawing.Size(273, 23)
        Me.txtCreationForm.TabIndex = 6
        Me.txtCreationForm.TextControl = ""
        Me.txtCreationForm.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCreationForm.TextListHeight = 114
        '
        'txtFormula
        '
        Me.txtFormula.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFormula.Location = New System.Drawing.Point(222, 421)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(273, 22)
        Me.txtFormula.TabIndex = 7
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
        'txtSeparator
        '
        Me.txtSeparator.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSeparator.Location = New System.Drawing.Point(464, 537)
        Me.txtSeparator.Name = "txtSeparator"
        Me.txtSeparator.Size = New System.Drawing.Size(31, 22)
        Me.txtSeparator.TabIndex = 11
        Me.txtSeparator.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSeparator.TextControl = "-"
        Me.txtSeparator.TextDecimalLen = 2
        Me.txtSeparator.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeparator.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSeparator.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSeparator.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSeparator.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSeparator.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSeparator.TextMaxLength = 1
        Me.txtSeparator.TextPasswordChar = Nothing
        '
        'txtEnableAccSettle
        '
        Me.txtEnableAccSettle.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAccSettle.Location = New System.Drawing.Point(222, 537)
        Me.txtEnableAccSettle.Name = "txtEnableAccSettle"
        Me.txtEnableAccSettle.Size = New System.Drawing.Size(31, 22)
        Me.txtEnableAccSettle.TabIndex = 10
        Me.txtEnableAccSettle.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAccSettle.TextControl = "Y"
        Me.txtEnableAccSettle.TextDecimalLen = 2
        Me.txtEnableAccSettle.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAccSettle.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccSettle.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccSettle.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAccSettle.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAccSettle.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAccSettle.TextMaxLength = 0
        Me.txtEnableAccSettle.TextPasswordChar = Nothing
        '
        'txtCopyAliasMob
        '
        Me.txtCopyAliasMob.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCopyAliasMob.Location = New System.Drawing.Point(222, 583)
        Me.txtCopyAliasMob.Name = "txtCopyAliasMob"
        Me.txtCopyAliasMob.Size = New System.Drawing.Size(31, 22)
        Me.txtCopyAliasMob.TabIndex = 12
        Me.txtCopyAliasMob.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCopyAliasMob.TextControl = "Y"
        Me.txtCopyAliasMob.TextDecimalLen = 2
        Me.txtCopyAliasMob.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCopyAliasMob.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCopyAliasMob.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCopyAliasMob.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCopyAliasMob.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCopyAliasMob.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCopyAliasMob.TextMaxLength = 0
        Me.txtCopyAliasMob.TextPasswordChar = Nothing
        '
        'txtMasterGrp
        '
        Me.txtMasterGrp.ListBinMC_CodeAllocate = 201
        Me.txtMasterGrp.ListLoadType = CybeVia.ListLoadType.AccountSalePurGrp
        Me.txtMasterGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMasterGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMasterGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMasterGrp.Location = New System.Drawing.Point(185, 76)
        Me.txtMasterGrp.Name = "txtMasterGrp"
        Me.txtMasterGrp.Size = New System.Drawing.Size(267, 24)
        Me.txtMasterGrp.TabIndex = 1
        Me.txtMasterGrp.TextControl = ""
        Me.txtMasterGrp.TextListHeight = 114
        Me.txtMasterGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMasterGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtNoOtherFld
        '
        Me.txtNoOtherFld.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoOtherFld.Location = New System.Drawing.Point(186, 148)
        Me.txtNoOtherFld.Name = "txtNoOtherFld"
        Me.txtNoOtherFld.Size = New System.Drawing.Size(34, 22)
        Me.txtNoOtherFld.TabIndex = 3
        Me.txtNoOtherFld.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoOtherFld.TextControl = "0"
        Me.txtNoOtherFld.TextDecimalLen = 2
        Me.txtNoOtherFld.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoOtherFld.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoOtherFld.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoOtherFld.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoOtherFld.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoOtherFld.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoOtherFld.TextMaxLength = 2
        Me.txtNoOtherFld.TextPasswordChar = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(390, 241)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(143, 22)
        Me.txtDescription.TabIndex = 5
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
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(18, 176)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(521, 203)
        Me.KpGridW1.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(219, 445)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 16)
        Me.Label5.TabIndex = 15335
        Me.Label5.Text = "(K+L1+L2) "
        '
        'frmAccCreationConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 649)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListType)
        Me.Controls.Add(Me.ListMapWith)
        Me.Controls.Add(Me.txtListSpecifyKey)
        Me.Controls.Add(Me.txtMasterCreated)
        Me.Controls.Add(Me.txtCreatePrintName)
        Me.Controls.Add(Me.txtCreateAlias)
        Me.Controls.Add(Me.txtCreationForm)
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.txtSeparator)
        Me.Controls.Add(Me.txtEnableAccSettle)
        Me.Controls.Add(Me.txtCopyAliasMob)
        Me.Controls.Add(Me.txtMasterGrp)
        Me.Controls.Add(Me.txtNoOtherFld)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAccCreationConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAccCreationConfig"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListMapWith As CybeVia.KPListDefault
    Friend WithEvents txtFormula As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As CybeVia.KPTextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNoOtherFld As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMasterCreated As CybeVia.KPListDefault
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMasterGrp As CybeVia.KPListBox
    Friend WithEvents txtListSpecifyKey As CybeVia.KPListDefault
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ListType As CybeVia.KPListDefault
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCreationForm As CybeVia.KPListDefault
    Friend WithEvents txtCreateAlias As CybeVia.KPListDefault
    Friend WithEvents txtCreatePrintName As CybeVia.KPListDefault
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtEnableAccSettle As CybeVia.KPTextBox
    Friend WithEvents txtSeparator As CybeVia.KPTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCopyAliasMob As CybeVia.KPTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
