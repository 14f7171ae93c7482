<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRegisB2B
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
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblexpenseactname = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblexp = New System.Windows.Forms.Label()
        Me.lblRegion = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTaxable = New System.Windows.Forms.Label()
        Me.lblCGST = New System.Windows.Forms.Label()
        Me.lblSGST = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TSgst1 = New System.Windows.Forms.Label()
        Me.TCgst1 = New System.Windows.Forms.Label()
        Me.TAmt1 = New System.Windows.Forms.Label()
        Me.TRate1 = New System.Windows.Forms.Label()
        Me.TSgst2 = New System.Windows.Forms.Label()
        Me.TCgst2 = New System.Windows.Forms.Label()
        Me.TAmt2 = New System.Windows.Forms.Label()
        Me.TRate2 = New System.Windows.Forms.Label()
        Me.TSgst3 = New System.Windows.Forms.Label()
        Me.TCgst3 = New System.Windows.Forms.Label()
        Me.TAmt3 = New System.Windows.Forms.Label()
        Me.TRate3 = New System.Windows.Forms.Label()
        Me.TSgst4 = New System.Windows.Forms.Label()
        Me.TCgst4 = New System.Windows.Forms.Label()
        Me.TAmt4 = New System.Windows.Forms.Label()
        Me.TRate4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtUnit = New CybeVia.KPListBox()
        Me.ListITC = New CybeVia.KPListDefault()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.txtAct = New CybeVia.KPListBox()
        Me.KpGridV1 = New CybeVia.KPGridV()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(904, 483)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15154
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(794, 485)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15153
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(26, 426)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 15)
        Me.Label14.TabIndex = 15359
        Me.Label14.Text = "Tax Rate"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 89)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 21)
        Me.Label12.TabIndex = 15357
        Me.Label12.Text = "Party"
        '
        'lblexpenseactname
        '
        Me.lblexpenseactname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexpenseactname.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblexpenseactname.Location = New System.Drawing.Point(4, 46)
        Me.lblexpenseactname.Name = "lblexpenseactname"
        Me.lblexpenseactname.Size = New System.Drawing.Size(997, 18)
        Me.lblexpenseactname.TabIndex = 15347
        Me.lblexpenseactname.Text = "GST Payment Details :-"
        Me.lblexpenseactname.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccount.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(10, 27)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(988, 21)
        Me.lblAccount.TabIndex = 15344
        Me.lblAccount.Text = "Registered Expense"
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1082, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15343
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblexp
        '
        Me.lblexp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblexp.Location = New System.Drawing.Point(3, 66)
        Me.lblexp.Name = "lblexp"
        Me.lblexp.Size = New System.Drawing.Size(1002, 18)
        Me.lblexp.TabIndex = 15362
        Me.lblexp.Text = "GST Payment Details :-"
        Me.lblexp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRegion
        '
        Me.lblRegion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRegion.Location = New System.Drawing.Point(14, 113)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(737, 18)
        Me.lblRegion.TabIndex = 15364
        Me.lblRegion.Text = "Region : Local , Place of Suplly : Haryana (06)"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(554, 395)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(261, 18)
        Me.Label5.TabIndex = 15366
        Me.Label5.Text = "Amount will be Reflacted in : GSTR2"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTaxable
        '
        Me.lblTaxable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxable.Location = New System.Drawing.Point(623, 370)
        Me.lblTaxable.Name = "lblTaxable"
        Me.lblTaxable.Size = New System.Drawing.Size(97, 25)
        Me.lblTaxable.TabIndex = 15367
        Me.lblTaxable.Text = "0.00"
        Me.lblTaxable.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCGST
        '
        Me.lblCGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCGST.Location = New System.Drawing.Point(766, 370)
        Me.lblCGST.Name = "lblCGST"
        Me.lblCGST.Size = New System.Drawing.Size(97, 25)
        Me.lblCGST.TabIndex = 15368
        Me.lblCGST.Text = "0.00"
        Me.lblCGST.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSGST
        '
        Me.lblSGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSGST.Location = New System.Drawing.Point(868, 370)
        Me.lblSGST.Name = "lblSGST"
        Me.lblSGST.Size = New System.Drawing.Size(69, 25)
        Me.lblSGST.TabIndex = 15369
        Me.lblSGST.Text = "0.00"
        Me.lblSGST.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(26, 408)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(373, 18)
        Me.Label9.TabIndex = 15370
        Me.Label9.Text = "Tax Summary :-"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(107, 426)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 15)
        Me.Label10.TabIndex = 15371
        Me.Label10.Text = "Taxable Amt."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(230, 426)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(107, 15)
        Me.Label11.TabIndex = 15372
        Me.Label11.Text = "CGST"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(357, 426)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 15)
        Me.Label17.TabIndex = 15373
        Me.Label17.Text = "SGST"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TSgst1
        '
        Me.TSgst1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSgst1.Location = New System.Drawing.Point(357, 441)
        Me.TSgst1.Name = "TSgst1"
        Me.TSgst1.Size = New System.Drawing.Size(107, 15)
        Me.TSgst1.TabIndex = 15377
        Me.TSgst1.Text = "0.00"
        Me.TSgst1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TSgst1.Visible = False
        '
        'TCgst1
        '
        Me.TCgst1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCgst1.Location = New System.Drawing.Point(230, 441)
        Me.TCgst1.Name = "TCgst1"
        Me.TCgst1.Size = New System.Drawing.Size(107, 15)
        Me.TCgst1.TabIndex = 15376
        Me.TCgst1.Text = "0.00"
        Me.TCgst1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TCgst1.Visible = False
        '
        'TAmt1
        '
        Me.TAmt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt1.Location = New System.Drawing.Point(107, 441)
        Me.TAmt1.Name = "TAmt1"
        Me.TAmt1.Size = New System.Drawing.Size(107, 15)
        Me.TAmt1.TabIndex = 15375
        Me.TAmt1.Text = "0.00"
        Me.TAmt1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TAmt1.Visible = False
        '
        'TRate1
        '
        Me.TRate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate1.Location = New System.Drawing.Point(26, 441)
        Me.TRate1.Name = "TRate1"
        Me.TRate1.Size = New System.Drawing.Size(75, 15)
        Me.TRate1.TabIndex = 15374
        Me.TRate1.Text = "---"
        Me.TRate1.Visible = False
        '
        'TSgst2
        '
        Me.TSgst2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSgst2.Location = New System.Drawing.Point(357, 456)
        Me.TSgst2.Name = "TSgst2"
        Me.TSgst2.Size = New System.Drawing.Size(107, 15)
        Me.TSgst2.TabIndex = 15381
        Me.TSgst2.Text = "0.00"
        Me.TSgst2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TSgst2.Visible = False
        '
        'TCgst2
        '
        Me.TCgst2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCgst2.Location = New System.Drawing.Point(230, 456)
        Me.TCgst2.Name = "TCgst2"
        Me.TCgst2.Size = New System.Drawing.Size(107, 15)
        Me.TCgst2.TabIndex = 15380
        Me.TCgst2.Text = "0.00"
        Me.TCgst2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TCgst2.Visible = False
        '
        'TAmt2
        '
        Me.TAmt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt2.Location = New System.Drawing.Point(107, 456)
        Me.TAmt2.Name = "TAmt2"
        Me.TAmt2.Size = New System.Drawing.Size(107, 15)
        Me.TAmt2.TabIndex = 15379
        Me.TAmt2.Text = "0.00"
        Me.TAmt2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TAmt2.Visible = False
        '
        'TRate2
        '
        Me.TRate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate2.Location = New System.Drawing.Point(26, 456)
        Me.TRate2.Name = "TRate2"
        Me.TRate2.Size = New System.Drawing.Size(75, 15)
        Me.TRate2.TabIndex = 15378
        Me.TRate2.Text = "---"
        Me.TRate2.Visible = False
        '
        'TSgst3
        '
        Me.TSgst3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSgst3.Location = New System.Drawing.Point(357, 471)
        Me.TSgst3.Name = "TSgst3"
        Me.TSgst3.Size = New System.Drawing.Size(107, 15)
        Me.TSgst3.TabIndex = 15385
        Me.TSgst3.Text = "0.00"
        Me.TSgst3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TSgst3.Visible = False
        '
        'TCgst3
        '
        Me.TCgst3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCgst3.Location = New System.Drawing.Point(230, 471)
        Me.TCgst3.Name = "TCgst3"
        Me.TCgst3.Size = New System.Drawing.Size(107, 15)
        Me.TCgst3.TabIndex = 15384
        Me.TCgst3.Text = "0.00"
        Me.TCgst3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TCgst3.Visible = False
        '
        'TAmt3
        '
        Me.TAmt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt3.Location = New System.Drawing.Point(107, 471)
        Me.TAmt3.Name = "TAmt3"
        Me.TAmt3.Size = New System.Drawing.Size(107, 15)
        Me.TAmt3.TabIndex = 15383
        Me.TAmt3.Text = "0.00"
        Me.TAmt3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TAmt3.Visible = False
        '
        'TRate3
        '
        Me.TRate3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate3.Location = New System.Drawing.Point(26, 471)
        Me.TRate3.Name = "TRate3"
        Me.TRate3.Size = New System.Drawing.Size(75, 15)
        Me.TRate3.TabIndex = 15382
        Me.TRate3.Text = "---"
        Me.TRate3.Visible = False
        '
        'TSgst4
        '
        Me.TSgst4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSgst4.Location = New System.Drawing.Point(357, 488)
        Me.TSgst4.Name = "TSgst4"
        Me.TSgst4.Size = New System.Drawing.Size(107, 15)
        Me.TSgst4.TabIndex = 15389
        Me.TSgst4.Text = "0.00"
        Me.TSgst4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TSgst4.Visible = False
        '
        'TCgst4
        '
        Me.TCgst4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCgst4.Location = New System.Drawing.Point(230, 488)
        Me.TCgst4.Name = "TCgst4"
        Me.TCgst4.Size = New System.Drawing.Size(107, 15)
        Me.TCgst4.TabIndex = 15388
        Me.TCgst4.Text = "0.00"
        Me.TCgst4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TCgst4.Visible = False
        '
        'TAmt4
        '
        Me.TAmt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt4.Location = New System.Drawing.Point(107, 488)
        Me.TAmt4.Name = "TAmt4"
        Me.TAmt4.Size = New System.Drawing.Size(107, 15)
        Me.TAmt4.TabIndex = 15387
        Me.TAmt4.Text = "0.00"
        Me.TAmt4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TAmt4.Visible = False
        '
        'TRate4
        '
        Me.TRate4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate4.Location = New System.Drawing.Point(26, 488)
        Me.TRate4.Name = "TRate4"
        Me.TRate4.Size = New System.Drawing.Size(75, 15)
        Me.TRate4.TabIndex = 15386
        Me.TRate4.Text = "---"
        Me.TRate4.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1040, 541)
        Me.PictureBox1.TabIndex = 153008
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(1040, 21)
        Me.lblp.TabIndex = 153009
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(972, 18)
        Me.lblTitle.TabIndex = 153010
        Me.lblTitle.Text = "Registered Expense GST Info"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUnit
        '
        Me.txtUnit.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtUnit.ListParameterGrpCode_CodeAllocate = -1
        Me.txtUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnit.Location = New System.Drawing.Point(233, 217)
        Me.txtUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(209, 24)
        Me.txtUnit.TabIndex = 153007
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextGridListName = ""
        Me.txtUnit.TextListBefore = ""
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtUnit.Visible = False
        '
        'ListITC
        '
        Me.ListITC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListITC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListITC.Location = New System.Drawing.Point(233, 276)
        Me.ListITC.Name = "ListITC"
        Me.ListITC.Size = New System.Drawing.Size(118, 23)
        Me.ListITC.TabIndex = 153006
        Me.ListITC.TextControl = ""
        Me.ListITC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListITC.TextListHeight = 114
        Me.ListITC.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = -1
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(233, 247)
        Me.ListMaster.Margin = New System.Windows.Forms.Padding(4)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(231, 23)
        Me.ListMaster.TabIndex = 153005
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'txtAct
        '
        Me.txtAct.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAct.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAct.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAct.ListParameterGrpCode_CodeAllocate = -1
        Me.txtAct.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAct.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAct.Location = New System.Drawing.Point(82, 87)
        Me.txtAct.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAct.Name = "txtAct"
        Me.txtAct.Size = New System.Drawing.Size(384, 23)
        Me.txtAct.TabIndex = 15151
        Me.txtAct.TextControl = ""
        Me.txtAct.TextGridListName = ""
        Me.txtAct.TextListBefore = ""
        Me.txtAct.TextListHeight = 114
        Me.txtAct.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAct.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(13, 133)
        Me.KpGridV1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(1004, 233)
        Me.KpGridV1.TabIndex = 15152
        '
        'FrmRegisB2B
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1040, 541)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.ListITC)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.txtAct)
        Me.Controls.Add(Me.TSgst4)
        Me.Controls.Add(Me.TCgst4)
        Me.Controls.Add(Me.TAmt4)
        Me.Controls.Add(Me.TRate4)
        Me.Controls.Add(Me.TSgst3)
        Me.Controls.Add(Me.TCgst3)
        Me.Controls.Add(Me.TAmt3)
        Me.Controls.Add(Me.TRate3)
        Me.Controls.Add(Me.TSgst2)
        Me.Controls.Add(Me.TCgst2)
        Me.Controls.Add(Me.TAmt2)
        Me.Controls.Add(Me.TRate2)
        Me.Controls.Add(Me.TSgst1)
        Me.Controls.Add(Me.TCgst1)
        Me.Controls.Add(Me.TAmt1)
        Me.Controls.Add(Me.TRate1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblSGST)
        Me.Controls.Add(Me.lblCGST)
        Me.Controls.Add(Me.lblTaxable)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.lblRegion)
        Me.Controls.Add(Me.lblexp)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblexpenseactname)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmRegisB2B"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmRegisB2B"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblexpenseactname As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblexp As System.Windows.Forms.Label
    Friend WithEvents txtAct As CybeVia.KPListBox
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents KpGridV1 As CybeVia.KPGridV
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblTaxable As System.Windows.Forms.Label
    Friend WithEvents lblCGST As System.Windows.Forms.Label
    Friend WithEvents lblSGST As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TSgst1 As System.Windows.Forms.Label
    Friend WithEvents TCgst1 As System.Windows.Forms.Label
    Friend WithEvents TAmt1 As System.Windows.Forms.Label
    Friend WithEvents TRate1 As System.Windows.Forms.Label
    Friend WithEvents TSgst2 As System.Windows.Forms.Label
    Friend WithEvents TCgst2 As System.Windows.Forms.Label
    Friend WithEvents TAmt2 As System.Windows.Forms.Label
    Friend WithEvents TRate2 As System.Windows.Forms.Label
    Friend WithEvents TSgst3 As System.Windows.Forms.Label
    Friend WithEvents TCgst3 As System.Windows.Forms.Label
    Friend WithEvents TAmt3 As System.Windows.Forms.Label
    Friend WithEvents TRate3 As System.Windows.Forms.Label
    Friend WithEvents TSgst4 As System.Windows.Forms.Label
    Friend WithEvents TCgst4 As System.Windows.Forms.Label
    Friend WithEvents TAmt4 As System.Windows.Forms.Label
    Friend WithEvents TRate4 As System.Windows.Forms.Label
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents ListITC As CybeVia.KPListDefault
    Friend WithEvents txtUnit As CybeVia.KPListBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
