<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMultiEntry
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
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCurBalance = New System.Windows.Forms.Label()
        Me.lblDebitAmt = New System.Windows.Forms.Label()
        Me.lblCreditAmt = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.KpListBox2 = New CybeVia.KPListBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.ListTranType = New CybeVia.KPListDefault()
        Me.KpListBox1 = New CybeVia.KPListBox()
        Me.txtGSTNature = New CybeVia.KPListDefault()
        Me.KpListBox3 = New CybeVia.KPListBox()
        Me.ListInstType = New CybeVia.KPListDefault()
        Me.txtDescription = New CybeVia.KPTextBox()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.txtNarration2 = New CybeVia.KPTextBox()
        Me.txtNarration1 = New CybeVia.KPTextBox()
        Me.KpGridV1 = New CybeVia.KPGridV()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.txtVchNo = New CybeVia.KPTextBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(951, 594)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15352
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1050, 594)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15353
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(29, 526)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 15360
        Me.Label4.Text = "Narration 1"
        Me.Label4.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(29, 553)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 16)
        Me.Label7.TabIndex = 15359
        Me.Label7.Text = "Narration 2"
        Me.Label7.Visible = False
        '
        'lblCurBalance
        '
        Me.lblCurBalance.AutoSize = True
        Me.lblCurBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblCurBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurBalance.ForeColor = System.Drawing.Color.Magenta
        Me.lblCurBalance.Location = New System.Drawing.Point(29, 507)
        Me.lblCurBalance.Name = "lblCurBalance"
        Me.lblCurBalance.Size = New System.Drawing.Size(138, 16)
        Me.lblCurBalance.TabIndex = 15358
        Me.lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblCurBalance.Visible = False
        '
        'lblDebitAmt
        '
        Me.lblDebitAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebitAmt.Location = New System.Drawing.Point(400, 508)
        Me.lblDebitAmt.Name = "lblDebitAmt"
        Me.lblDebitAmt.Size = New System.Drawing.Size(120, 13)
        Me.lblDebitAmt.TabIndex = 15357
        Me.lblDebitAmt.Text = "0.00"
        Me.lblDebitAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCreditAmt
        '
        Me.lblCreditAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditAmt.Location = New System.Drawing.Point(520, 508)
        Me.lblCreditAmt.Name = "lblCreditAmt"
        Me.lblCreditAmt.Size = New System.Drawing.Size(120, 13)
        Me.lblCreditAmt.TabIndex = 15356
        Me.lblCreditAmt.Text = "0.00"
        Me.lblCreditAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(853, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 16)
        Me.Label5.TabIndex = 15355
        Me.Label5.Text = "GST Nature"
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(853, 29)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15354
        Me.lblVchno.Text = "Vch No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(27, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15353
        Me.Label2.Text = "Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(230, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 16)
        Me.Label1.TabIndex = 15366
        Me.Label1.Text = "Receipt Series"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(533, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 16)
        Me.Label3.TabIndex = 15368
        Me.Label3.Text = "Payment Series"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(29, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 16)
        Me.Label6.TabIndex = 15369
        Me.Label6.Text = "Mode"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(533, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 16)
        Me.Label8.TabIndex = 15371
        Me.Label8.Text = "Enable Narration"
        '
        'KpListBox2
        '
        Me.KpListBox2.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.KpListBox2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBox2.ListLoadType = CybeVia.ListLoadType.Series
        Me.KpListBox2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.KpListBox2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox2.ListTextSeriesType = CybeVia.TextSeriesType.PaymentSeries
        Me.KpListBox2.Location = New System.Drawing.Point(654, 29)
        Me.KpListBox2.Name = "KpListBox2"
        Me.KpListBox2.Size = New System.Drawing.Size(182, 23)
        Me.KpListBox2.TabIndex = 15344
        Me.KpListBox2.TextControl = ""
        Me.KpListBox2.TextGridListName = ""
        Me.KpListBox2.TextListBefore = ""
        Me.KpListBox2.TextListHeight = 114
        Me.KpListBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox2.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(654, 60)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(27, 25)
        Me.KpTextBox1.TabIndex = 15349
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 25
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'ListTranType
        '
        Me.ListTranType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTranType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListTranType.Location = New System.Drawing.Point(233, 278)
        Me.ListTranType.Name = "ListTranType"
        Me.ListTranType.Size = New System.Drawing.Size(209, 23)
        Me.ListTranType.TabIndex = 15370
        Me.ListTranType.TextControl = ""
        Me.ListTranType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListTranType.TextListHeight = 114
        Me.ListTranType.Visible = False
        '
        'KpListBox1
        '
        Me.KpListBox1.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.KpListBox1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.Series
        Me.KpListBox1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.KpListBox1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox1.ListTextSeriesType = CybeVia.TextSeriesType.ReceiptSeries
        Me.KpListBox1.Location = New System.Drawing.Point(333, 27)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(182, 23)
        Me.KpListBox1.TabIndex = 15343
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextGridListName = ""
        Me.KpListBox1.TextListBefore = ""
        Me.KpListBox1.TextListHeight = 114
        Me.KpListBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtGSTNature
        '
        Me.txtGSTNature.Enabled = False
        Me.txtGSTNature.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGSTNature.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGSTNature.Location = New System.Drawing.Point(938, 56)
        Me.txtGSTNature.Name = "txtGSTNature"
        Me.txtGSTNature.Size = New System.Drawing.Size(179, 23)
        Me.txtGSTNature.TabIndex = 15346
        Me.txtGSTNature.TextControl = "Not Applicable"
        Me.txtGSTNature.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGSTNature.TextListHeight = 114
        '
        'KpListBox3
        '
        Me.KpListBox3.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.KpListBox3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBox3.ListLoadType = CybeVia.ListLoadType.BankCashVchAcc
        Me.KpListBox3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.KpListBox3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox3.Location = New System.Drawing.Point(123, 60)
        Me.KpListBox3.Name = "KpListBox3"
        Me.KpListBox3.Size = New System.Drawing.Size(392, 23)
        Me.KpListBox3.TabIndex = 15348
        Me.KpListBox3.TextControl = ""
        Me.KpListBox3.TextGridListName = ""
        Me.KpListBox3.TextListBefore = ""
        Me.KpListBox3.TextListHeight = 114
        Me.KpListBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox3.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'ListInstType
        '
        Me.ListInstType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListInstType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListInstType.Location = New System.Drawing.Point(131, 233)
        Me.ListInstType.Name = "ListInstType"
        Me.ListInstType.Size = New System.Drawing.Size(209, 23)
        Me.ListInstType.TabIndex = 15365
        Me.ListInstType.TextControl = ""
        Me.ListInstType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListInstType.TextListHeight = 114
        Me.ListInstType.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(364, 181)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(143, 22)
        Me.txtDescription.TabIndex = 15362
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 20
        Me.txtDescription.TextPasswordChar = Nothing
        Me.txtDescription.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(123, 152)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(384, 23)
        Me.ListMaster.TabIndex = 15361
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'txtNarration2
        '
        Me.txtNarration2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration2.Location = New System.Drawing.Point(106, 553)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(739, 25)
        Me.txtNarration2.TabIndex = 15351
        Me.txtNarration2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration2.TextControl = ""
        Me.txtNarration2.TextDecimalLen = 2
        Me.txtNarration2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNarration2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration2.TextMaxLength = 80
        Me.txtNarration2.TextPasswordChar = Nothing
        Me.txtNarration2.Visible = False
        '
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration1.Location = New System.Drawing.Point(106, 526)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(739, 25)
        Me.txtNarration1.TabIndex = 15350
        Me.txtNarration1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration1.TextControl = ""
        Me.txtNarration1.TextDecimalLen = 2
        Me.txtNarration1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtNarration1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration1.TextMaxLength = 80
        Me.txtNarration1.TextPasswordChar = Nothing
        Me.txtNarration1.Visible = False
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(30, 89)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(529, 415)
        Me.KpGridV1.TabIndex = 15349
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(123, 29)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 15342
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "04-01-2018"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(938, 29)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(179, 25)
        Me.txtVchNo.TabIndex = 15345
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 25
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(12, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15350
        Me.KpBackScreen1.TabStop = False
        '
        'FrmMultiEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1159, 738)
        Me.Controls.Add(Me.KpListBox2)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ListTranType)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.txtGSTNature)
        Me.Controls.Add(Me.KpListBox3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListInstType)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.txtNarration2)
        Me.Controls.Add(Me.txtNarration1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCurBalance)
        Me.Controls.Add(Me.lblDebitAmt)
        Me.Controls.Add(Me.lblCreditAmt)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmMultiEntry"
        Me.ShowInTaskbar = False
        Me.Text = "FrmMultiEntry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListInstType As KPListDefault
    Friend WithEvents txtGSTNature As KPListDefault
    Friend WithEvents txtDescription As KPTextBox
    Friend WithEvents ListMaster As KPListBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtNarration2 As KPTextBox
    Friend WithEvents txtNarration1 As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCurBalance As System.Windows.Forms.Label
    Friend WithEvents lblDebitAmt As System.Windows.Forms.Label
    Friend WithEvents lblCreditAmt As System.Windows.Forms.Label
    Friend WithEvents KpGridV1 As KPGridV
    Friend WithEvents txtDate As KPTextBox
    Friend WithEvents txtVchNo As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KpListBox1 As KPListBox
    Friend WithEvents KpListBox2 As KPListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents KpListBox3 As KPListBox
    Friend WithEvents ListTranType As KPListDefault
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As KPTextBox
End Class
