<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGSTAdjustment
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
        Me.TAmt4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lateigst = New CybeVia.KPTextBox()
        Me.latesgst = New CybeVia.KPTextBox()
        Me.latecgsst = New CybeVia.KPTextBox()
        Me.penigst = New CybeVia.KPTextBox()
        Me.pensgst = New CybeVia.KPTextBox()
        Me.pencgst = New CybeVia.KPTextBox()
        Me.intigst = New CybeVia.KPTextBox()
        Me.intsgst = New CybeVia.KPTextBox()
        Me.intcgst = New CybeVia.KPTextBox()
        Me.txtIgst = New CybeVia.KPTextBox()
        Me.txtSgst = New CybeVia.KPTextBox()
        Me.txtCGST = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TAmt6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtGSTType = New CybeVia.KPListDefault()
        Me.txtInputAdj = New CybeVia.KPListDefault()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(276, 307)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 23)
        Me.cmdQuit.TabIndex = 17
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(180, 307)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'TAmt4
        '
        Me.TAmt4.AutoSize = True
        Me.TAmt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt4.Location = New System.Drawing.Point(10, 83)
        Me.TAmt4.Name = "TAmt4"
        Me.TAmt4.Size = New System.Drawing.Size(85, 15)
        Me.TAmt4.TabIndex = 15346
        Me.TAmt4.Text = "Period Ending"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 15)
        Me.Label1.TabIndex = 15345
        Me.Label1.Text = "GST Adjustment Type"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(769, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15343
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.KpTextBox1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lateigst)
        Me.GroupBox1.Controls.Add(Me.latesgst)
        Me.GroupBox1.Controls.Add(Me.latecgsst)
        Me.GroupBox1.Controls.Add(Me.penigst)
        Me.GroupBox1.Controls.Add(Me.pensgst)
        Me.GroupBox1.Controls.Add(Me.pencgst)
        Me.GroupBox1.Controls.Add(Me.intigst)
        Me.GroupBox1.Controls.Add(Me.intsgst)
        Me.GroupBox1.Controls.Add(Me.intcgst)
        Me.GroupBox1.Controls.Add(Me.txtIgst)
        Me.GroupBox1.Controls.Add(Me.txtSgst)
        Me.GroupBox1.Controls.Add(Me.txtCGST)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TAmt6)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 115)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 176)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GST Payment Details"
        Me.GroupBox1.Visible = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(88, 147)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(457, 22)
        Me.KpTextBox1.TabIndex = 16
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 25
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 151)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 15)
        Me.Label11.TabIndex = 15376
        Me.Label11.Text = "Description"
        '
        'lateigst
        '
        Me.lateigst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.lateigst.Location = New System.Drawing.Point(335, 120)
        Me.lateigst.Name = "lateigst"
        Me.lateigst.Size = New System.Drawing.Size(114, 22)
        Me.lateigst.TabIndex = 15
        Me.lateigst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.lateigst.TextControl = "0.00"
        Me.lateigst.TextDecimalLen = 2
        Me.lateigst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.lateigst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.lateigst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.lateigst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.lateigst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.lateigst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.lateigst.TextMaxLength = 25
        Me.lateigst.TextPasswordChar = Nothing
        '
        'latesgst
        '
        Me.latesgst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.latesgst.Location = New System.Drawing.Point(212, 120)
        Me.latesgst.Name = "latesgst"
        Me.latesgst.Size = New System.Drawing.Size(114, 22)
        Me.latesgst.TabIndex = 14
        Me.latesgst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.latesgst.TextControl = "0.00"
        Me.latesgst.TextDecimalLen = 2
        Me.latesgst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.latesgst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.latesgst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.latesgst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.latesgst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.latesgst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.latesgst.TextMaxLength = 25
        Me.latesgst.TextPasswordChar = Nothing
        '
        'latecgsst
        '
        Me.latecgsst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.latecgsst.Location = New System.Drawing.Point(90, 120)
        Me.latecgsst.Name = "latecgsst"
        Me.latecgsst.Size = New System.Drawing.Size(114, 22)
        Me.latecgsst.TabIndex = 13
        Me.latecgsst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.latecgsst.TextControl = "0.00"
        Me.latecgsst.TextDecimalLen = 2
        Me.latecgsst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.latecgsst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.latecgsst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.latecgsst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.latecgsst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.latecgsst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.latecgsst.TextMaxLength = 25
        Me.latecgsst.TextPasswordChar = Nothing
        '
        'penigst
        '
        Me.penigst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.penigst.Location = New System.Drawing.Point(335, 93)
        Me.penigst.Name = "penigst"
        Me.penigst.Size = New System.Drawing.Size(114, 22)
        Me.penigst.TabIndex = 12
        Me.penigst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.penigst.TextControl = "0.00"
        Me.penigst.TextDecimalLen = 2
        Me.penigst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.penigst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.penigst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.penigst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.penigst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.penigst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.penigst.TextMaxLength = 25
        Me.penigst.TextPasswordChar = Nothing
        '
        'pensgst
        '
        Me.pensgst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.pensgst.Location = New System.Drawing.Point(212, 93)
        Me.pensgst.Name = "pensgst"
        Me.pensgst.Size = New System.Drawing.Size(114, 22)
        Me.pensgst.TabIndex = 11
        Me.pensgst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.pensgst.TextControl = "0.00"
        Me.pensgst.TextDecimalLen = 2
        Me.pensgst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.pensgst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.pensgst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.pensgst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.pensgst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.pensgst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.pensgst.TextMaxLength = 25
        Me.pensgst.TextPasswordChar = Nothing
        '
        'pencgst
        '
        Me.pencgst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.pencgst.Location = New System.Drawing.Point(90, 93)
        Me.pencgst.Name = "pencgst"
        Me.pencgst.Size = New System.Drawing.Size(114, 22)
        Me.pencgst.TabIndex = 10
        Me.pencgst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.pencgst.TextControl = "0.00"
        Me.pencgst.TextDecimalLen = 2
        Me.pencgst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.pencgst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.pencgst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.pencgst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.pencgst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.pencgst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.pencgst.TextMaxLength = 25
        Me.pencgst.TextPasswordChar = Nothing
        '
        'intigst
        '
        Me.intigst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.intigst.Location = New System.Drawing.Point(335, 66)
        Me.intigst.Name = "intigst"
        Me.intigst.Size = New System.Drawing.Size(114, 22)
        Me.intigst.TabIndex = 9
        Me.intigst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.intigst.TextControl = "0.00"
        Me.intigst.TextDecimalLen = 2
        Me.intigst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.intigst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.intigst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.intigst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.intigst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.intigst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.intigst.TextMaxLength = 25
        Me.intigst.TextPasswordChar = Nothing
        '
        'intsgst
        '
        Me.intsgst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.intsgst.Location = New System.Drawing.Point(212, 66)
        Me.intsgst.Name = "intsgst"
        Me.intsgst.Size = New System.Drawing.Size(114, 22)
        Me.intsgst.TabIndex = 8
        Me.intsgst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.intsgst.TextControl = "0.00"
        Me.intsgst.TextDecimalLen = 2
        Me.intsgst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.intsgst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.intsgst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.intsgst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.intsgst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.intsgst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.intsgst.TextMaxLength = 25
        Me.intsgst.TextPasswordChar = Nothing
        '
        'intcgst
        '
        Me.intcgst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.intcgst.Location = New System.Drawing.Point(90, 66)
        Me.intcgst.Name = "intcgst"
        Me.intcgst.Size = New System.Drawing.Size(114, 22)
        Me.intcgst.TabIndex = 7
        Me.intcgst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.intcgst.TextControl = "0.00"
        Me.intcgst.TextDecimalLen = 2
        Me.intcgst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.intcgst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.intcgst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.intcgst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.intcgst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.intcgst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.intcgst.TextMaxLength = 25
        Me.intcgst.TextPasswordChar = Nothing
        '
        'txtIgst
        '
        Me.txtIgst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIgst.Location = New System.Drawing.Point(335, 38)
        Me.txtIgst.Name = "txtIgst"
        Me.txtIgst.Size = New System.Drawing.Size(114, 22)
        Me.txtIgst.TabIndex = 6
        Me.txtIgst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIgst.TextControl = "0.00"
        Me.txtIgst.TextDecimalLen = 2
        Me.txtIgst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIgst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIgst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIgst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIgst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtIgst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIgst.TextMaxLength = 25
        Me.txtIgst.TextPasswordChar = Nothing
        '
        'txtSgst
        '
        Me.txtSgst.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSgst.Location = New System.Drawing.Point(212, 38)
        Me.txtSgst.Name = "txtSgst"
        Me.txtSgst.Size = New System.Drawing.Size(114, 22)
        Me.txtSgst.TabIndex = 5
        Me.txtSgst.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSgst.TextControl = "0.00"
        Me.txtSgst.TextDecimalLen = 2
        Me.txtSgst.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSgst.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSgst.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSgst.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSgst.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSgst.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSgst.TextMaxLength = 25
        Me.txtSgst.TextPasswordChar = Nothing
        '
        'txtCGST
        '
        Me.txtCGST.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGST.Location = New System.Drawing.Point(90, 38)
        Me.txtCGST.Name = "txtCGST"
        Me.txtCGST.Size = New System.Drawing.Size(114, 22)
        Me.txtCGST.TabIndex = 4
        Me.txtCGST.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGST.TextControl = "0.00"
        Me.txtCGST.TextDecimalLen = 2
        Me.txtCGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGST.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGST.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGST.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGST.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCGST.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGST.TextMaxLength = 25
        Me.txtCGST.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(337, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 15)
        Me.Label9.TabIndex = 15374
        Me.Label9.Text = "IGST"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(214, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 15)
        Me.Label8.TabIndex = 15373
        Me.Label8.Text = "SGST"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(92, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 15)
        Me.Label7.TabIndex = 15372
        Me.Label7.Text = "CGST"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 15)
        Me.Label6.TabIndex = 15371
        Me.Label6.Text = "Late Fee"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 15)
        Me.Label5.TabIndex = 15370
        Me.Label5.Text = "Penality"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 15)
        Me.Label2.TabIndex = 15369
        Me.Label2.Text = "Interest"
        '
        'TAmt6
        '
        Me.TAmt6.AutoSize = True
        Me.TAmt6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt6.Location = New System.Drawing.Point(10, 42)
        Me.TAmt6.Name = "TAmt6"
        Me.TAmt6.Size = New System.Drawing.Size(51, 15)
        Me.TAmt6.TabIndex = 15368
        Me.TAmt6.Text = "Tax Amt"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(127, 15)
        Me.Label10.TabIndex = 15356
        Me.Label10.Text = "Input Adjustment Type"
        '
        'txtGSTType
        '
        Me.txtGSTType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGSTType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGSTType.Location = New System.Drawing.Point(166, 26)
        Me.txtGSTType.Name = "txtGSTType"
        Me.txtGSTType.Size = New System.Drawing.Size(392, 22)
        Me.txtGSTType.TabIndex = 0
        Me.txtGSTType.Tag = ""
        Me.txtGSTType.TextControl = "Cross Adjustment (IGST<->CGST/SGST)"
        Me.txtGSTType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGSTType.TextListHeight = 114
        '
        'txtInputAdj
        '
        Me.txtInputAdj.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInputAdj.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtInputAdj.Location = New System.Drawing.Point(166, 53)
        Me.txtInputAdj.Name = "txtInputAdj"
        Me.txtInputAdj.Size = New System.Drawing.Size(392, 22)
        Me.txtInputAdj.TabIndex = 1
        Me.txtInputAdj.Tag = ""
        Me.txtInputAdj.TextControl = "Any Other"
        Me.txtInputAdj.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtInputAdj.TextListHeight = 114
        Me.txtInputAdj.Visible = False
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(166, 80)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(165, 22)
        Me.txtDate.TabIndex = 2
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "04-01-2018"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(573, 356)
        Me.PictureBox1.TabIndex = 15386
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(573, 21)
        Me.lblp.TabIndex = 15389
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 335)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(573, 21)
        Me.PictureBottom.TabIndex = 15391
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 336)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(566, 19)
        Me.lblBottom.TabIndex = 15395
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(551, 1)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 18)
        Me.Label12.TabIndex = 15397
        Me.Label12.Text = "X"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(542, 19)
        Me.lblTitle.TabIndex = 15398
        Me.lblTitle.Text = "GST Adjustement Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmGSTAdjustment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(573, 356)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.txtGSTType)
        Me.Controls.Add(Me.txtInputAdj)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.TAmt4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmGSTAdjustment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmGSTAdjustment"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtGSTType As KPListDefault
    Friend WithEvents txtDate As KPTextBox
    Friend WithEvents TAmt4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lateigst As KPTextBox
    Friend WithEvents latesgst As KPTextBox
    Friend WithEvents latecgsst As KPTextBox
    Friend WithEvents penigst As KPTextBox
    Friend WithEvents pensgst As KPTextBox
    Friend WithEvents pencgst As KPTextBox
    Friend WithEvents intigst As KPTextBox
    Friend WithEvents intsgst As KPTextBox
    Friend WithEvents intcgst As KPTextBox
    Friend WithEvents txtIgst As KPTextBox
    Friend WithEvents txtSgst As KPTextBox
    Friend WithEvents txtCGST As KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TAmt6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtInputAdj As KPListDefault
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
