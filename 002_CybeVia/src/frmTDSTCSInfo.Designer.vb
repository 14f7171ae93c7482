<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTDSTCSInfo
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPartyPayee = New CybeVia.KPListDefault()
        Me.txtTCS206C = New CybeVia.KPListDefault()
        Me.txtTDS194Q = New CybeVia.KPListDefault()
        Me.txtITRNotFiled = New CybeVia.KPTextBox()
        Me.txtTCSApplicable = New CybeVia.KPTextBox()
        Me.txtTDSApplicable = New CybeVia.KPTextBox()
        Me.LstTDSCategory = New CybeVia.KPListBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtZeroTDSRef = New CybeVia.KPTextBox()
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
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(599, 398)
        Me.PictureBox1.TabIndex = 15390
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(599, 21)
        Me.lblp.TabIndex = 15402
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(5, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(592, 17)
        Me.lblTitle.TabIndex = 15405
        Me.lblTitle.Text = "TDS/TCS Information"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(576, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15406
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DeepPink
        Me.Label1.Location = New System.Drawing.Point(3, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(594, 19)
        Me.Label1.TabIndex = 15422
        Me.Label1.Text = "Account Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(245, 348)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 377)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(599, 21)
        Me.PictureBottom.TabIndex = 15424
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(1, 379)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(595, 18)
        Me.lblBottom.TabIndex = 15425
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(166, 16)
        Me.Label10.TabIndex = 15435
        Me.Label10.Text = "TDS  on Expense Booking"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 198)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 16)
        Me.Label3.TabIndex = 15439
        Me.Label3.Text = "TCS on Sale of Scrap"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 287)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(177, 16)
        Me.Label5.TabIndex = 15441
        Me.Label5.Text = "Income Tax Return Not Filed"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 151)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(179, 16)
        Me.Label11.TabIndex = 15443
        Me.Label11.Text = "TDS on Pymt./Purc. u/s 194Q"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 225)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(201, 16)
        Me.Label6.TabIndex = 15445
        Me.Label6.Text = "TCS on Rcpt./Sale u/s 206C (1H)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 260)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 16)
        Me.Label7.TabIndex = 15447
        Me.Label7.Text = "Payee Category"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Magenta
        Me.Label8.Location = New System.Drawing.Point(15, 309)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(533, 16)
        Me.Label8.TabIndex = 15448
        Me.Label8.Text = "(If 'Income Tax Return Not Filed' TDS/TCS rate will be double or 5% Whichever is " &
    "Higher)"
        '
        'txtPartyPayee
        '
        Me.txtPartyPayee.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyPayee.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPartyPayee.Location = New System.Drawing.Point(221, 257)
        Me.txtPartyPayee.Name = "txtPartyPayee"
        Me.txtPartyPayee.Size = New System.Drawing.Size(303, 22)
        Me.txtPartyPayee.TabIndex = 6
        Me.txtPartyPayee.TextControl = ""
        Me.txtPartyPayee.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPartyPayee.TextListHeight = 114
        '
        'txtTCS206C
        '
        Me.txtTCS206C.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTCS206C.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTCS206C.Location = New System.Drawing.Point(221, 222)
        Me.txtTCS206C.Name = "txtTCS206C"
        Me.txtTCS206C.Size = New System.Drawing.Size(230, 22)
        Me.txtTCS206C.TabIndex = 5
        Me.txtTCS206C.TextControl = ""
        Me.txtTCS206C.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTCS206C.TextListHeight = 114
        '
        'txtTDS194Q
        '
        Me.txtTDS194Q.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTDS194Q.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTDS194Q.Location = New System.Drawing.Point(221, 148)
        Me.txtTDS194Q.Name = "txtTDS194Q"
        Me.txtTDS194Q.Size = New System.Drawing.Size(230, 22)
        Me.txtTDS194Q.TabIndex = 3
        Me.txtTDS194Q.TextControl = ""
        Me.txtTDS194Q.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTDS194Q.TextListHeight = 114
        '
        'txtITRNotFiled
        '
        Me.txtITRNotFiled.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtITRNotFiled.Location = New System.Drawing.Point(221, 283)
        Me.txtITRNotFiled.Margin = New System.Windows.Forms.Padding(4)
        Me.txtITRNotFiled.Name = "txtITRNotFiled"
        Me.txtITRNotFiled.Size = New System.Drawing.Size(22, 22)
        Me.txtITRNotFiled.TabIndex = 7
        Me.txtITRNotFiled.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtITRNotFiled.TextControl = "N"
        Me.txtITRNotFiled.TextDecimalLen = 2
        Me.txtITRNotFiled.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtITRNotFiled.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtITRNotFiled.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtITRNotFiled.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtITRNotFiled.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtITRNotFiled.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtITRNotFiled.TextMaxLength = 0
        Me.txtITRNotFiled.TextPasswordChar = Nothing
        '
        'txtTCSApplicable
        '
        Me.txtTCSApplicable.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTCSApplicable.Location = New System.Drawing.Point(221, 194)
        Me.txtTCSApplicable.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTCSApplicable.Name = "txtTCSApplicable"
        Me.txtTCSApplicable.Size = New System.Drawing.Size(22, 22)
        Me.txtTCSApplicable.TabIndex = 4
        Me.txtTCSApplicable.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTCSApplicable.TextControl = "N"
        Me.txtTCSApplicable.TextDecimalLen = 2
        Me.txtTCSApplicable.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTCSApplicable.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTCSApplicable.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTCSApplicable.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTCSApplicable.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTCSApplicable.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTCSApplicable.TextMaxLength = 0
        Me.txtTCSApplicable.TextPasswordChar = Nothing
        '
        'txtTDSApplicable
        '
        Me.txtTDSApplicable.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTDSApplicable.Location = New System.Drawing.Point(221, 67)
        Me.txtTDSApplicable.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTDSApplicable.Name = "txtTDSApplicable"
        Me.txtTDSApplicable.Size = New System.Drawing.Size(22, 22)
        Me.txtTDSApplicable.TabIndex = 0
        Me.txtTDSApplicable.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTDSApplicable.TextControl = "N"
        Me.txtTDSApplicable.TextDecimalLen = 2
        Me.txtTDSApplicable.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTDSApplicable.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTDSApplicable.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTDSApplicable.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTDSApplicable.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTDSApplicable.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTDSApplicable.TextMaxLength = 0
        Me.txtTDSApplicable.TextPasswordChar = Nothing
        '
        'LstTDSCategory
        '
        Me.LstTDSCategory.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LstTDSCategory.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LstTDSCategory.ListLoadType = CybeVia.ListLoadType.TDS_TCS
        Me.LstTDSCategory.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LstTDSCategory.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LstTDSCategory.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LstTDSCategory.Location = New System.Drawing.Point(221, 94)
        Me.LstTDSCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.LstTDSCategory.Name = "LstTDSCategory"
        Me.LstTDSCategory.Size = New System.Drawing.Size(368, 24)
        Me.LstTDSCategory.TabIndex = 1
        Me.LstTDSCategory.TextControl = ""
        Me.LstTDSCategory.TextGridListName = ""
        Me.LstTDSCategory.TextListBefore = ""
        Me.LstTDSCategory.TextListHeight = 114
        Me.LstTDSCategory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LstTDSCategory.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LstTDSCategory.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 97)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 16)
        Me.Label9.TabIndex = 15450
        Me.Label9.Text = "TDS Category"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(4, 51)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(591, 127)
        Me.KpGroup1.TabIndex = 15451
        Me.KpGroup1.TextControl = "TDS"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(6, 177)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(587, 76)
        Me.KpGroup2.TabIndex = 15452
        Me.KpGroup2.TextControl = "TCS"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 124)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(197, 16)
        Me.Label12.TabIndex = 15454
        Me.Label12.Text = "Create '0' Amt. TDS References"
        '
        'txtZeroTDSRef
        '
        Me.txtZeroTDSRef.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtZeroTDSRef.Location = New System.Drawing.Point(221, 121)
        Me.txtZeroTDSRef.Margin = New System.Windows.Forms.Padding(4)
        Me.txtZeroTDSRef.Name = "txtZeroTDSRef"
        Me.txtZeroTDSRef.Size = New System.Drawing.Size(22, 22)
        Me.txtZeroTDSRef.TabIndex = 2
        Me.txtZeroTDSRef.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtZeroTDSRef.TextControl = "N"
        Me.txtZeroTDSRef.TextDecimalLen = 2
        Me.txtZeroTDSRef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtZeroTDSRef.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtZeroTDSRef.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtZeroTDSRef.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtZeroTDSRef.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtZeroTDSRef.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtZeroTDSRef.TextMaxLength = 0
        Me.txtZeroTDSRef.TextPasswordChar = Nothing
        '
        'frmTDSTCSInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 398)
        Me.Controls.Add(Me.txtTDSApplicable)
        Me.Controls.Add(Me.LstTDSCategory)
        Me.Controls.Add(Me.txtZeroTDSRef)
        Me.Controls.Add(Me.txtTDS194Q)
        Me.Controls.Add(Me.txtTCSApplicable)
        Me.Controls.Add(Me.txtTCS206C)
        Me.Controls.Add(Me.txtPartyPayee)
        Me.Controls.Add(Me.txtITRNotFiled)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmTDSTCSInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTDSTCSInfo"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents txtTDSApplicable As KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTCSApplicable As KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtITRNotFiled As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTDS194Q As KPListDefault
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTCS206C As KPListDefault
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPartyPayee As KPListDefault
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LstTDSCategory As KPListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpGroup2 As KPGroup
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtZeroTDSRef As KPTextBox
End Class
