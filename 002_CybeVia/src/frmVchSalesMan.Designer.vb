<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVchSalesMan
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
        Me.lblRs1 = New System.Windows.Forms.Label()
        Me.lblPerQty1 = New System.Windows.Forms.Label()
        Me.lblComAmt1 = New System.Windows.Forms.Label()
        Me.lblComm1 = New System.Windows.Forms.Label()
        Me.lblMode1 = New System.Windows.Forms.Label()
        Me.lblName1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtSalesMan1 = New KPListBox()
        Me.txtCommMode1 = New KPListDefault()
        Me.txtComm1 = New KPTextBox()
        Me.txtCommAmt1 = New KPTextBox()
        Me.lblAppliedOn1 = New System.Windows.Forms.Label()
        Me.cmdTabNext1 = New System.Windows.Forms.Button()
        Me.txtSpcSalesman1 = New KPTextBox()
        Me.KpGroup1 = New KPGroup()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtSalesMan2 = New KPListBox()
        Me.txtCommMode2 = New KPListDefault()
        Me.txtComm2 = New KPTextBox()
        Me.txtCommAmt2 = New KPTextBox()
        Me.BackTab2 = New System.Windows.Forms.Button()
        Me.lblAppliedOn2 = New System.Windows.Forms.Label()
        Me.cmdTabNext2 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblName2 = New System.Windows.Forms.Label()
        Me.lblMode2 = New System.Windows.Forms.Label()
        Me.lblRs2 = New System.Windows.Forms.Label()
        Me.lblComm2 = New System.Windows.Forms.Label()
        Me.lblPerQty2 = New System.Windows.Forms.Label()
        Me.lblComAmt2 = New System.Windows.Forms.Label()
        Me.txtSpcSalesman2 = New KPTextBox()
        Me.KpGroup2 = New KPGroup()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtSalesMan3 = New KPListBox()
        Me.txtCommMode3 = New KPListDefault()
        Me.txtComm3 = New KPTextBox()
        Me.txtCommAmt3 = New KPTextBox()
        Me.BackTab3 = New System.Windows.Forms.Button()
        Me.lblAppliedOn3 = New System.Windows.Forms.Label()
        Me.cmdTabNext3 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblName3 = New System.Windows.Forms.Label()
        Me.lblMode3 = New System.Windows.Forms.Label()
        Me.lblRs3 = New System.Windows.Forms.Label()
        Me.lblComm3 = New System.Windows.Forms.Label()
        Me.lblPerQty3 = New System.Windows.Forms.Label()
        Me.lblComAmt3 = New System.Windows.Forms.Label()
        Me.txtSpcSalesman3 = New KPTextBox()
        Me.KpGroup3 = New KPGroup()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(283, 347)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 20
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(184, 348)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 19
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblRs1
        '
        Me.lblRs1.AutoSize = True
        Me.lblRs1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRs1.Location = New System.Drawing.Point(319, 182)
        Me.lblRs1.Name = "lblRs1"
        Me.lblRs1.Size = New System.Drawing.Size(28, 16)
        Me.lblRs1.TabIndex = 15248
        Me.lblRs1.Text = "Rs."
        '
        'lblPerQty1
        '
        Me.lblPerQty1.AutoSize = True
        Me.lblPerQty1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerQty1.Location = New System.Drawing.Point(319, 148)
        Me.lblPerQty1.Name = "lblPerQty1"
        Me.lblPerQty1.Size = New System.Drawing.Size(67, 16)
        Me.lblPerQty1.TabIndex = 15247
        Me.lblPerQty1.Text = "/Main Qty."
        '
        'lblComAmt1
        '
        Me.lblComAmt1.AutoSize = True
        Me.lblComAmt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComAmt1.Location = New System.Drawing.Point(24, 176)
        Me.lblComAmt1.Name = "lblComAmt1"
        Me.lblComAmt1.Size = New System.Drawing.Size(111, 16)
        Me.lblComAmt1.TabIndex = 15245
        Me.lblComAmt1.Text = "Commission Amt."
        '
        'lblComm1
        '
        Me.lblComm1.AutoSize = True
        Me.lblComm1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComm1.Location = New System.Drawing.Point(24, 148)
        Me.lblComm1.Name = "lblComm1"
        Me.lblComm1.Size = New System.Drawing.Size(131, 16)
        Me.lblComm1.TabIndex = 15244
        Me.lblComm1.Text = "Commission Percent"
        '
        'lblMode1
        '
        Me.lblMode1.AutoSize = True
        Me.lblMode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode1.Location = New System.Drawing.Point(24, 118)
        Me.lblMode1.Name = "lblMode1"
        Me.lblMode1.Size = New System.Drawing.Size(43, 16)
        Me.lblMode1.TabIndex = 15243
        Me.lblMode1.Text = "Mode"
        '
        'lblName1
        '
        Me.lblName1.AutoSize = True
        Me.lblName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName1.Location = New System.Drawing.Point(12, 62)
        Me.lblName1.Name = "lblName1"
        Me.lblName1.Size = New System.Drawing.Size(109, 16)
        Me.lblName1.TabIndex = 15242
        Me.lblName1.Text = "Salesman Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 16)
        Me.Label3.TabIndex = 15240
        Me.Label3.Text = "Specify Salesman"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(426, 19)
        Me.lblTitle.TabIndex = 15239
        Me.lblTitle.Text = "Salesman Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(532, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15238
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(551, 22)
        Me.lblp.TabIndex = 15237
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(551, 387)
        Me.PictureBox1.TabIndex = 15241
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(15, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(496, 284)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtSalesMan1)
        Me.TabPage1.Controls.Add(Me.txtCommMode1)
        Me.TabPage1.Controls.Add(Me.txtComm1)
        Me.TabPage1.Controls.Add(Me.txtCommAmt1)
        Me.TabPage1.Controls.Add(Me.lblAppliedOn1)
        Me.TabPage1.Controls.Add(Me.cmdTabNext1)
        Me.TabPage1.Controls.Add(Me.txtSpcSalesman1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lblName1)
        Me.TabPage1.Controls.Add(Me.lblMode1)
        Me.TabPage1.Controls.Add(Me.lblRs1)
        Me.TabPage1.Controls.Add(Me.lblComm1)
        Me.TabPage1.Controls.Add(Me.lblPerQty1)
        Me.TabPage1.Controls.Add(Me.lblComAmt1)
        Me.TabPage1.Controls.Add(Me.KpGroup1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(488, 258)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtSalesMan1
        '
        Me.txtSalesMan1.ListLoadType = ListLoadType.SalesMan
        Me.txtSalesMan1.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSalesMan1.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtSalesMan1.Location = New System.Drawing.Point(139, 56)
        Me.txtSalesMan1.Name = "txtSalesMan1"
        Me.txtSalesMan1.Size = New System.Drawing.Size(311, 27)
        Me.txtSalesMan1.TabIndex = 1
        Me.txtSalesMan1.TextControl = ""
        Me.txtSalesMan1.TextListHeight = 114
        Me.txtSalesMan1.TextListLocked = TextListLocked.LockFalse
        Me.txtSalesMan1.TextListValid = TextListValid.ValidTrue
        '
        'txtCommMode1
        '
        Me.txtCommMode1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode1.ListLoadType = ListLoadType.AccCategory
        Me.txtCommMode1.Location = New System.Drawing.Point(170, 111)
        Me.txtCommMode1.Name = "txtCommMode1"
        Me.txtCommMode1.Size = New System.Drawing.Size(209, 23)
        Me.txtCommMode1.TabIndex = 2
        Me.txtCommMode1.TextControl = ""
        Me.txtCommMode1.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        '
        'txtComm1
        '
        Me.txtComm1.Location = New System.Drawing.Point(170, 148)
        Me.txtComm1.Name = "txtComm1"
        Me.txtComm1.Size = New System.Drawing.Size(143, 22)
        Me.txtComm1.TabIndex = 3
        Me.txtComm1.TextControl = ""
        Me.txtComm1.TextDecimalLen = 2
        Me.txtComm1.TextListLocked = TextListLocked.LockFalse
        Me.txtComm1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtComm1.TextLoadType = TextLoadType.NumbericDeci
        Me.txtComm1.TextLocked = TextLocked.LockFalse
        Me.txtComm1.TextMaxLength = 0
        Me.txtComm1.TextPasswordChar = Nothing
        '
        'txtCommAmt1
        '
        Me.txtCommAmt1.Location = New System.Drawing.Point(170, 176)
        Me.txtCommAmt1.Name = "txtCommAmt1"
        Me.txtCommAmt1.Size = New System.Drawing.Size(143, 22)
        Me.txtCommAmt1.TabIndex = 4
        Me.txtCommAmt1.TextControl = ""
        Me.txtCommAmt1.TextDecimalLen = 2
        Me.txtCommAmt1.TextListLocked = TextListLocked.LockFalse
        Me.txtCommAmt1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCommAmt1.TextLoadType = TextLoadType.NumbericDeci
        Me.txtCommAmt1.TextLocked = TextLocked.LockFalse
        Me.txtCommAmt1.TextMaxLength = 0
        Me.txtCommAmt1.TextPasswordChar = Nothing
        '
        'lblAppliedOn1
        '
        Me.lblAppliedOn1.AutoSize = True
        Me.lblAppliedOn1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppliedOn1.Location = New System.Drawing.Point(167, 201)
        Me.lblAppliedOn1.Name = "lblAppliedOn1"
        Me.lblAppliedOn1.Size = New System.Drawing.Size(201, 16)
        Me.lblAppliedOn1.TabIndex = 15249
        Me.lblAppliedOn1.Text = "Applied on (Tax Include Amount)"
        '
        'cmdTabNext1
        '
        Me.cmdTabNext1.Location = New System.Drawing.Point(389, 229)
        Me.cmdTabNext1.Name = "cmdTabNext1"
        Me.cmdTabNext1.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabNext1.TabIndex = 5
        Me.cmdTabNext1.Text = "Next =>>"
        Me.cmdTabNext1.UseVisualStyleBackColor = True
        '
        'txtSpcSalesman1
        '
        Me.txtSpcSalesman1.Location = New System.Drawing.Point(139, 21)
        Me.txtSpcSalesman1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman1.Name = "txtSpcSalesman1"
        Me.txtSpcSalesman1.Size = New System.Drawing.Size(37, 28)
        Me.txtSpcSalesman1.TabIndex = 0
        Me.txtSpcSalesman1.TextControl = "N"
        Me.txtSpcSalesman1.TextDecimalLen = 2
        Me.txtSpcSalesman1.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcSalesman1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman1.TextLoadType = TextLoadType.YesNo
        Me.txtSpcSalesman1.TextLocked = TextLocked.LockFalse
        Me.txtSpcSalesman1.TextMaxLength = 0
        Me.txtSpcSalesman1.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(15, 89)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(438, 136)
        Me.KpGroup1.TabIndex = 15246
        Me.KpGroup1.TextControl = "Commision Details"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtSalesMan2)
        Me.TabPage2.Controls.Add(Me.txtCommMode2)
        Me.TabPage2.Controls.Add(Me.txtComm2)
        Me.TabPage2.Controls.Add(Me.txtCommAmt2)
        Me.TabPage2.Controls.Add(Me.BackTab2)
        Me.TabPage2.Controls.Add(Me.lblAppliedOn2)
        Me.TabPage2.Controls.Add(Me.cmdTabNext2)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.lblName2)
        Me.TabPage2.Controls.Add(Me.lblMode2)
        Me.TabPage2.Controls.Add(Me.lblRs2)
        Me.TabPage2.Controls.Add(Me.lblComm2)
        Me.TabPage2.Controls.Add(Me.lblPerQty2)
        Me.TabPage2.Controls.Add(Me.lblComAmt2)
        Me.TabPage2.Controls.Add(Me.txtSpcSalesman2)
        Me.TabPage2.Controls.Add(Me.KpGroup2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(488, 258)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtSalesMan2
        '
        Me.txtSalesMan2.ListLoadType = ListLoadType.SalesMan
        Me.txtSalesMan2.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSalesMan2.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtSalesMan2.Location = New System.Drawing.Point(139, 51)
        Me.txtSalesMan2.Name = "txtSalesMan2"
        Me.txtSalesMan2.Size = New System.Drawing.Size(311, 27)
        Me.txtSalesMan2.TabIndex = 6
        Me.txtSalesMan2.TextControl = ""
        Me.txtSalesMan2.TextListHeight = 114
        Me.txtSalesMan2.TextListLocked = TextListLocked.LockFalse
        Me.txtSalesMan2.TextListValid = TextListValid.ValidTrue
        '
        'txtCommMode2
        '
        Me.txtCommMode2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode2.ListLoadType = ListLoadType.AccCategory
        Me.txtCommMode2.Location = New System.Drawing.Point(173, 106)
        Me.txtCommMode2.Name = "txtCommMode2"
        Me.txtCommMode2.Size = New System.Drawing.Size(209, 23)
        Me.txtCommMode2.TabIndex = 7
        Me.txtCommMode2.TextControl = ""
        Me.txtCommMode2.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        '
        'txtComm2
        '
        Me.txtComm2.Location = New System.Drawing.Point(173, 143)
        Me.txtComm2.Name = "txtComm2"
        Me.txtComm2.Size = New System.Drawing.Size(143, 22)
        Me.txtComm2.TabIndex = 8
        Me.txtComm2.TextControl = ""
        Me.txtComm2.TextDecimalLen = 2
        Me.txtComm2.TextListLocked = TextListLocked.LockFalse
        Me.txtComm2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtComm2.TextLoadType = TextLoadType.NumbericDeci
        Me.txtComm2.TextLocked = TextLocked.LockFalse
        Me.txtComm2.TextMaxLength = 0
        Me.txtComm2.TextPasswordChar = Nothing
        '
        'txtCommAmt2
        '
        Me.txtCommAmt2.Location = New System.Drawing.Point(173, 171)
        Me.txtCommAmt2.Name = "txtCommAmt2"
        Me.txtCommAmt2.Size = New System.Drawing.Size(143, 22)
        Me.txtCommAmt2.TabIndex = 9
        Me.txtCommAmt2.TextControl = ""
        Me.txtCommAmt2.TextDecimalLen = 2
        Me.txtCommAmt2.TextListLocked = TextListLocked.LockFalse
        Me.txtCommAmt2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCommAmt2.TextLoadType = TextLoadType.NumbericDeci
        Me.txtCommAmt2.TextLocked = TextLocked.LockFalse
        Me.txtCommAmt2.TextMaxLength = 0
        Me.txtCommAmt2.TextPasswordChar = Nothing
        '
        'BackTab2
        '
        Me.BackTab2.Location = New System.Drawing.Point(18, 226)
        Me.BackTab2.Name = "BackTab2"
        Me.BackTab2.Size = New System.Drawing.Size(93, 23)
        Me.BackTab2.TabIndex = 11
        Me.BackTab2.Text = "<<= Back"
        Me.BackTab2.UseVisualStyleBackColor = True
        '
        'lblAppliedOn2
        '
        Me.lblAppliedOn2.AutoSize = True
        Me.lblAppliedOn2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppliedOn2.Location = New System.Drawing.Point(170, 196)
        Me.lblAppliedOn2.Name = "lblAppliedOn2"
        Me.lblAppliedOn2.Size = New System.Drawing.Size(201, 16)
        Me.lblAppliedOn2.TabIndex = 15262
        Me.lblAppliedOn2.Text = "Applied on (Tax Include Amount)"
        '
        'cmdTabNext2
        '
        Me.cmdTabNext2.Location = New System.Drawing.Point(389, 229)
        Me.cmdTabNext2.Name = "cmdTabNext2"
        Me.cmdTabNext2.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabNext2.TabIndex = 10
        Me.cmdTabNext2.Text = "Next =>>"
        Me.cmdTabNext2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 16)
        Me.Label4.TabIndex = 15254
        Me.Label4.Text = "Specify Salesman"
        '
        'lblName2
        '
        Me.lblName2.AutoSize = True
        Me.lblName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName2.Location = New System.Drawing.Point(15, 57)
        Me.lblName2.Name = "lblName2"
        Me.lblName2.Size = New System.Drawing.Size(109, 16)
        Me.lblName2.TabIndex = 15255
        Me.lblName2.Text = "Salesman Name"
        '
        'lblMode2
        '
        Me.lblMode2.AutoSize = True
        Me.lblMode2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode2.Location = New System.Drawing.Point(27, 113)
        Me.lblMode2.Name = "lblMode2"
        Me.lblMode2.Size = New System.Drawing.Size(43, 16)
        Me.lblMode2.TabIndex = 15256
        Me.lblMode2.Text = "Mode"
        '
        'lblRs2
        '
        Me.lblRs2.AutoSize = True
        Me.lblRs2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRs2.Location = New System.Drawing.Point(322, 177)
        Me.lblRs2.Name = "lblRs2"
        Me.lblRs2.Size = New System.Drawing.Size(28, 16)
        Me.lblRs2.TabIndex = 15261
        Me.lblRs2.Text = "Rs."
        '
        'lblComm2
        '
        Me.lblComm2.AutoSize = True
        Me.lblComm2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComm2.Location = New System.Drawing.Point(27, 143)
        Me.lblComm2.Name = "lblComm2"
        Me.lblComm2.Size = New System.Drawing.Size(131, 16)
        Me.lblComm2.TabIndex = 15257
        Me.lblComm2.Text = "Commission Percent"
        '
        'lblPerQty2
        '
        Me.lblPerQty2.AutoSize = True
        Me.lblPerQty2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerQty2.Location = New System.Drawing.Point(322, 143)
        Me.lblPerQty2.Name = "lblPerQty2"
        Me.lblPerQty2.Size = New System.Drawing.Size(67, 16)
        Me.lblPerQty2.TabIndex = 15260
        Me.lblPerQty2.Text = "/Main Qty."
        '
        'lblComAmt2
        '
        Me.lblComAmt2.AutoSize = True
        Me.lblComAmt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComAmt2.Location = New System.Drawing.Point(27, 171)
        Me.lblComAmt2.Name = "lblComAmt2"
        Me.lblComAmt2.Size = New System.Drawing.Size(111, 16)
        Me.lblComAmt2.TabIndex = 15258
        Me.lblComAmt2.Text = "Commission Amt."
        '
        'txtSpcSalesman2
        '
        Me.txtSpcSalesman2.Location = New System.Drawing.Point(139, 21)
        Me.txtSpcSalesman2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman2.Name = "txtSpcSalesman2"
        Me.txtSpcSalesman2.Size = New System.Drawing.Size(37, 28)
        Me.txtSpcSalesman2.TabIndex = 5
        Me.txtSpcSalesman2.TextControl = "N"
        Me.txtSpcSalesman2.TextDecimalLen = 2
        Me.txtSpcSalesman2.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcSalesman2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman2.TextLoadType = TextLoadType.YesNo
        Me.txtSpcSalesman2.TextLocked = TextLocked.LockFalse
        Me.txtSpcSalesman2.TextMaxLength = 0
        Me.txtSpcSalesman2.TextPasswordChar = Nothing
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(18, 84)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(438, 136)
        Me.KpGroup2.TabIndex = 15259
        Me.KpGroup2.TextControl = "Commision Details"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtSalesMan3)
        Me.TabPage3.Controls.Add(Me.txtCommMode3)
        Me.TabPage3.Controls.Add(Me.txtComm3)
        Me.TabPage3.Controls.Add(Me.txtCommAmt3)
        Me.TabPage3.Controls.Add(Me.BackTab3)
        Me.TabPage3.Controls.Add(Me.lblAppliedOn3)
        Me.TabPage3.Controls.Add(Me.cmdTabNext3)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.lblName3)
        Me.TabPage3.Controls.Add(Me.lblMode3)
        Me.TabPage3.Controls.Add(Me.lblRs3)
        Me.TabPage3.Controls.Add(Me.lblComm3)
        Me.TabPage3.Controls.Add(Me.lblPerQty3)
        Me.TabPage3.Controls.Add(Me.lblComAmt3)
        Me.TabPage3.Controls.Add(Me.txtSpcSalesman3)
        Me.TabPage3.Controls.Add(Me.KpGroup3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(488, 258)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtSalesMan3
        '
        Me.txtSalesMan3.ListLoadType = ListLoadType.SalesMan
        Me.txtSalesMan3.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSalesMan3.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtSalesMan3.Location = New System.Drawing.Point(139, 52)
        Me.txtSalesMan3.Name = "txtSalesMan3"
        Me.txtSalesMan3.Size = New System.Drawing.Size(311, 27)
        Me.txtSalesMan3.TabIndex = 13
        Me.txtSalesMan3.TextControl = ""
        Me.txtSalesMan3.TextListHeight = 114
        Me.txtSalesMan3.TextListLocked = TextListLocked.LockFalse
        Me.txtSalesMan3.TextListValid = TextListValid.ValidTrue
        '
        'txtCommMode3
        '
        Me.txtCommMode3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode3.ListLoadType = ListLoadType.AccCategory
        Me.txtCommMode3.Location = New System.Drawing.Point(170, 107)
        Me.txtCommMode3.Name = "txtCommMode3"
        Me.txtCommMode3.Size = New System.Drawing.Size(209, 23)
        Me.txtCommMode3.TabIndex = 14
        Me.txtCommMode3.TextControl = ""
        Me.txtCommMode3.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        '
        'txtComm3
        '
        Me.txtComm3.Location = New System.Drawing.Point(170, 144)
        Me.txtComm3.Name = "txtComm3"
        Me.txtComm3.Size = New System.Drawing.Size(143, 22)
        Me.txtComm3.TabIndex = 15
        Me.txtComm3.TextControl = ""
        Me.txtComm3.TextDecimalLen = 2
        Me.txtComm3.TextListLocked = TextListLocked.LockFalse
        Me.txtComm3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtComm3.TextLoadType = TextLoadType.NumbericDeci
        Me.txtComm3.TextLocked = TextLocked.LockFalse
        Me.txtComm3.TextMaxLength = 0
        Me.txtComm3.TextPasswordChar = Nothing
        '
        'txtCommAmt3
        '
        Me.txtCommAmt3.Location = New System.Drawing.Point(170, 172)
        Me.txtCommAmt3.Name = "txtCommAmt3"
        Me.txtCommAmt3.Size = New System.Drawing.Size(143, 22)
        Me.txtCommAmt3.TabIndex = 16
        Me.txtCommAmt3.TextControl = ""
        Me.txtCommAmt3.TextDecimalLen = 2
        Me.txtCommAmt3.TextListLocked = TextListLocked.LockFalse
        Me.txtCommAmt3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCommAmt3.TextLoadType = TextLoadType.NumbericDeci
        Me.txtCommAmt3.TextLocked = TextLocked.LockFalse
        Me.txtCommAmt3.TextMaxLength = 0
        Me.txtCommAmt3.TextPasswordChar = Nothing
        '
        'BackTab3
        '
        Me.BackTab3.Location = New System.Drawing.Point(15, 227)
        Me.BackTab3.Name = "BackTab3"
        Me.BackTab3.Size = New System.Drawing.Size(93, 23)
        Me.BackTab3.TabIndex = 18
        Me.BackTab3.Text = "<<= Back"
        Me.BackTab3.UseVisualStyleBackColor = True
        '
        'lblAppliedOn3
        '
        Me.lblAppliedOn3.AutoSize = True
        Me.lblAppliedOn3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppliedOn3.Location = New System.Drawing.Point(167, 197)
        Me.lblAppliedOn3.Name = "lblAppliedOn3"
        Me.lblAppliedOn3.Size = New System.Drawing.Size(201, 16)
        Me.lblAppliedOn3.TabIndex = 15262
        Me.lblAppliedOn3.Text = "Applied on (Tax Include Amount)"
        '
        'cmdTabNext3
        '
        Me.cmdTabNext3.Location = New System.Drawing.Point(382, 227)
        Me.cmdTabNext3.Name = "cmdTabNext3"
        Me.cmdTabNext3.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabNext3.TabIndex = 17
        Me.cmdTabNext3.Text = "Next =>>"
        Me.cmdTabNext3.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(117, 16)
        Me.Label13.TabIndex = 15254
        Me.Label13.Text = "Specify Salesman"
        '
        'lblName3
        '
        Me.lblName3.AutoSize = True
        Me.lblName3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName3.Location = New System.Drawing.Point(12, 58)
        Me.lblName3.Name = "lblName3"
        Me.lblName3.Size = New System.Drawing.Size(109, 16)
        Me.lblName3.TabIndex = 15255
        Me.lblName3.Text = "Salesman Name"
        '
        'lblMode3
        '
        Me.lblMode3.AutoSize = True
        Me.lblMode3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode3.Location = New System.Drawing.Point(24, 114)
        Me.lblMode3.Name = "lblMode3"
        Me.lblMode3.Size = New System.Drawing.Size(43, 16)
        Me.lblMode3.TabIndex = 15256
        Me.lblMode3.Text = "Mode"
        '
        'lblRs3
        '
        Me.lblRs3.AutoSize = True
        Me.lblRs3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRs3.Location = New System.Drawing.Point(319, 178)
        Me.lblRs3.Name = "lblRs3"
        Me.lblRs3.Size = New System.Drawing.Size(28, 16)
        Me.lblRs3.TabIndex = 15261
        Me.lblRs3.Text = "Rs."
        '
        'lblComm3
        '
        Me.lblComm3.AutoSize = True
        Me.lblComm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComm3.Location = New System.Drawing.Point(24, 144)
        Me.lblComm3.Name = "lblComm3"
        Me.lblComm3.Size = New System.Drawing.Size(131, 16)
        Me.lblComm3.TabIndex = 15257
        Me.lblComm3.Text = "Commission Percent"
        '
        'lblPerQty3
        '
        Me.lblPerQty3.AutoSize = True
        Me.lblPerQty3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerQty3.Location = New System.Drawing.Point(319, 144)
        Me.lblPerQty3.Name = "lblPerQty3"
        Me.lblPerQty3.Size = New System.Drawing.Size(67, 16)
        Me.lblPerQty3.TabIndex = 15260
        Me.lblPerQty3.Text = "/Main Qty."
        '
        'lblComAmt3
        '
        Me.lblComAmt3.AutoSize = True
        Me.lblComAmt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComAmt3.Location = New System.Drawing.Point(24, 172)
        Me.lblComAmt3.Name = "lblComAmt3"
        Me.lblComAmt3.Size = New System.Drawing.Size(111, 16)
        Me.lblComAmt3.TabIndex = 15258
        Me.lblComAmt3.Text = "Commission Amt."
        '
        'txtSpcSalesman3
        '
        Me.txtSpcSalesman3.Location = New System.Drawing.Point(139, 21)
        Me.txtSpcSalesman3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman3.Name = "txtSpcSalesman3"
        Me.txtSpcSalesman3.Size = New System.Drawing.Size(37, 28)
        Me.txtSpcSalesman3.TabIndex = 12
        Me.txtSpcSalesman3.TextControl = "N"
        Me.txtSpcSalesman3.TextDecimalLen = 2
        Me.txtSpcSalesman3.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcSalesman3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman3.TextLoadType = TextLoadType.YesNo
        Me.txtSpcSalesman3.TextLocked = TextLocked.LockFalse
        Me.txtSpcSalesman3.TextMaxLength = 0
        Me.txtSpcSalesman3.TextPasswordChar = Nothing
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(15, 85)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(438, 136)
        Me.KpGroup3.TabIndex = 15259
        Me.KpGroup3.TextControl = "Commision Details"
        '
        'frmVchSalesMan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 387)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchSalesMan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVchSalesMan"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSpcSalesman1 As KPTextBox
    Friend WithEvents txtSalesMan1 As KPListBox
    Friend WithEvents txtCommMode1 As KPListDefault
    Friend WithEvents txtComm1 As KPTextBox
    Friend WithEvents txtCommAmt1 As KPTextBox
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblRs1 As System.Windows.Forms.Label
    Friend WithEvents lblPerQty1 As System.Windows.Forms.Label
    Friend WithEvents lblComAmt1 As System.Windows.Forms.Label
    Friend WithEvents lblComm1 As System.Windows.Forms.Label
    Friend WithEvents lblMode1 As System.Windows.Forms.Label
    Friend WithEvents lblName1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtSalesMan2 As KPListBox
    Friend WithEvents txtCommMode2 As KPListDefault
    Friend WithEvents txtSpcSalesman2 As KPTextBox
    Friend WithEvents txtComm2 As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCommAmt2 As KPTextBox
    Friend WithEvents lblName2 As System.Windows.Forms.Label
    Friend WithEvents lblMode2 As System.Windows.Forms.Label
    Friend WithEvents lblRs2 As System.Windows.Forms.Label
    Friend WithEvents lblComm2 As System.Windows.Forms.Label
    Friend WithEvents lblPerQty2 As System.Windows.Forms.Label
    Friend WithEvents lblComAmt2 As System.Windows.Forms.Label
    Friend WithEvents KpGroup2 As KPGroup
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtSalesMan3 As KPListBox
    Friend WithEvents txtCommMode3 As KPListDefault
    Friend WithEvents txtSpcSalesman3 As KPTextBox
    Friend WithEvents txtComm3 As KPTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCommAmt3 As KPTextBox
    Friend WithEvents lblName3 As System.Windows.Forms.Label
    Friend WithEvents lblMode3 As System.Windows.Forms.Label
    Friend WithEvents lblRs3 As System.Windows.Forms.Label
    Friend WithEvents lblComm3 As System.Windows.Forms.Label
    Friend WithEvents lblPerQty3 As System.Windows.Forms.Label
    Friend WithEvents lblComAmt3 As System.Windows.Forms.Label
    Friend WithEvents KpGroup3 As KPGroup
    Friend WithEvents cmdTabNext1 As System.Windows.Forms.Button
    Friend WithEvents cmdTabNext2 As System.Windows.Forms.Button
    Friend WithEvents cmdTabNext3 As System.Windows.Forms.Button
    Friend WithEvents lblAppliedOn1 As System.Windows.Forms.Label
    Friend WithEvents lblAppliedOn2 As System.Windows.Forms.Label
    Friend WithEvents lblAppliedOn3 As System.Windows.Forms.Label
    Friend WithEvents BackTab2 As System.Windows.Forms.Button
    Friend WithEvents BackTab3 As System.Windows.Forms.Button
End Class
