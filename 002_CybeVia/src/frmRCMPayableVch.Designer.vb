<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRCMPayableVch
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TAmt4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSeries = New CybeVia.KPListBox()
        Me.txtIGSTPayableRCM = New CybeVia.KPListBox()
        Me.txtCGSTPayableRCM = New CybeVia.KPListBox()
        Me.txtSGSTPayableRCM = New CybeVia.KPListBox()
        Me.txtCessPayableRCM = New CybeVia.KPListBox()
        Me.txtIGSTInputAvailRCM = New CybeVia.KPListBox()
        Me.txtCGSTInputAvailRCM = New CybeVia.KPListBox()
        Me.txtSGSTInputAvailRCM = New CybeVia.KPListBox()
        Me.txtCessInputAvailRCM = New CybeVia.KPListBox()
        Me.txtNarr1 = New CybeVia.KPTextBox()
        Me.txtNarr2 = New CybeVia.KPTextBox()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtDate = New CybeVia.KPText()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(748, 612)
        Me.PictureBox1.TabIndex = 15423
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(748, 25)
        Me.lblp.TabIndex = 15424
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 587)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(748, 25)
        Me.PictureBottom.TabIndex = 15425
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 587)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(739, 23)
        Me.lblBottom.TabIndex = 15426
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(711, 2)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15428
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 1)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(669, 23)
        Me.lblTitle.TabIndex = 15427
        Me.lblTitle.Text = "Generate 'Consolidate RCM Payable' Voucher "
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(383, 549)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 28)
        Me.Button3.TabIndex = 13
        Me.Button3.Text = "CANCEL"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(261, 549)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(113, 28)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "Save"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TAmt4
        '
        Me.TAmt4.AutoSize = True
        Me.TAmt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt4.Location = New System.Drawing.Point(20, 156)
        Me.TAmt4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TAmt4.Name = "TAmt4"
        Me.TAmt4.Size = New System.Drawing.Size(155, 18)
        Me.TAmt4.TabIndex = 15432
        Me.TAmt4.Text = "CGST Payable (RCM)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 191)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 18)
        Me.Label1.TabIndex = 15433
        Me.Label1.Text = "SGST Payable (RCM)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 286)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(187, 18)
        Me.Label2.TabIndex = 15434
        Me.Label2.Text = "IGST Input Available (RCM)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 319)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 18)
        Me.Label3.TabIndex = 15435
        Me.Label3.Text = "CGST Input Available (RCM)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 480)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 18)
        Me.Label8.TabIndex = 15439
        Me.Label8.Text = "Narration 2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 446)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 18)
        Me.Label9.TabIndex = 15440
        Me.Label9.Text = "Narration 1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(20, 385)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(188, 18)
        Me.Label10.TabIndex = 15441
        Me.Label10.Text = "Cess Input Available (RCM)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(20, 352)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(194, 18)
        Me.Label11.TabIndex = 15442
        Me.Label11.Text = "SGST Input Available (RCM)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(20, 224)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(148, 18)
        Me.Label12.TabIndex = 15443
        Me.Label12.Text = "Cess Payable (RCM)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(20, 123)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(147, 18)
        Me.Label13.TabIndex = 15444
        Me.Label13.Text = "IGST Payable (RCM)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(20, 66)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 18)
        Me.Label14.TabIndex = 15445
        Me.Label14.Text = "Voucher Date"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(20, 34)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(162, 18)
        Me.Label15.TabIndex = 15446
        Me.Label15.Text = "Journal Voucher Series"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Purple
        Me.Label5.Location = New System.Drawing.Point(20, 519)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(641, 20)
        Me.Label5.TabIndex = 15450
        Me.Label5.Text = "Note:- Corresponding Expense A/C will be debited for ITC Eligibility 'None'."
        '
        'txtSeries
        '
        Me.txtSeries.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries.ListLoadType = CybeVia.ListLoadType.Series
        Me.txtSeries.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries.ListTextSeriesType = CybeVia.TextSeriesType.JournalSeries
        Me.txtSeries.Location = New System.Drawing.Point(240, 31)
        Me.txtSeries.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(220, 30)
        Me.txtSeries.TabIndex = 0
        Me.txtSeries.TextControl = ""
        Me.txtSeries.TextGridListName = ""
        Me.txtSeries.TextListBefore = ""
        Me.txtSeries.TextListHeight = 114
        Me.txtSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtIGSTPayableRCM
        '
        Me.txtIGSTPayableRCM.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtIGSTPayableRCM.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtIGSTPayableRCM.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtIGSTPayableRCM.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtIGSTPayableRCM.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtIGSTPayableRCM.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtIGSTPayableRCM.Location = New System.Drawing.Point(240, 119)
        Me.txtIGSTPayableRCM.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtIGSTPayableRCM.Name = "txtIGSTPayableRCM"
        Me.txtIGSTPayableRCM.Size = New System.Drawing.Size(483, 30)
        Me.txtIGSTPayableRCM.TabIndex = 2
        Me.txtIGSTPayableRCM.TextControl = ""
        Me.txtIGSTPayableRCM.TextGridListName = ""
        Me.txtIGSTPayableRCM.TextListBefore = ""
        Me.txtIGSTPayableRCM.TextListHeight = 114
        Me.txtIGSTPayableRCM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGSTPayableRCM.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtCGSTPayableRCM
        '
        Me.txtCGSTPayableRCM.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtCGSTPayableRCM.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCGSTPayableRCM.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtCGSTPayableRCM.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCGSTPayableRCM.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCGSTPayableRCM.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCGSTPayableRCM.Location = New System.Drawing.Point(240, 153)
        Me.txtCGSTPayableRCM.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtCGSTPayableRCM.Name = "txtCGSTPayableRCM"
        Me.txtCGSTPayableRCM.Size = New System.Drawing.Size(483, 30)
        Me.txtCGSTPayableRCM.TabIndex = 3
        Me.txtCGSTPayableRCM.TextControl = ""
        Me.txtCGSTPayableRCM.TextGridListName = ""
        Me.txtCGSTPayableRCM.TextListBefore = ""
        Me.txtCGSTPayableRCM.TextListHeight = 114
        Me.txtCGSTPayableRCM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGSTPayableRCM.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSGSTPayableRCM
        '
        Me.txtSGSTPayableRCM.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSGSTPayableRCM.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSGSTPayableRCM.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSGSTPayableRCM.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSGSTPayableRCM.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSGSTPayableRCM.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSGSTPayableRCM.Location = New System.Drawing.Point(240, 186)
        Me.txtSGSTPayableRCM.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtSGSTPayableRCM.Name = "txtSGSTPayableRCM"
        Me.txtSGSTPayableRCM.Size = New System.Drawing.Size(483, 30)
        Me.txtSGSTPayableRCM.TabIndex = 4
        Me.txtSGSTPayableRCM.TextControl = ""
        Me.txtSGSTPayableRCM.TextGridListName = ""
        Me.txtSGSTPayableRCM.TextListBefore = ""
        Me.txtSGSTPayableRCM.TextListHeight = 114
        Me.txtSGSTPayableRCM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGSTPayableRCM.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtCessPayableRCM
        '
        Me.txtCessPayableRCM.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtCessPayableRCM.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCessPayableRCM.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtCessPayableRCM.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCessPayableRCM.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCessPayableRCM.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCessPayableRCM.Location = New System.Drawing.Point(240, 219)
        Me.txtCessPayableRCM.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtCessPayableRCM.Name = "txtCessPayableRCM"
        Me.txtCessPayableRCM.Size = New System.Drawing.Size(483, 30)
        Me.txtCessPayableRCM.TabIndex = 5
        Me.txtCessPayableRCM.TextControl = ""
        Me.txtCessPayableRCM.TextGridListName = ""
        Me.txtCessPayableRCM.TextListBefore = ""
        Me.txtCessPayableRCM.TextListHeight = 114
        Me.txtCessPayableRCM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessPayableRCM.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtIGSTInputAvailRCM
        '
        Me.txtIGSTInputAvailRCM.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtIGSTInputAvailRCM.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtIGSTInputAvailRCM.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtIGSTInputAvailRCM.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtIGSTInputAvailRCM.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtIGSTInputAvailRCM.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtIGSTInputAvailRCM.Location = New System.Drawing.Point(240, 282)
        Me.txtIGSTInputAvailRCM.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtIGSTInputAvailRCM.Name = "txtIGSTInputAvailRCM"
        Me.txtIGSTInputAvailRCM.Size = New System.Drawing.Size(483, 30)
        Me.txtIGSTInputAvailRCM.TabIndex = 6
        Me.txtIGSTInputAvailRCM.TextControl = ""
        Me.txtIGSTInputAvailRCM.TextGridListName = ""
        Me.txtIGSTInputAvailRCM.TextListBefore = ""
        Me.txtIGSTInputAvailRCM.TextListHeight = 114
        Me.txtIGSTInputAvailRCM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGSTInputAvailRCM.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtCGSTInputAvailRCM
        '
        Me.txtCGSTInputAvailRCM.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtCGSTInputAvailRCM.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCGSTInputAvailRCM.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtCGSTInputAvailRCM.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCGSTInputAvailRCM.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCGSTInputAvailRCM.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCGSTInputAvailRCM.Location = New System.Drawing.Point(240, 315)
        Me.txtCGSTInputAvailRCM.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtCGSTInputAvailRCM.Name = "txtCGSTInputAvailRCM"
        Me.txtCGSTInputAvailRCM.Size = New System.Drawing.Size(483, 30)
        Me.txtCGSTInputAvailRCM.TabIndex = 7
        Me.txtCGSTInputAvailRCM.TextControl = ""
        Me.txtCGSTInputAvailRCM.TextGridListName = ""
        Me.txtCGSTInputAvailRCM.TextListBefore = ""
        Me.txtCGSTInputAvailRCM.TextListHeight = 114
        Me.txtCGSTInputAvailRCM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGSTInputAvailRCM.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSGSTInputAvailRCM
        '
        Me.txtSGSTInputAvailRCM.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSGSTInputAvailRCM.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSGSTInputAvailRCM.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSGSTInputAvailRCM.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSGSTInputAvailRCM.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSGSTInputAvailRCM.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSGSTInputAvailRCM.Location = New System.Drawing.Point(240, 348)
        Me.txtSGSTInputAvailRCM.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtSGSTInputAvailRCM.Name = "txtSGSTInputAvailRCM"
        Me.txtSGSTInputAvailRCM.Size = New System.Drawing.Size(483, 30)
        Me.txtSGSTInputAvailRCM.TabIndex = 8
        Me.txtSGSTInputAvailRCM.TextControl = ""
        Me.txtSGSTInputAvailRCM.TextGridListName = ""
        Me.txtSGSTInputAvailRCM.TextListBefore = ""
        Me.txtSGSTInputAvailRCM.TextListHeight = 114
        Me.txtSGSTInputAvailRCM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGSTInputAvailRCM.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtCessInputAvailRCM
        '
        Me.txtCessInputAvailRCM.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtCessInputAvailRCM.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCessInputAvailRCM.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtCessInputAvailRCM.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCessInputAvailRCM.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCessInputAvailRCM.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCessInputAvailRCM.Location = New System.Drawing.Point(240, 382)
        Me.txtCessInputAvailRCM.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtCessInputAvailRCM.Name = "txtCessInputAvailRCM"
        Me.txtCessInputAvailRCM.Size = New System.Drawing.Size(483, 30)
        Me.txtCessInputAvailRCM.TabIndex = 9
        Me.txtCessInputAvailRCM.TextControl = ""
        Me.txtCessInputAvailRCM.TextGridListName = ""
        Me.txtCessInputAvailRCM.TextListBefore = ""
        Me.txtCessInputAvailRCM.TextListHeight = 114
        Me.txtCessInputAvailRCM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessInputAvailRCM.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtNarr1
        '
        Me.txtNarr1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarr1.Location = New System.Drawing.Point(121, 442)
        Me.txtNarr1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNarr1.Name = "txtNarr1"
        Me.txtNarr1.Size = New System.Drawing.Size(599, 27)
        Me.txtNarr1.TabIndex = 10
        Me.txtNarr1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarr1.TextControl = ""
        Me.txtNarr1.TextDecimalLen = 2
        Me.txtNarr1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarr1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarr1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarr1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarr1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarr1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarr1.TextMaxLength = 0
        Me.txtNarr1.TextPasswordChar = Nothing
        '
        'txtNarr2
        '
        Me.txtNarr2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarr2.Location = New System.Drawing.Point(121, 476)
        Me.txtNarr2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNarr2.Name = "txtNarr2"
        Me.txtNarr2.Size = New System.Drawing.Size(599, 27)
        Me.txtNarr2.TabIndex = 11
        Me.txtNarr2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarr2.TextControl = ""
        Me.txtNarr2.TextDecimalLen = 2
        Me.txtNarr2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarr2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarr2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarr2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarr2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarr2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarr2.TextMaxLength = 0
        Me.txtNarr2.TextPasswordChar = Nothing
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(7, 421)
        Me.KpGroup3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(729, 94)
        Me.KpGroup3.TabIndex = 15449
        Me.KpGroup3.TextControl = "Narration "
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(7, 258)
        Me.KpGroup2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(729, 160)
        Me.KpGroup2.TabIndex = 15448
        Me.KpGroup2.TextControl = "Account(s) to be Debited as RCM Input Available "
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(7, 96)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(729, 161)
        Me.KpGroup1.TabIndex = 15447
        Me.KpGroup1.TextControl = "Account(s) to be Credited as RCM Tax Payable "
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(240, 62)
        Me.txtDate.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(220, 27)
        Me.txtDate.TabIndex = 1
        Me.txtDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-Apr-2022"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2022, 7, 26, 11, 12, 53, 858)
        Me.txtDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate.TextDrCrBefore = "D"
        Me.txtDate.TextEDecimalLen = 2
        Me.txtDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDate.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDate.TextYesNoBefore = "Y"
        '
        'frmRCMPayableVch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(748, 612)
        Me.Controls.Add(Me.txtSeries)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtIGSTPayableRCM)
        Me.Controls.Add(Me.txtCGSTPayableRCM)
        Me.Controls.Add(Me.txtSGSTPayableRCM)
        Me.Controls.Add(Me.txtCessPayableRCM)
        Me.Controls.Add(Me.txtIGSTInputAvailRCM)
        Me.Controls.Add(Me.txtCGSTInputAvailRCM)
        Me.Controls.Add(Me.txtSGSTInputAvailRCM)
        Me.Controls.Add(Me.txtCessInputAvailRCM)
        Me.Controls.Add(Me.txtNarr1)
        Me.Controls.Add(Me.txtNarr2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TAmt4)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.KpGroup3)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmRCMPayableVch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRCMPayableVch"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TAmt4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtIGSTPayableRCM As KPListBox
    Friend WithEvents txtCGSTPayableRCM As KPListBox
    Friend WithEvents txtSGSTPayableRCM As KPListBox
    Friend WithEvents txtCessPayableRCM As KPListBox
    Friend WithEvents txtIGSTInputAvailRCM As KPListBox
    Friend WithEvents txtCGSTInputAvailRCM As KPListBox
    Friend WithEvents txtSGSTInputAvailRCM As KPListBox
    Friend WithEvents txtCessInputAvailRCM As KPListBox
    Friend WithEvents txtNarr1 As KPTextBox
    Friend WithEvents txtNarr2 As KPTextBox
    Friend WithEvents txtSeries As KPListBox
    Friend WithEvents txtDate As CybeVia.KPText
End Class
