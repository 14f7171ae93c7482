<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigParamBCN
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
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtParaBatchType = New CybeVia.KPListDefault()
        Me.txtModeBarcode = New CybeVia.KPListDefault()
        Me.txtPrefix = New CybeVia.KPTextBox()
        Me.txtLength = New CybeVia.KPTextBox()
        Me.txtBarcodeFormat = New CybeVia.KPListDefault()
        Me.txtUniqueBCN = New CybeVia.KPTextBox()
        Me.txtDuplicate = New CybeVia.KPTextBox()
        Me.txtImageBarcode = New CybeVia.KPTextBox()
        Me.txtImagePath = New CybeVia.KPTextBox()
        Me.txtMaintainManufacture = New CybeVia.KPTextBox()
        Me.txtManuFormat = New CybeVia.KPListDefault()
        Me.txtMaintainExpiryDate = New CybeVia.KPTextBox()
        Me.txtExpiryFormat = New CybeVia.KPListDefault()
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
        Me.PictureBox1.Size = New System.Drawing.Size(648, 364)
        Me.PictureBox1.TabIndex = 15385
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(648, 21)
        Me.lblp.TabIndex = 15390
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 343)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(648, 21)
        Me.PictureBottom.TabIndex = 15393
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(12, 344)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(616, 19)
        Me.lblBottom.TabIndex = 15394
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(625, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15395
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(580, 17)
        Me.lblTitle.TabIndex = 15396
        Me.lblTitle.Text = "Parameter Wise Detail Options"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(205, 16)
        Me.Label10.TabIndex = 15415
        Me.Label10.Text = "Mode of Barcode No. Generation"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(201, 16)
        Me.Label3.TabIndex = 15418
        Me.Label3.Text = "Length Of Barcode (In Character)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(337, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 16)
        Me.Label5.TabIndex = 15419
        Me.Label5.Text = "(Min. 5)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 133)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 16)
        Me.Label6.TabIndex = 15420
        Me.Label6.Text = "Barcode Number Format"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(275, 16)
        Me.Label7.TabIndex = 15421
        Me.Label7.Text = "Unique Barcode No. Generate For Each Qty. "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 185)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(182, 16)
        Me.Label8.TabIndex = 15422
        Me.Label8.Text = "Allow Duplicate Barcode No. "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(10, 265)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 16)
        Me.Label9.TabIndex = 15423
        Me.Label9.Text = "Image of Barcode No"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(280, 316)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(550, 261)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Path"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.TabIndex = 15416
        Me.Label1.Text = "Prefix "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 211)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(213, 16)
        Me.Label2.TabIndex = 15435
        Me.Label2.Text = "Maintain Batch Manufacturing Date"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 238)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(167, 16)
        Me.Label11.TabIndex = 15437
        Me.Label11.Text = "Maintain Batch Expiry Date"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(156, 16)
        Me.Label12.TabIndex = 15439
        Me.Label12.Text = "Select Type Batch / UBC"
        '
        'txtParaBatchType
        '
        Me.txtParaBatchType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaBatchType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParaBatchType.Location = New System.Drawing.Point(294, 25)
        Me.txtParaBatchType.Name = "txtParaBatchType"
        Me.txtParaBatchType.Size = New System.Drawing.Size(209, 22)
        Me.txtParaBatchType.TabIndex = 0
        Me.txtParaBatchType.TextControl = ""
        Me.txtParaBatchType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtParaBatchType.TextListHeight = 114
        '
        'txtModeBarcode
        '
        Me.txtModeBarcode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModeBarcode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtModeBarcode.Location = New System.Drawing.Point(294, 52)
        Me.txtModeBarcode.Name = "txtModeBarcode"
        Me.txtModeBarcode.Size = New System.Drawing.Size(209, 22)
        Me.txtModeBarcode.TabIndex = 1
        Me.txtModeBarcode.TextControl = ""
        Me.txtModeBarcode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtModeBarcode.TextListHeight = 114
        '
        'txtPrefix
        '
        Me.txtPrefix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrefix.Location = New System.Drawing.Point(295, 79)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(143, 22)
        Me.txtPrefix.TabIndex = 2
        Me.txtPrefix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrefix.TextControl = ""
        Me.txtPrefix.TextDecimalLen = 2
        Me.txtPrefix.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPrefix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrefix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrefix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrefix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrefix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrefix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrefix.TextMaxLength = 0
        Me.txtPrefix.TextPasswordChar = Nothing
        '
        'txtLength
        '
        Me.txtLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLength.Location = New System.Drawing.Point(295, 105)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(41, 22)
        Me.txtLength.TabIndex = 3
        Me.txtLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLength.TextControl = "6"
        Me.txtLength.TextDecimalLen = 2
        Me.txtLength.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLength.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLength.TextMaxLength = 0
        Me.txtLength.TextPasswordChar = Nothing
        '
        'txtBarcodeFormat
        '
        Me.txtBarcodeFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarcodeFormat.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBarcodeFormat.Location = New System.Drawing.Point(295, 130)
        Me.txtBarcodeFormat.Name = "txtBarcodeFormat"
        Me.txtBarcodeFormat.Size = New System.Drawing.Size(209, 22)
        Me.txtBarcodeFormat.TabIndex = 4
        Me.txtBarcodeFormat.TextControl = ""
        Me.txtBarcodeFormat.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBarcodeFormat.TextListHeight = 114
        '
        'txtUniqueBCN
        '
        Me.txtUniqueBCN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUniqueBCN.Location = New System.Drawing.Point(295, 156)
        Me.txtUniqueBCN.Name = "txtUniqueBCN"
        Me.txtUniqueBCN.Size = New System.Drawing.Size(22, 22)
        Me.txtUniqueBCN.TabIndex = 5
        Me.txtUniqueBCN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUniqueBCN.TextControl = "N"
        Me.txtUniqueBCN.TextDecimalLen = 2
        Me.txtUniqueBCN.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtUniqueBCN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUniqueBCN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUniqueBCN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUniqueBCN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUniqueBCN.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtUniqueBCN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUniqueBCN.TextMaxLength = 0
        Me.txtUniqueBCN.TextPasswordChar = Nothing
        '
        'txtDuplicate
        '
        Me.txtDuplicate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDuplicate.Location = New System.Drawing.Point(295, 182)
        Me.txtDuplicate.Name = "txtDuplicate"
        Me.txtDuplicate.Size = New System.Drawing.Size(22, 22)
        Me.txtDuplicate.TabIndex = 6
        Me.txtDuplicate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDuplicate.TextControl = "N"
        Me.txtDuplicate.TextDecimalLen = 2
        Me.txtDuplicate.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtDuplicate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDuplicate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDuplicate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDuplicate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDuplicate.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDuplicate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDuplicate.TextMaxLength = 0
        Me.txtDuplicate.TextPasswordChar = Nothing
        '
        'txtImageBarcode
        '
        Me.txtImageBarcode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtImageBarcode.Location = New System.Drawing.Point(295, 262)
        Me.txtImageBarcode.Name = "txtImageBarcode"
        Me.txtImageBarcode.Size = New System.Drawing.Size(22, 22)
        Me.txtImageBarcode.TabIndex = 11
        Me.txtImageBarcode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtImageBarcode.TextControl = "N"
        Me.txtImageBarcode.TextDecimalLen = 2
        Me.txtImageBarcode.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtImageBarcode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImageBarcode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImageBarcode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImageBarcode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtImageBarcode.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtImageBarcode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImageBarcode.TextMaxLength = 0
        Me.txtImageBarcode.TextPasswordChar = Nothing
        '
        'txtImagePath
        '
        Me.txtImagePath.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtImagePath.Location = New System.Drawing.Point(322, 262)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.Size = New System.Drawing.Size(219, 22)
        Me.txtImagePath.TabIndex = 15433
        Me.txtImagePath.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtImagePath.TextControl = ""
        Me.txtImagePath.TextDecimalLen = 2
        Me.txtImagePath.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtImagePath.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImagePath.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImagePath.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImagePath.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtImagePath.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImagePath.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImagePath.TextMaxLength = 0
        Me.txtImagePath.TextPasswordChar = Nothing
        Me.txtImagePath.Visible = False
        '
        'txtMaintainManufacture
        '
        Me.txtMaintainManufacture.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintainManufacture.Location = New System.Drawing.Point(295, 208)
        Me.txtMaintainManufacture.Name = "txtMaintainManufacture"
        Me.txtMaintainManufacture.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintainManufacture.TabIndex = 7
        Me.txtMaintainManufacture.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintainManufacture.TextControl = "N"
        Me.txtMaintainManufacture.TextDecimalLen = 2
        Me.txtMaintainManufacture.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaintainManufacture.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainManufacture.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintainManufacture.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainManufacture.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintainManufacture.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainManufacture.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainManufacture.TextMaxLength = 0
        Me.txtMaintainManufacture.TextPasswordChar = Nothing
        '
        'txtManuFormat
        '
        Me.txtManuFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtManuFormat.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtManuFormat.Location = New System.Drawing.Point(323, 208)
        Me.txtManuFormat.Name = "txtManuFormat"
        Me.txtManuFormat.Size = New System.Drawing.Size(315, 22)
        Me.txtManuFormat.TabIndex = 8
        Me.txtManuFormat.TextControl = ""
        Me.txtManuFormat.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtManuFormat.TextListHeight = 114
        Me.txtManuFormat.Visible = False
        '
        'txtMaintainExpiryDate
        '
        Me.txtMaintainExpiryDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintainExpiryDate.Location = New System.Drawing.Point(295, 235)
        Me.txtMaintainExpiryDate.Name = "txtMaintainExpiryDate"
        Me.txtMaintainExpiryDate.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintainExpiryDate.TabIndex = 9
        Me.txtMaintainExpiryDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintainExpiryDate.TextControl = "N"
        Me.txtMaintainExpiryDate.TextDecimalLen = 2
        Me.txtMaintainExpiryDate.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaintainExpiryDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainExpiryDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintainExpiryDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainExpiryDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintainExpiryDate.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainExpiryDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainExpiryDate.TextMaxLength = 0
        Me.txtMaintainExpiryDate.TextPasswordChar = Nothing
        '
        'txtExpiryFormat
        '
        Me.txtExpiryFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpiryFormat.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtExpiryFormat.Location = New System.Drawing.Point(323, 235)
        Me.txtExpiryFormat.Name = "txtExpiryFormat"
        Me.txtExpiryFormat.Size = New System.Drawing.Size(315, 22)
        Me.txtExpiryFormat.TabIndex = 10
        Me.txtExpiryFormat.TextControl = ""
        Me.txtExpiryFormat.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtExpiryFormat.TextListHeight = 114
        Me.txtExpiryFormat.Visible = False
        '
        'frmConfigParamBCN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 364)
        Me.Controls.Add(Me.txtParaBatchType)
        Me.Controls.Add(Me.txtModeBarcode)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.txtLength)
        Me.Controls.Add(Me.txtBarcodeFormat)
        Me.Controls.Add(Me.txtUniqueBCN)
        Me.Controls.Add(Me.txtDuplicate)
        Me.Controls.Add(Me.txtImageBarcode)
        Me.Controls.Add(Me.txtImagePath)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtMaintainManufacture)
        Me.Controls.Add(Me.txtManuFormat)
        Me.Controls.Add(Me.txtMaintainExpiryDate)
        Me.Controls.Add(Me.txtExpiryFormat)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigParamBCN"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigParamBCN"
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
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtModeBarcode As CybeVia.KPListDefault
    Friend WithEvents txtLength As CybeVia.KPTextBox
    Friend WithEvents txtBarcodeFormat As CybeVia.KPListDefault
    Friend WithEvents txtUniqueBCN As CybeVia.KPTextBox
    Friend WithEvents txtDuplicate As CybeVia.KPTextBox
    Friend WithEvents txtImageBarcode As CybeVia.KPTextBox
    Friend WithEvents txtImagePath As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtPrefix As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMaintainManufacture As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMaintainExpiryDate As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtParaBatchType As CybeVia.KPListDefault
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtManuFormat As CybeVia.KPListDefault
    Friend WithEvents txtExpiryFormat As CybeVia.KPListDefault
End Class
