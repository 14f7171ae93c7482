<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemSaleman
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
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblMode3 = New System.Windows.Forms.Label
        Me.lblComm3 = New System.Windows.Forms.Label
        Me.lblPerQty3 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtSalesMan2 = New CybeVia.KPListBox
        Me.txtCommMode2 = New CybeVia.KPListDefault
        Me.txtTaxAppliedOn2 = New CybeVia.KPListDefault
        Me.txtComm2 = New CybeVia.KPTextBox
        Me.lblCommApplied2 = New System.Windows.Forms.Label
        Me.cmdTabBack2 = New System.Windows.Forms.Button
        Me.txtSpcSalesman2 = New CybeVia.KPTextBox
        Me.lblAppliedOn2 = New System.Windows.Forms.Label
        Me.cmdTabNext2 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblName2 = New System.Windows.Forms.Label
        Me.lblMode2 = New System.Windows.Forms.Label
        Me.lblComm2 = New System.Windows.Forms.Label
        Me.lblPerQty2 = New System.Windows.Forms.Label
        Me.KpGroup2 = New CybeVia.KPGroup
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtCommMode1 = New CybeVia.KPListDefault
        Me.txtTaxAppliedOn1 = New CybeVia.KPListDefault
        Me.txtSalesMan1 = New CybeVia.KPListBox
        Me.lblMode1 = New System.Windows.Forms.Label
        Me.lblCommApplied1 = New System.Windows.Forms.Label
        Me.lblComm1 = New System.Windows.Forms.Label
        Me.txtComm1 = New CybeVia.KPTextBox
        Me.lblPerQty1 = New System.Windows.Forms.Label
        Me.lblAppliedOn = New System.Windows.Forms.Label
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.txtSpcSalesman1 = New CybeVia.KPTextBox
        Me.cmdTabNext1 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblName1 = New System.Windows.Forms.Label
        Me.lblName3 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txtComm3 = New CybeVia.KPTextBox
        Me.txtCommMode3 = New CybeVia.KPListDefault
        Me.txtSalesMan3 = New CybeVia.KPListBox
        Me.txtTaxAppliedOn3 = New CybeVia.KPListDefault
        Me.lblCommApplied3 = New System.Windows.Forms.Label
        Me.cmdTabBack3 = New System.Windows.Forms.Button
        Me.txtSpcSalesman3 = New CybeVia.KPTextBox
        Me.lblAppliedOn3 = New System.Windows.Forms.Label
        Me.cmdTabNext3 = New System.Windows.Forms.Button
        Me.KpGroup3 = New CybeVia.KPGroup
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblClose = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'lblComm3
        '
        Me.lblComm3.AutoSize = True
        Me.lblComm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComm3.Location = New System.Drawing.Point(24, 167)
        Me.lblComm3.Name = "lblComm3"
        Me.lblComm3.Size = New System.Drawing.Size(131, 16)
        Me.lblComm3.TabIndex = 15257
        Me.lblComm3.Text = "Commission Percent"
        '
        'lblPerQty3
        '
        Me.lblPerQty3.AutoSize = True
        Me.lblPerQty3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerQty3.Location = New System.Drawing.Point(337, 167)
        Me.lblPerQty3.Name = "lblPerQty3"
        Me.lblPerQty3.Size = New System.Drawing.Size(67, 16)
        Me.lblPerQty3.TabIndex = 15260
        Me.lblPerQty3.Text = "/Main Qty."
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtSalesMan2)
        Me.TabPage2.Controls.Add(Me.txtCommMode2)
        Me.TabPage2.Controls.Add(Me.txtTaxAppliedOn2)
        Me.TabPage2.Controls.Add(Me.txtComm2)
        Me.TabPage2.Controls.Add(Me.lblCommApplied2)
        Me.TabPage2.Controls.Add(Me.cmdTabBack2)
        Me.TabPage2.Controls.Add(Me.txtSpcSalesman2)
        Me.TabPage2.Controls.Add(Me.lblAppliedOn2)
        Me.TabPage2.Controls.Add(Me.cmdTabNext2)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.lblName2)
        Me.TabPage2.Controls.Add(Me.lblMode2)
        Me.TabPage2.Controls.Add(Me.lblComm2)
        Me.TabPage2.Controls.Add(Me.lblPerQty2)
        Me.TabPage2.Controls.Add(Me.KpGroup2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(488, 277)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtSalesMan2
        '
        Me.txtSalesMan2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSalesMan2.ListLoadType = CybeVia.ListLoadType.SalesMan
        Me.txtSalesMan2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSalesMan2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesMan2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesMan2.Location = New System.Drawing.Point(139, 51)
        Me.txtSalesMan2.Name = "txtSalesMan2"
        Me.txtSalesMan2.Size = New System.Drawing.Size(311, 27)
        Me.txtSalesMan2.TabIndex = 8
        Me.txtSalesMan2.TextControl = ""
        Me.txtSalesMan2.TextListHeight = 114
        Me.txtSalesMan2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesMan2.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtCommMode2
        '
        Me.txtCommMode2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCommMode2.Location = New System.Drawing.Point(188, 106)
        Me.txtCommMode2.Name = "txtCommMode2"
        Me.txtCommMode2.Size = New System.Drawing.Size(209, 23)
        Me.txtCommMode2.TabIndex = 9
        Me.txtCommMode2.TextControl = ""
        Me.txtCommMode2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCommMode2.TextListHeight = 114
        '
        'txtTaxAppliedOn2
        '
        Me.txtTaxAppliedOn2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxAppliedOn2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTaxAppliedOn2.Location = New System.Drawing.Point(188, 135)
        Me.txtTaxAppliedOn2.Name = "txtTaxAppliedOn2"
        Me.txtTaxAppliedOn2.Size = New System.Drawing.Size(151, 25)
        Me.txtTaxAppliedOn2.TabIndex = 10
        Me.txtTaxAppliedOn2.TextControl = ""
        Me.txtTaxAppliedOn2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTaxAppliedOn2.TextListHeight = 114
        '
        'txtComm2
        '
        Me.txtComm2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtComm2.Location = New System.Drawing.Point(188, 171)
        Me.txtComm2.Name = "txtComm2"
        Me.txtComm2.Size = New System.Drawing.Size(143, 22)
        Me.txtComm2.TabIndex = 11
        Me.txtComm2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtComm2.TextControl = ""
        Me.txtComm2.TextDecimalLen = 2
        Me.txtComm2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtComm2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtComm2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtComm2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtComm2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtComm2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtComm2.TextMaxLength = 0
        Me.txtComm2.TextPasswordChar = Nothing
        '
        'lblCommApplied2
        '
        Me.lblCommApplied2.AutoSize = True
        Me.lblCommApplied2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommApplied2.Location = New System.Drawing.Point(27, 142)
        Me.lblCommApplied2.Name = "lblCommApplied2"
        Me.lblCommApplied2.Size = New System.Drawing.Size(155, 16)
        Me.lblCommApplied2.TabIndex = 15267
        Me.lblCommApplied2.Text = "Commission Applied On "
        '
        'cmdTabBack2
        '
        Me.cmdTabBack2.Location = New System.Drawing.Point(18, 229)
        Me.cmdTabBack2.Name = "cmdTabBack2"
        Me.cmdTabBack2.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabBack2.TabIndex = 6
        Me.cmdTabBack2.Text = "<<= F1 - Back"
        Me.cmdTabBack2.UseVisualStyleBackColor = True
        '
        'txtSpcSalesman2
        '
        Me.txtSpcSalesman2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcSalesman2.Location = New System.Drawing.Point(139, 21)
        Me.txtSpcSalesman2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman2.Name = "txtSpcSalesman2"
        Me.txtSpcSalesman2.Size = New System.Drawing.Size(37, 28)
        Me.txtSpcSalesman2.TabIndex = 7
        Me.txtSpcSalesman2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcSalesman2.TextControl = "N"
        Me.txtSpcSalesman2.TextDecimalLen = 2
        Me.txtSpcSalesman2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSalesman2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcSalesman2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcSalesman2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSalesman2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSalesman2.TextMaxLength = 0
        Me.txtSpcSalesman2.TextPasswordChar = Nothing
        '
        'lblAppliedOn2
        '
        Me.lblAppliedOn2.AutoSize = True
        Me.lblAppliedOn2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppliedOn2.Location = New System.Drawing.Point(185, 196)
        Me.lblAppliedOn2.Name = "lblAppliedOn2"
        Me.lblAppliedOn2.Size = New System.Drawing.Size(201, 16)
        Me.lblAppliedOn2.TabIndex = 15261
        Me.lblAppliedOn2.Text = "Applied on (Tax Include Amount)"
        '
        'cmdTabNext2
        '
        Me.cmdTabNext2.Location = New System.Drawing.Point(389, 229)
        Me.cmdTabNext2.Name = "cmdTabNext2"
        Me.cmdTabNext2.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabNext2.TabIndex = 12
        Me.cmdTabNext2.Text = "Next - F2 =>>"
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
        'lblComm2
        '
        Me.lblComm2.AutoSize = True
        Me.lblComm2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComm2.Location = New System.Drawing.Point(27, 170)
        Me.lblComm2.Name = "lblComm2"
        Me.lblComm2.Size = New System.Drawing.Size(131, 16)
        Me.lblComm2.TabIndex = 15257
        Me.lblComm2.Text = "Commission Percent"
        '
        'lblPerQty2
        '
        Me.lblPerQty2.AutoSize = True
        Me.lblPerQty2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerQty2.Location = New System.Drawing.Point(337, 171)
        Me.lblPerQty2.Name = "lblPerQty2"
        Me.lblPerQty2.Size = New System.Drawing.Size(67, 16)
        Me.lblPerQty2.TabIndex = 15260
        Me.lblPerQty2.Text = "/Main Qty."
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(18, 84)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(438, 139)
        Me.KpGroup2.TabIndex = 15259
        Me.KpGroup2.TextControl = "Commision Details"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtCommMode1)
        Me.TabPage1.Controls.Add(Me.txtTaxAppliedOn1)
        Me.TabPage1.Controls.Add(Me.txtSalesMan1)
        Me.TabPage1.Controls.Add(Me.lblMode1)
        Me.TabPage1.Controls.Add(Me.lblCommApplied1)
        Me.TabPage1.Controls.Add(Me.lblComm1)
        Me.TabPage1.Controls.Add(Me.txtComm1)
        Me.TabPage1.Controls.Add(Me.lblPerQty1)
        Me.TabPage1.Controls.Add(Me.lblAppliedOn)
        Me.TabPage1.Controls.Add(Me.KpGroup1)
        Me.TabPage1.Controls.Add(Me.txtSpcSalesman1)
        Me.TabPage1.Controls.Add(Me.cmdTabNext1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lblName1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(488, 277)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtCommMode1
        '
        Me.txtCommMode1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCommMode1.Location = New System.Drawing.Point(185, 111)
        Me.txtCommMode1.Name = "txtCommMode1"
        Me.txtCommMode1.Size = New System.Drawing.Size(209, 23)
        Me.txtCommMode1.TabIndex = 2
        Me.txtCommMode1.TextControl = ""
        Me.txtCommMode1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCommMode1.TextListHeight = 114
        '
        'txtTaxAppliedOn1
        '
        Me.txtTaxAppliedOn1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxAppliedOn1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTaxAppliedOn1.Location = New System.Drawing.Point(185, 140)
        Me.txtTaxAppliedOn1.Name = "txtTaxAppliedOn1"
        Me.txtTaxAppliedOn1.Size = New System.Drawing.Size(151, 25)
        Me.txtTaxAppliedOn1.TabIndex = 3
        Me.txtTaxAppliedOn1.TextControl = ""
        Me.txtTaxAppliedOn1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTaxAppliedOn1.TextListHeight = 114
        '
        'txtSalesMan1
        '
        Me.txtSalesMan1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSalesMan1.ListLoadType = CybeVia.ListLoadType.SalesMan
        Me.txtSalesMan1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSalesMan1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesMan1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesMan1.Location = New System.Drawing.Point(139, 56)
        Me.txtSalesMan1.Name = "txtSalesMan1"
        Me.txtSalesMan1.Size = New System.Drawing.Size(311, 27)
        Me.txtSalesMan1.TabIndex = 1
        Me.txtSalesMan1.TextControl = ""
        Me.txtSalesMan1.TextListHeight = 114
        Me.txtSalesMan1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesMan1.TextListValid = CybeVia.TextListValid.ValidTrue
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
        'lblCommApplied1
        '
        Me.lblCommApplied1.AutoSize = True
        Me.lblCommApplied1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommApplied1.Location = New System.Drawing.Point(24, 147)
        Me.lblCommApplied1.Name = "lblCommApplied1"
        Me.lblCommApplied1.Size = New System.Drawing.Size(155, 16)
        Me.lblCommApplied1.TabIndex = 15265
        Me.lblCommApplied1.Text = "Commission Applied On "
        '
        'lblComm1
        '
        Me.lblComm1.AutoSize = True
        Me.lblComm1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComm1.Location = New System.Drawing.Point(24, 180)
        Me.lblComm1.Name = "lblComm1"
        Me.lblComm1.Size = New System.Drawing.Size(131, 16)
        Me.lblComm1.TabIndex = 15244
        Me.lblComm1.Text = "Commission Percent"
        '
        'txtComm1
        '
        Me.txtComm1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtComm1.Location = New System.Drawing.Point(185, 174)
        Me.txtComm1.Name = "txtComm1"
        Me.txtComm1.Size = New System.Drawing.Size(143, 22)
        Me.txtComm1.TabIndex = 4
        Me.txtComm1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtComm1.TextControl = ""
        Me.txtComm1.TextDecimalLen = 2
        Me.txtComm1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtComm1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtComm1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtComm1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtComm1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtComm1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtComm1.TextMaxLength = 0
        Me.txtComm1.TextPasswordChar = Nothing
        '
        'lblPerQty1
        '
        Me.lblPerQty1.AutoSize = True
        Me.lblPerQty1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerQty1.Location = New System.Drawing.Point(334, 177)
        Me.lblPerQty1.Name = "lblPerQty1"
        Me.lblPerQty1.Size = New System.Drawing.Size(67, 16)
        Me.lblPerQty1.TabIndex = 15247
        Me.lblPerQty1.Text = "/Main Qty."
        '
        'lblAppliedOn
        '
        Me.lblAppliedOn.AutoSize = True
        Me.lblAppliedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppliedOn.Location = New System.Drawing.Point(182, 202)
        Me.lblAppliedOn.Name = "lblAppliedOn"
        Me.lblAppliedOn.Size = New System.Drawing.Size(201, 16)
        Me.lblAppliedOn.TabIndex = 15248
        Me.lblAppliedOn.Text = "Applied on (Tax Include Amount)"
        '
        'KpGroup1
        '
        Me.KpGroup1.BackColor = System.Drawing.Color.Transparent
        Me.KpGroup1.Location = New System.Drawing.Point(15, 89)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(467, 153)
        Me.KpGroup1.TabIndex = 15246
        Me.KpGroup1.TextControl = "Commision Details"
        '
        'txtSpcSalesman1
        '
        Me.txtSpcSalesman1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcSalesman1.Location = New System.Drawing.Point(139, 21)
        Me.txtSpcSalesman1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman1.Name = "txtSpcSalesman1"
        Me.txtSpcSalesman1.Size = New System.Drawing.Size(37, 28)
        Me.txtSpcSalesman1.TabIndex = 0
        Me.txtSpcSalesman1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcSalesman1.TextControl = "N"
        Me.txtSpcSalesman1.TextDecimalLen = 2
        Me.txtSpcSalesman1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSalesman1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcSalesman1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcSalesman1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSalesman1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSalesman1.TextMaxLength = 0
        Me.txtSpcSalesman1.TextPasswordChar = Nothing
        '
        'cmdTabNext1
        '
        Me.cmdTabNext1.Location = New System.Drawing.Point(389, 248)
        Me.cmdTabNext1.Name = "cmdTabNext1"
        Me.cmdTabNext1.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabNext1.TabIndex = 5
        Me.cmdTabNext1.Text = "Next - F2 =>>"
        Me.cmdTabNext1.UseVisualStyleBackColor = True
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
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtComm3)
        Me.TabPage3.Controls.Add(Me.txtCommMode3)
        Me.TabPage3.Controls.Add(Me.txtSalesMan3)
        Me.TabPage3.Controls.Add(Me.txtTaxAppliedOn3)
        Me.TabPage3.Controls.Add(Me.lblCommApplied3)
        Me.TabPage3.Controls.Add(Me.cmdTabBack3)
        Me.TabPage3.Controls.Add(Me.txtSpcSalesman3)
        Me.TabPage3.Controls.Add(Me.lblAppliedOn3)
        Me.TabPage3.Controls.Add(Me.cmdTabNext3)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.lblName3)
        Me.TabPage3.Controls.Add(Me.lblMode3)
        Me.TabPage3.Controls.Add(Me.lblComm3)
        Me.TabPage3.Controls.Add(Me.lblPerQty3)
        Me.TabPage3.Controls.Add(Me.KpGroup3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(488, 277)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtComm3
        '
        Me.txtComm3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtComm3.Location = New System.Drawing.Point(185, 167)
        Me.txtComm3.Name = "txtComm3"
        Me.txtComm3.Size = New System.Drawing.Size(143, 22)
        Me.txtComm3.TabIndex = 18
        Me.txtComm3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtComm3.TextControl = ""
        Me.txtComm3.TextDecimalLen = 2
        Me.txtComm3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtComm3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtComm3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtComm3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtComm3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtComm3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtComm3.TextMaxLength = 0
        Me.txtComm3.TextPasswordChar = Nothing
        '
        'txtCommMode3
        '
        Me.txtCommMode3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCommMode3.Location = New System.Drawing.Point(185, 107)
        Me.txtCommMode3.Name = "txtCommMode3"
        Me.txtCommMode3.Size = New System.Drawing.Size(209, 23)
        Me.txtCommMode3.TabIndex = 16
        Me.txtCommMode3.TextControl = ""
        Me.txtCommMode3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCommMode3.TextListHeight = 114
        '
        'txtSalesMan3
        '
        Me.txtSalesMan3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSalesMan3.ListLoadType = CybeVia.ListLoadType.SalesMan
        Me.txtSalesMan3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSalesMan3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesMan3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesMan3.Location = New System.Drawing.Point(139, 52)
        Me.txtSalesMan3.Name = "txtSalesMan3"
        Me.txtSalesMan3.Size = New System.Drawing.Size(311, 27)
        Me.txtSalesMan3.TabIndex = 15
        Me.txtSalesMan3.TextControl = ""
        Me.txtSalesMan3.TextListHeight = 114
        Me.txtSalesMan3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesMan3.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTaxAppliedOn3
        '
        Me.txtTaxAppliedOn3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxAppliedOn3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTaxAppliedOn3.Location = New System.Drawing.Point(185, 136)
        Me.txtTaxAppliedOn3.Name = "txtTaxAppliedOn3"
        Me.txtTaxAppliedOn3.Size = New System.Drawing.Size(151, 25)
        Me.txtTaxAppliedOn3.TabIndex = 17
        Me.txtTaxAppliedOn3.TextControl = ""
        Me.txtTaxAppliedOn3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTaxAppliedOn3.TextListHeight = 114
        '
        'lblCommApplied3
        '
        Me.lblCommApplied3.AutoSize = True
        Me.lblCommApplied3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommApplied3.Location = New System.Drawing.Point(24, 143)
        Me.lblCommApplied3.Name = "lblCommApplied3"
        Me.lblCommApplied3.Size = New System.Drawing.Size(155, 16)
        Me.lblCommApplied3.TabIndex = 15263
        Me.lblCommApplied3.Text = "Commission Applied On "
        '
        'cmdTabBack3
        '
        Me.cmdTabBack3.Location = New System.Drawing.Point(15, 227)
        Me.cmdTabBack3.Name = "cmdTabBack3"
        Me.cmdTabBack3.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabBack3.TabIndex = 13
        Me.cmdTabBack3.Text = "<<= F1 - Back"
        Me.cmdTabBack3.UseVisualStyleBackColor = True
        '
        'txtSpcSalesman3
        '
        Me.txtSpcSalesman3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcSalesman3.Location = New System.Drawing.Point(139, 21)
        Me.txtSpcSalesman3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman3.Name = "txtSpcSalesman3"
        Me.txtSpcSalesman3.Size = New System.Drawing.Size(37, 28)
        Me.txtSpcSalesman3.TabIndex = 14
        Me.txtSpcSalesman3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcSalesman3.TextControl = "N"
        Me.txtSpcSalesman3.TextDecimalLen = 2
        Me.txtSpcSalesman3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSalesman3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcSalesman3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcSalesman3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSalesman3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSalesman3.TextMaxLength = 0
        Me.txtSpcSalesman3.TextPasswordChar = Nothing
        '
        'lblAppliedOn3
        '
        Me.lblAppliedOn3.AutoSize = True
        Me.lblAppliedOn3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppliedOn3.Location = New System.Drawing.Point(167, 192)
        Me.lblAppliedOn3.Name = "lblAppliedOn3"
        Me.lblAppliedOn3.Size = New System.Drawing.Size(201, 16)
        Me.lblAppliedOn3.TabIndex = 15261
        Me.lblAppliedOn3.Text = "Applied on (Tax Include Amount)"
        '
        'cmdTabNext3
        '
        Me.cmdTabNext3.Location = New System.Drawing.Point(382, 227)
        Me.cmdTabNext3.Name = "cmdTabNext3"
        Me.cmdTabNext3.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabNext3.TabIndex = 19
        Me.cmdTabNext3.Text = "Next - F2 =>>"
        Me.cmdTabNext3.UseVisualStyleBackColor = True
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(15, 85)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(438, 136)
        Me.KpGroup3.TabIndex = 15259
        Me.KpGroup3.TextControl = "Commision Details"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(283, 347)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 21
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(184, 348)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 20
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(532, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15246
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(15, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(496, 303)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(426, 19)
        Me.lblTitle.TabIndex = 15247
        Me.lblTitle.Text = "Salesman Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(553, 22)
        Me.lblp.TabIndex = 15245
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(553, 393)
        Me.PictureBox1.TabIndex = 15248
        Me.PictureBox1.TabStop = False
        '
        'frmItemSaleman
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(553, 393)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItemSaleman"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAccountSaleman"
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblMode3 As System.Windows.Forms.Label
    Friend WithEvents lblComm3 As System.Windows.Forms.Label
    Friend WithEvents lblPerQty3 As System.Windows.Forms.Label
    Friend WithEvents txtSalesMan1 As CybeVia.KPListBox
    Friend WithEvents txtCommMode1 As CybeVia.KPListDefault
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtSalesMan2 As CybeVia.KPListBox
    Friend WithEvents txtCommMode2 As CybeVia.KPListDefault
    Friend WithEvents txtComm2 As CybeVia.KPTextBox
    Friend WithEvents cmdTabNext2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblName2 As System.Windows.Forms.Label
    Friend WithEvents lblMode2 As System.Windows.Forms.Label
    Friend WithEvents lblComm2 As System.Windows.Forms.Label
    Friend WithEvents lblPerQty2 As System.Windows.Forms.Label
    Friend WithEvents txtSpcSalesman2 As CybeVia.KPTextBox
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents txtComm1 As CybeVia.KPTextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmdTabNext1 As System.Windows.Forms.Button
    Friend WithEvents txtSpcSalesman1 As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblName1 As System.Windows.Forms.Label
    Friend WithEvents lblMode1 As System.Windows.Forms.Label
    Friend WithEvents lblComm1 As System.Windows.Forms.Label
    Friend WithEvents lblPerQty1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtSalesMan3 As CybeVia.KPListBox
    Friend WithEvents txtCommMode3 As CybeVia.KPListDefault
    Friend WithEvents txtComm3 As CybeVia.KPTextBox
    Friend WithEvents lblName3 As System.Windows.Forms.Label
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents cmdTabNext3 As System.Windows.Forms.Button
    Friend WithEvents txtSpcSalesman3 As CybeVia.KPTextBox
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblAppliedOn As System.Windows.Forms.Label
    Friend WithEvents lblAppliedOn2 As System.Windows.Forms.Label
    Friend WithEvents lblAppliedOn3 As System.Windows.Forms.Label
    Friend WithEvents cmdTabBack2 As System.Windows.Forms.Button
    Friend WithEvents cmdTabBack3 As System.Windows.Forms.Button
    Friend WithEvents txtTaxAppliedOn2 As CybeVia.KPListDefault
    Friend WithEvents lblCommApplied2 As System.Windows.Forms.Label
    Friend WithEvents txtTaxAppliedOn1 As CybeVia.KPListDefault
    Friend WithEvents lblCommApplied1 As System.Windows.Forms.Label
    Friend WithEvents txtTaxAppliedOn3 As CybeVia.KPListDefault
    Friend WithEvents lblCommApplied3 As System.Windows.Forms.Label
End Class
