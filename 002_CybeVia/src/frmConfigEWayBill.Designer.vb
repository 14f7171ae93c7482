<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigEWayBill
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txtCompDelPlace = New CybeVia.KPTextBox()
        Me.txtPinCode = New CybeVia.KPTextBox()
        Me.txtEWayBillBaseAmt = New CybeVia.KPTextBox()
        Me.txtEnableOnlyB2BTran = New CybeVia.KPTextBox()
        Me.txtEwayBillDistance = New CybeVia.KPTextBox()
        Me.txtBaseAmtEwayBill = New CybeVia.KPListDefault()
        Me.txtGSPUserID = New CybeVia.KPTextBox()
        Me.txtGSPPassword = New CybeVia.KPTextBox()
        Me.txtEWayBillFormat = New CybeVia.KPListDefault()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRistrictSubUser = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(749, 527)
        Me.PictureBox1.TabIndex = 15385
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Margin = New System.Windows.Forms.Padding(4)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(749, 25)
        Me.lblp.TabIndex = 15390
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 502)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(749, 25)
        Me.PictureBottom.TabIndex = 15393
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(1, 502)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(744, 23)
        Me.lblBottom.TabIndex = 15394
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 1)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(745, 22)
        Me.lblTitle.TabIndex = 15395
        Me.lblTitle.Text = "E Way Bill Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(709, 1)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15396
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(13, 43)
        Me.lbl1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(249, 20)
        Me.lbl1.TabIndex = 15397
        Me.lbl1.Text = "Company's Delivery From Place"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(316, 468)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 142)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(260, 20)
        Me.Label3.TabIndex = 15406
        Me.Label3.Text = "Enable only for B2B Transactions"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 172)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(310, 20)
        Me.Label5.TabIndex = 15407
        Me.Label5.Text = "Minimum Distance for E-Way Bill in KM."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 204)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(219, 20)
        Me.Label6.TabIndex = 15408
        Me.Label6.Text = "Base Amount for E-Way Bill"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 243)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 20)
        Me.Label8.TabIndex = 15410
        Me.Label8.Text = "GSP User ID"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 276)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 20)
        Me.Label9.TabIndex = 15411
        Me.Label9.Text = "GSP Password"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 308)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(165, 20)
        Me.Label12.TabIndex = 15414
        Me.Label12.Text = "Format of E-Way Bill"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(13, 110)
        Me.lbl3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(311, 20)
        Me.lbl3.TabIndex = 15416
        Me.lbl3.Text = "Base Amount for E-Way Bill applicability"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(13, 76)
        Me.lbl2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(80, 20)
        Me.lbl2.TabIndex = 15417
        Me.lbl2.Text = "PIN Code"
        '
        'txtCompDelPlace
        '
        Me.txtCompDelPlace.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCompDelPlace.Location = New System.Drawing.Point(378, 39)
        Me.txtCompDelPlace.Margin = New System.Windows.Forms.Padding(5)
        Me.txtCompDelPlace.Name = "txtCompDelPlace"
        Me.txtCompDelPlace.Size = New System.Drawing.Size(352, 27)
        Me.txtCompDelPlace.TabIndex = 0
        Me.txtCompDelPlace.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompDelPlace.TextControl = ""
        Me.txtCompDelPlace.TextDecimalLen = 2
        Me.txtCompDelPlace.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompDelPlace.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompDelPlace.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompDelPlace.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompDelPlace.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompDelPlace.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompDelPlace.TextMaxLength = 0
        Me.txtCompDelPlace.TextPasswordChar = Nothing
        '
        'txtPinCode
        '
        Me.txtPinCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPinCode.Location = New System.Drawing.Point(378, 73)
        Me.txtPinCode.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPinCode.Name = "txtPinCode"
        Me.txtPinCode.Size = New System.Drawing.Size(352, 27)
        Me.txtPinCode.TabIndex = 1
        Me.txtPinCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPinCode.TextControl = ""
        Me.txtPinCode.TextDecimalLen = 2
        Me.txtPinCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPinCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPinCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPinCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPinCode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPinCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPinCode.TextMaxLength = 0
        Me.txtPinCode.TextPasswordChar = Nothing
        '
        'txtEWayBillBaseAmt
        '
        Me.txtEWayBillBaseAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEWayBillBaseAmt.Location = New System.Drawing.Point(378, 106)
        Me.txtEWayBillBaseAmt.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEWayBillBaseAmt.Name = "txtEWayBillBaseAmt"
        Me.txtEWayBillBaseAmt.Size = New System.Drawing.Size(180, 27)
        Me.txtEWayBillBaseAmt.TabIndex = 2
        Me.txtEWayBillBaseAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEWayBillBaseAmt.TextControl = "50,000.00"
        Me.txtEWayBillBaseAmt.TextDecimalLen = 2
        Me.txtEWayBillBaseAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEWayBillBaseAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEWayBillBaseAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEWayBillBaseAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtEWayBillBaseAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtEWayBillBaseAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEWayBillBaseAmt.TextMaxLength = 0
        Me.txtEWayBillBaseAmt.TextPasswordChar = Nothing
        '
        'txtEnableOnlyB2BTran
        '
        Me.txtEnableOnlyB2BTran.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableOnlyB2BTran.Location = New System.Drawing.Point(378, 138)
        Me.txtEnableOnlyB2BTran.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableOnlyB2BTran.Name = "txtEnableOnlyB2BTran"
        Me.txtEnableOnlyB2BTran.Size = New System.Drawing.Size(29, 27)
        Me.txtEnableOnlyB2BTran.TabIndex = 4
        Me.txtEnableOnlyB2BTran.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableOnlyB2BTran.TextControl = "N"
        Me.txtEnableOnlyB2BTran.TextDecimalLen = 2
        Me.txtEnableOnlyB2BTran.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableOnlyB2BTran.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableOnlyB2BTran.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableOnlyB2BTran.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableOnlyB2BTran.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableOnlyB2BTran.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableOnlyB2BTran.TextMaxLength = 0
        Me.txtEnableOnlyB2BTran.TextPasswordChar = Nothing
        '
        'txtEwayBillDistance
        '
        Me.txtEwayBillDistance.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEwayBillDistance.Location = New System.Drawing.Point(378, 170)
        Me.txtEwayBillDistance.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEwayBillDistance.Name = "txtEwayBillDistance"
        Me.txtEwayBillDistance.Size = New System.Drawing.Size(180, 27)
        Me.txtEwayBillDistance.TabIndex = 5
        Me.txtEwayBillDistance.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEwayBillDistance.TextControl = "0"
        Me.txtEwayBillDistance.TextDecimalLen = 2
        Me.txtEwayBillDistance.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEwayBillDistance.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEwayBillDistance.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEwayBillDistance.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEwayBillDistance.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtEwayBillDistance.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEwayBillDistance.TextMaxLength = 0
        Me.txtEwayBillDistance.TextPasswordChar = Nothing
        '
        'txtBaseAmtEwayBill
        '
        Me.txtBaseAmtEwayBill.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseAmtEwayBill.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBaseAmtEwayBill.Location = New System.Drawing.Point(378, 204)
        Me.txtBaseAmtEwayBill.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBaseAmtEwayBill.Name = "txtBaseAmtEwayBill"
        Me.txtBaseAmtEwayBill.Size = New System.Drawing.Size(352, 27)
        Me.txtBaseAmtEwayBill.TabIndex = 6
        Me.txtBaseAmtEwayBill.TextControl = ""
        Me.txtBaseAmtEwayBill.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBaseAmtEwayBill.TextListHeight = 114
        '
        'txtGSPUserID
        '
        Me.txtGSPUserID.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGSPUserID.Location = New System.Drawing.Point(378, 239)
        Me.txtGSPUserID.Margin = New System.Windows.Forms.Padding(5)
        Me.txtGSPUserID.Name = "txtGSPUserID"
        Me.txtGSPUserID.Size = New System.Drawing.Size(352, 27)
        Me.txtGSPUserID.TabIndex = 7
        Me.txtGSPUserID.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGSPUserID.TextControl = ""
        Me.txtGSPUserID.TextDecimalLen = 2
        Me.txtGSPUserID.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGSPUserID.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGSPUserID.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSPUserID.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGSPUserID.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtGSPUserID.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGSPUserID.TextMaxLength = 20
        Me.txtGSPUserID.TextPasswordChar = Nothing
        '
        'txtGSPPassword
        '
        Me.txtGSPPassword.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGSPPassword.Location = New System.Drawing.Point(378, 272)
        Me.txtGSPPassword.Margin = New System.Windows.Forms.Padding(5)
        Me.txtGSPPassword.Name = "txtGSPPassword"
        Me.txtGSPPassword.Size = New System.Drawing.Size(352, 27)
        Me.txtGSPPassword.TabIndex = 8
        Me.txtGSPPassword.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGSPPassword.TextControl = ""
        Me.txtGSPPassword.TextDecimalLen = 2
        Me.txtGSPPassword.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGSPPassword.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGSPPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSPPassword.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGSPPassword.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtGSPPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGSPPassword.TextMaxLength = 20
        Me.txtGSPPassword.TextPasswordChar = Nothing
        '
        'txtEWayBillFormat
        '
        Me.txtEWayBillFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEWayBillFormat.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEWayBillFormat.Location = New System.Drawing.Point(378, 304)
        Me.txtEWayBillFormat.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEWayBillFormat.Name = "txtEWayBillFormat"
        Me.txtEWayBillFormat.Size = New System.Drawing.Size(352, 27)
        Me.txtEWayBillFormat.TabIndex = 9
        Me.txtEWayBillFormat.TextControl = ""
        Me.txtEWayBillFormat.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEWayBillFormat.TextListHeight = 114
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(13, 389)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(520, 20)
        Me.Label2.TabIndex = 15418
        Me.Label2.Text = "( This service is not available with Expired Annual Renewal Service )"
        '
        'txtRistrictSubUser
        '
        Me.txtRistrictSubUser.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRistrictSubUser.Location = New System.Drawing.Point(704, 342)
        Me.txtRistrictSubUser.Margin = New System.Windows.Forms.Padding(5)
        Me.txtRistrictSubUser.Name = "txtRistrictSubUser"
        Me.txtRistrictSubUser.Size = New System.Drawing.Size(29, 27)
        Me.txtRistrictSubUser.TabIndex = 10
        Me.txtRistrictSubUser.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRistrictSubUser.TextControl = "N"
        Me.txtRistrictSubUser.TextDecimalLen = 2
        Me.txtRistrictSubUser.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRistrictSubUser.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRistrictSubUser.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRistrictSubUser.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRistrictSubUser.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRistrictSubUser.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRistrictSubUser.TextMaxLength = 0
        Me.txtRistrictSubUser.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 346)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(650, 20)
        Me.Label1.TabIndex = 15420
        Me.Label1.Text = "Restrict Sub-Users to Modify/Delete vouchers Where E Way Biill has been Generated"
        '
        'frmConfigEWayBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 527)
        Me.Controls.Add(Me.txtCompDelPlace)
        Me.Controls.Add(Me.txtPinCode)
        Me.Controls.Add(Me.txtEWayBillBaseAmt)
        Me.Controls.Add(Me.txtEnableOnlyB2BTran)
        Me.Controls.Add(Me.txtEwayBillDistance)
        Me.Controls.Add(Me.txtBaseAmtEwayBill)
        Me.Controls.Add(Me.txtGSPUserID)
        Me.Controls.Add(Me.txtGSPPassword)
        Me.Controls.Add(Me.txtEWayBillFormat)
        Me.Controls.Add(Me.txtRistrictSubUser)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfigEWayBill"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigEWayBill"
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
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txtCompDelPlace As CybeVia.KPTextBox
    Friend WithEvents txtEnableOnlyB2BTran As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txtEWayBillFormat As CybeVia.KPListDefault
    Friend WithEvents txtGSPPassword As CybeVia.KPTextBox
    Friend WithEvents txtGSPUserID As CybeVia.KPTextBox
    Friend WithEvents txtPinCode As CybeVia.KPTextBox
    Friend WithEvents txtEWayBillBaseAmt As CybeVia.KPTextBox
    Friend WithEvents txtEwayBillDistance As CybeVia.KPTextBox
    Friend WithEvents txtBaseAmtEwayBill As CybeVia.KPListDefault
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRistrictSubUser As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
