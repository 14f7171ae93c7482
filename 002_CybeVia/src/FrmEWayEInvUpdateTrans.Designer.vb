<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEWayEInvUpdateTrans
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
Me.PictureBox1 = New System.Windows.Forms.PictureBox
Me.lblp = New System.Windows.Forms.PictureBox
Me.PictureBottom = New System.Windows.Forms.PictureBox
Me.lblBottom = New System.Windows.Forms.Label
Me.lblTitle = New System.Windows.Forms.Label
Me.Label4 = New System.Windows.Forms.Label
Me.Label1 = New System.Windows.Forms.Label
Me.cmdSave = New System.Windows.Forms.Button
Me.Label2 = New System.Windows.Forms.Label
Me.lblUin = New System.Windows.Forms.Label
Me.lblGSTTin = New System.Windows.Forms.Label
Me.lblTransport = New System.Windows.Forms.Label
Me.Label5 = New System.Windows.Forms.Label
Me.Label3 = New System.Windows.Forms.Label
Me.lblSGSTPer = New System.Windows.Forms.Label
Me.Label6 = New System.Windows.Forms.Label
Me.Label7 = New System.Windows.Forms.Label
Me.lblDistance = New System.Windows.Forms.Label
Me.lblModeTrans = New System.Windows.Forms.Label
Me.lblEIrn = New System.Windows.Forms.Label
Me.lblEAckNo = New System.Windows.Forms.Label
Me.lblAckDate = New System.Windows.Forms.Label
Me.lblEWay = New System.Windows.Forms.Label
Me.lblEWayDate = New System.Windows.Forms.Label
Me.txtEWayInvAckDateT = New CybeVia.KPText
Me.txtEWayBillDateT = New CybeVia.KPText
Me.txtEwayBillNo = New CybeVia.KPTextBox
Me.txtEInvAckNo = New CybeVia.KPTextBox
Me.txtEInvIRN = New CybeVia.KPTextBox
Me.txtDisKM = New CybeVia.KPTextBox
Me.txtMode = New CybeVia.KPListDefault
Me.txtStation = New CybeVia.KPTextBox
Me.txtPinNo = New CybeVia.KPTextBox
Me.txtVechileNo = New CybeVia.KPTextBox
Me.txtDateT = New CybeVia.KPText
Me.txtGRRRNo = New CybeVia.KPTextBox
Me.txtTransport = New CybeVia.KPListBox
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
Me.PictureBox1.Size = New System.Drawing.Size(609, 356)
Me.PictureBox1.TabIndex = 15391
Me.PictureBox1.TabStop = False
'
'lblp
'
Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
Me.lblp.Location = New System.Drawing.Point(0, 0)
Me.lblp.Name = "lblp"
Me.lblp.Size = New System.Drawing.Size(609, 21)
Me.lblp.TabIndex = 15403
Me.lblp.TabStop = False
'
'PictureBottom
'
Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
Me.PictureBottom.Location = New System.Drawing.Point(0, 335)
Me.PictureBottom.Name = "PictureBottom"
Me.PictureBottom.Size = New System.Drawing.Size(609, 21)
Me.PictureBottom.TabIndex = 15404
Me.PictureBottom.TabStop = False
'
'lblBottom
'
Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblBottom.ForeColor = System.Drawing.Color.White
Me.lblBottom.Location = New System.Drawing.Point(2, 336)
Me.lblBottom.Name = "lblBottom"
Me.lblBottom.Size = New System.Drawing.Size(605, 19)
Me.lblBottom.TabIndex = 15408
Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblTitle
'
Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTitle.ForeColor = System.Drawing.Color.White
Me.lblTitle.Location = New System.Drawing.Point(6, 2)
Me.lblTitle.Name = "lblTitle"
Me.lblTitle.Size = New System.Drawing.Size(569, 18)
Me.lblTitle.TabIndex = 15409
Me.lblTitle.Text = "Update Transport Details"
Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'Label4
'
Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label4.Location = New System.Drawing.Point(583, 2)
Me.Label4.Name = "Label4"
Me.Label4.Size = New System.Drawing.Size(18, 18)
Me.Label4.TabIndex = 15410
Me.Label4.Text = "X"
Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'Label1
'
Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.ForeColor = System.Drawing.Color.DeepPink
Me.Label1.Location = New System.Drawing.Point(2, 24)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(604, 19)
Me.Label1.TabIndex = 15431
Me.Label1.Text = "VchType : Sale  ; Date : 26-05-2023 ; VchNo : 2222222"
Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'cmdSave
'
Me.cmdSave.Location = New System.Drawing.Point(264, 281)
Me.cmdSave.Name = "cmdSave"
Me.cmdSave.Size = New System.Drawing.Size(93, 23)
Me.cmdSave.TabIndex = 15432
Me.cmdSave.Text = "Ok"
Me.cmdSave.UseVisualStyleBackColor = True
'
'Label2
'
Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label2.ForeColor = System.Drawing.Color.DeepPink
Me.Label2.Location = New System.Drawing.Point(3, 310)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(603, 19)
Me.Label2.TabIndex = 15433
Me.Label2.Text = "Note :- In Case of Un-Registered Transporter, It's Mandatory to Specify Vehicle N" & _
    "o. "
Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'lblUin
'
Me.lblUin.AutoSize = True
Me.lblUin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblUin.Location = New System.Drawing.Point(439, 59)
Me.lblUin.Name = "lblUin"
Me.lblUin.Size = New System.Drawing.Size(72, 16)
Me.lblUin.TabIndex = 15437
Me.lblUin.Text = "----------------"
'
'lblGSTTin
'
Me.lblGSTTin.AutoSize = True
Me.lblGSTTin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblGSTTin.Location = New System.Drawing.Point(345, 59)
Me.lblGSTTin.Name = "lblGSTTin"
Me.lblGSTTin.Size = New System.Drawing.Size(88, 16)
Me.lblGSTTin.TabIndex = 15436
Me.lblGSTTin.Text = "GSTIN / UIN :"
'
'lblTransport
'
Me.lblTransport.AutoSize = True
Me.lblTransport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTransport.Location = New System.Drawing.Point(6, 59)
Me.lblTransport.Name = "lblTransport"
Me.lblTransport.Size = New System.Drawing.Size(66, 16)
Me.lblTransport.TabIndex = 15435
Me.lblTransport.Text = "Transport"
'
'Label5
'
Me.Label5.AutoSize = True
Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label5.Location = New System.Drawing.Point(345, 86)
Me.Label5.Name = "Label5"
Me.Label5.Size = New System.Drawing.Size(40, 16)
Me.Label5.TabIndex = 15441
Me.Label5.Text = "Date."
'
'Label3
'
Me.Label3.AutoSize = True
Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label3.Location = New System.Drawing.Point(6, 86)
Me.Label3.Name = "Label3"
Me.Label3.Size = New System.Drawing.Size(76, 16)
Me.Label3.TabIndex = 15440
Me.Label3.Text = "GR/RR No."
'
'lblSGSTPer
'
Me.lblSGSTPer.AutoSize = True
Me.lblSGSTPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblSGSTPer.Location = New System.Drawing.Point(6, 113)
Me.lblSGSTPer.Name = "lblSGSTPer"
Me.lblSGSTPer.Size = New System.Drawing.Size(77, 16)
Me.lblSGSTPer.TabIndex = 15443
Me.lblSGSTPer.Text = "Vehicle No."
'
'Label6
'
Me.Label6.AutoSize = True
Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label6.Location = New System.Drawing.Point(345, 140)
Me.Label6.Name = "Label6"
Me.Label6.Size = New System.Drawing.Size(30, 16)
Me.Label6.TabIndex = 15447
Me.Label6.Text = "PIN"
'
'Label7
'
Me.Label7.AutoSize = True
Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label7.Location = New System.Drawing.Point(6, 140)
Me.Label7.Name = "Label7"
Me.Label7.Size = New System.Drawing.Size(114, 16)
Me.Label7.TabIndex = 15446
Me.Label7.Text = "Station / To Place"
'
'lblDistance
'
Me.lblDistance.AutoSize = True
Me.lblDistance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDistance.Location = New System.Drawing.Point(345, 168)
Me.lblDistance.Name = "lblDistance"
Me.lblDistance.Size = New System.Drawing.Size(150, 16)
Me.lblDistance.TabIndex = 15450
Me.lblDistance.Text = "Distance in Km (Approx)"
'
'lblModeTrans
'
Me.lblModeTrans.AutoSize = True
Me.lblModeTrans.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblModeTrans.Location = New System.Drawing.Point(6, 168)
Me.lblModeTrans.Name = "lblModeTrans"
Me.lblModeTrans.Size = New System.Drawing.Size(118, 16)
Me.lblModeTrans.TabIndex = 15451
Me.lblModeTrans.Text = "Mode of Transport"
'
'lblEIrn
'
Me.lblEIrn.AutoSize = True
Me.lblEIrn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEIrn.Location = New System.Drawing.Point(6, 252)
Me.lblEIrn.Name = "lblEIrn"
Me.lblEIrn.Size = New System.Drawing.Size(90, 16)
Me.lblEIrn.TabIndex = 15461
Me.lblEIrn.Text = "E-Invoice IRN"
'
'lblEAckNo
'
Me.lblEAckNo.AutoSize = True
Me.lblEAckNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEAckNo.Location = New System.Drawing.Point(6, 223)
Me.lblEAckNo.Name = "lblEAckNo"
Me.lblEAckNo.Size = New System.Drawing.Size(117, 16)
Me.lblEAckNo.TabIndex = 15458
Me.lblEAckNo.Text = "E-Invoice Ack. No."
'
'lblAckDate
'
Me.lblAckDate.AutoSize = True
Me.lblAckDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblAckDate.Location = New System.Drawing.Point(345, 223)
Me.lblAckDate.Name = "lblAckDate"
Me.lblAckDate.Size = New System.Drawing.Size(125, 16)
Me.lblAckDate.TabIndex = 15459
Me.lblAckDate.Text = "E-Invoice Ack. Date"
'
'lblEWay
'
Me.lblEWay.AutoSize = True
Me.lblEWay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEWay.Location = New System.Drawing.Point(6, 197)
Me.lblEWay.Name = "lblEWay"
Me.lblEWay.Size = New System.Drawing.Size(94, 16)
Me.lblEWay.TabIndex = 15457
Me.lblEWay.Text = "E-Way Bill No."
'
'lblEWayDate
'
Me.lblEWayDate.AutoSize = True
Me.lblEWayDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEWayDate.Location = New System.Drawing.Point(345, 197)
Me.lblEWayDate.Name = "lblEWayDate"
Me.lblEWayDate.Size = New System.Drawing.Size(102, 16)
Me.lblEWayDate.TabIndex = 15460
Me.lblEWayDate.Text = "E-Way Bill Date"
'
'txtEWayInvAckDateT
'
Me.txtEWayInvAckDateT.Location = New System.Drawing.Point(474, 220)
Me.txtEWayInvAckDateT.Name = "txtEWayInvAckDateT"
Me.txtEWayInvAckDateT.Size = New System.Drawing.Size(101, 25)
Me.txtEWayInvAckDateT.TabIndex = 15455
Me.txtEWayInvAckDateT.TextAlign = CybeVia.TextEAlign.TextAlignLeft
Me.txtEWayInvAckDateT.TextControl = "01-Apr-2021"
Me.txtEWayInvAckDateT.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
Me.txtEWayInvAckDateT.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
Me.txtEWayInvAckDateT.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
Me.txtEWayInvAckDateT.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
Me.txtEWayInvAckDateT.TextDrCrBefore = "D"
Me.txtEWayInvAckDateT.TextEDecimalLen = 2
Me.txtEWayInvAckDateT.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
Me.txtEWayInvAckDateT.TextELoadType = CybeVia.TextELoadType.DateText
Me.txtEWayInvAckDateT.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
Me.txtEWayInvAckDateT.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
Me.txtEWayInvAckDateT.TextLocked = CybeVia.TextELocked.LockFalse
Me.txtEWayInvAckDateT.TextYesNoBefore = "Y"
'
'txtEWayBillDateT
'
Me.txtEWayBillDateT.Location = New System.Drawing.Point(474, 194)
Me.txtEWayBillDateT.Name = "txtEWayBillDateT"
Me.txtEWayBillDateT.Size = New System.Drawing.Size(101, 25)
Me.txtEWayBillDateT.TabIndex = 15453
Me.txtEWayBillDateT.TextAlign = CybeVia.TextEAlign.TextAlignLeft
Me.txtEWayBillDateT.TextControl = "01-Apr-2021"
Me.txtEWayBillDateT.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
Me.txtEWayBillDateT.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
Me.txtEWayBillDateT.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
Me.txtEWayBillDateT.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
Me.txtEWayBillDateT.TextDrCrBefore = "D"
Me.txtEWayBillDateT.TextEDecimalLen = 2
Me.txtEWayBillDateT.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
Me.txtEWayBillDateT.TextELoadType = CybeVia.TextELoadType.DateText
Me.txtEWayBillDateT.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
Me.txtEWayBillDateT.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
Me.txtEWayBillDateT.TextLocked = CybeVia.TextELocked.LockFalse
Me.txtEWayBillDateT.TextYesNoBefore = "Y"
'
'txtEwayBillNo
'
Me.txtEwayBillNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
Me.txtEwayBillNo.Location = New System.Drawing.Point(130, 194)
Me.txtEwayBillNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
Me.txtEwayBillNo.Name = "txtEwayBillNo"
Me.txtEwayBillNo.Size = New System.Drawing.Size(200, 22)
Me.txtEwayBillNo.TabIndex = 15452
Me.txtEwayBillNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
Me.txtEwayBillNo.TextControl = ""
Me.txtEwayBillNo.TextDecimalLen = 2
Me.txtEwayBillNo.TextListLocked = CybeVia.TextListLocked.LockFalse
Me.txtEwayBillNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
Me.txtEwayBillNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
Me.txtEwayBillNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
Me.txtEwayBillNo.TextLoadType = CybeVia.TextLoadType.ProperCase
Me.txtEwayBillNo.TextLocked = CybeVia.TextLocked.LockFalse
Me.txtEwayBillNo.TextMaxLength = 25
Me.txtEwayBillNo.TextPasswordChar = Nothing
'
'txtEInvAckNo
'
Me.txtEInvAckNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
Me.txtEInvAckNo.Location = New System.Drawing.Point(130, 220)
Me.txtEInvAckNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
Me.txtEInvAckNo.Name = "txtEInvAckNo"
Me.txtEInvAckNo.Size = New System.Drawing.Size(200, 22)
Me.txtEInvAckNo.TabIndex = 15454
Me.txtEInvAckNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
Me.txtEInvAckNo.TextControl = ""
Me.txtEInvAckNo.TextDecimalLen = 2
Me.txtEInvAckNo.TextListLocked = CybeVia.TextListLocked.LockFalse
Me.txtEInvAckNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
Me.txtEInvAckNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
Me.txtEInvAckNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
Me.txtEInvAckNo.TextLoadType = CybeVia.TextLoadType.ProperCase
Me.txtEInvAckNo.TextLocked = CybeVia.TextLocked.LockFalse
Me.txtEInvAckNo.TextMaxLength = 25
Me.txtEInvAckNo.TextPasswordChar = Nothing
'
'txtEInvIRN
'
Me.txtEInvIRN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
Me.txtEInvIRN.Location = New System.Drawing.Point(130, 249)
Me.txtEInvIRN.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
Me.txtEInvIRN.Name = "txtEInvIRN"
Me.txtEInvIRN.Size = New System.Drawing.Size(445, 22)
Me.txtEInvIRN.TabIndex = 15456
Me.txtEInvIRN.TextAlign = CybeVia.TextAlign.TextAlignLeft
Me.txtEInvIRN.TextControl = ""
Me.txtEInvIRN.TextDecimalLen = 2
Me.txtEInvIRN.TextListLocked = CybeVia.TextListLocked.LockFalse
Me.txtEInvIRN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
Me.txtEInvIRN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
Me.txtEInvIRN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
Me.txtEInvIRN.TextLoadType = CybeVia.TextLoadType.ProperCase
Me.txtEInvIRN.TextLocked = CybeVia.TextLocked.LockFalse
Me.txtEInvIRN.TextMaxLength = 65
Me.txtEInvIRN.TextPasswordChar = Nothing
'
'txtDisKM
'
Me.txtDisKM.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
Me.txtDisKM.Location = New System.Drawing.Point(510, 165)
Me.txtDisKM.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
Me.txtDisKM.Name = "txtDisKM"
Me.txtDisKM.Size = New System.Drawing.Size(65, 22)
Me.txtDisKM.TabIndex = 15448
Me.txtDisKM.TextAlign = CybeVia.TextAlign.TextAlignLeft
Me.txtDisKM.TextControl = "0"
Me.txtDisKM.TextDecimalLen = 2
Me.txtDisKM.TextListLocked = CybeVia.TextListLocked.LockFalse
Me.txtDisKM.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
Me.txtDisKM.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
Me.txtDisKM.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
Me.txtDisKM.TextLoadType = CybeVia.TextLoadType.NumbericOnly
Me.txtDisKM.TextLocked = CybeVia.TextLocked.LockFalse
Me.txtDisKM.TextMaxLength = 6
Me.txtDisKM.TextPasswordChar = Nothing
'
'txtMode
'
Me.txtMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtMode.ListLoadType = CybeVia.ListLoadType.AccCategory
Me.txtMode.Location = New System.Drawing.Point(130, 165)
Me.txtMode.Name = "txtMode"
Me.txtMode.Size = New System.Drawing.Size(200, 22)
Me.txtMode.TabIndex = 15449
Me.txtMode.TextControl = ""
Me.txtMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
Me.txtMode.TextListHeight = 114
'
'txtStation
'
Me.txtStation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
Me.txtStation.Location = New System.Drawing.Point(130, 137)
Me.txtStation.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
Me.txtStation.Name = "txtStation"
Me.txtStation.Size = New System.Drawing.Size(200, 22)
Me.txtStation.TabIndex = 15444
Me.txtStation.TextAlign = CybeVia.TextAlign.TextAlignLeft
Me.txtStation.TextControl = ""
Me.txtStation.TextDecimalLen = 2
Me.txtStation.TextListLocked = CybeVia.TextListLocked.LockFalse
Me.txtStation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
Me.txtStation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
Me.txtStation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
Me.txtStation.TextLoadType = CybeVia.TextLoadType.ProperCase
Me.txtStation.TextLocked = CybeVia.TextLocked.LockFalse
Me.txtStation.TextMaxLength = 15
Me.txtStation.TextPasswordChar = Nothing
'
'txtPinNo
'
Me.txtPinNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
Me.txtPinNo.Location = New System.Drawing.Point(445, 137)
Me.txtPinNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
Me.txtPinNo.Name = "txtPinNo"
Me.txtPinNo.Size = New System.Drawing.Size(130, 22)
Me.txtPinNo.TabIndex = 15445
Me.txtPinNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
Me.txtPinNo.TextControl = ""
Me.txtPinNo.TextDecimalLen = 2
Me.txtPinNo.TextListLocked = CybeVia.TextListLocked.LockFalse
Me.txtPinNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
Me.txtPinNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
Me.txtPinNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
Me.txtPinNo.TextLoadType = CybeVia.TextLoadType.ProperCase
Me.txtPinNo.TextLocked = CybeVia.TextLocked.LockFalse
Me.txtPinNo.TextMaxLength = 15
Me.txtPinNo.TextPasswordChar = Nothing
'
'txtVechileNo
'
Me.txtVechileNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
Me.txtVechileNo.Location = New System.Drawing.Point(130, 110)
Me.txtVechileNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
Me.txtVechileNo.Name = "txtVechileNo"
Me.txtVechileNo.Size = New System.Drawing.Size(200, 22)
Me.txtVechileNo.TabIndex = 15442
Me.txtVechileNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
Me.txtVechileNo.TextControl = ""
Me.txtVechileNo.TextDecimalLen = 2
Me.txtVechileNo.TextListLocked = CybeVia.TextListLocked.LockFalse
Me.txtVechileNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
Me.txtVechileNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
Me.txtVechileNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
Me.txtVechileNo.TextLoadType = CybeVia.TextLoadType.ProperCase
Me.txtVechileNo.TextLocked = CybeVia.TextLocked.LockFalse
Me.txtVechileNo.TextMaxLength = 15
Me.txtVechileNo.TextPasswordChar = Nothing
'
'txtDateT
'
Me.txtDateT.Location = New System.Drawing.Point(474, 83)
Me.txtDateT.Name = "txtDateT"
Me.txtDateT.Size = New System.Drawing.Size(101, 25)
Me.txtDateT.TabIndex = 15439
Me.txtDateT.TextAlign = CybeVia.TextEAlign.TextAlignLeft
Me.txtDateT.TextControl = "01-Apr-2021"
Me.txtDateT.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
Me.txtDateT.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
Me.txtDateT.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
Me.txtDateT.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
Me.txtDateT.TextDrCrBefore = "D"
Me.txtDateT.TextEDecimalLen = 2
Me.txtDateT.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
Me.txtDateT.TextELoadType = CybeVia.TextELoadType.DateText
Me.txtDateT.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
Me.txtDateT.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
Me.txtDateT.TextLocked = CybeVia.TextELocked.LockFalse
Me.txtDateT.TextYesNoBefore = "Y"
'
'txtGRRRNo
'
Me.txtGRRRNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
Me.txtGRRRNo.Location = New System.Drawing.Point(130, 83)
Me.txtGRRRNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
Me.txtGRRRNo.Name = "txtGRRRNo"
Me.txtGRRRNo.Size = New System.Drawing.Size(200, 22)
Me.txtGRRRNo.TabIndex = 15438
Me.txtGRRRNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
Me.txtGRRRNo.TextControl = ""
Me.txtGRRRNo.TextDecimalLen = 2
Me.txtGRRRNo.TextListLocked = CybeVia.TextListLocked.LockFalse
Me.txtGRRRNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
Me.txtGRRRNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
Me.txtGRRRNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
Me.txtGRRRNo.TextLoadType = CybeVia.TextLoadType.ProperCase
Me.txtGRRRNo.TextLocked = CybeVia.TextLocked.LockFalse
Me.txtGRRRNo.TextMaxLength = 25
Me.txtGRRRNo.TextPasswordChar = Nothing
'
'txtTransport
'
Me.txtTransport.BlockMasterType_CodeAllocate = 0
Me.txtTransport.ListBinMC_CodeAllocate = 201
Me.txtTransport.ListLoadType = CybeVia.ListLoadType.Transport
Me.txtTransport.ListParameterGrpCode_CodeAllocate = -1
Me.txtTransport.ListTextCategoryType = CybeVia.TextCategoryType.Category1
Me.txtTransport.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
Me.txtTransport.Location = New System.Drawing.Point(130, 56)
Me.txtTransport.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
Me.txtTransport.Name = "txtTransport"
Me.txtTransport.Size = New System.Drawing.Size(200, 22)
Me.txtTransport.TabIndex = 15434
Me.txtTransport.TextControl = ""
Me.txtTransport.TextGridListName = ""
Me.txtTransport.TextListBefore = ""
Me.txtTransport.TextListHeight = 114
Me.txtTransport.TextListLocked = CybeVia.TextListLocked.LockFalse
Me.txtTransport.TextListValid = CybeVia.TextListValid.ValidTrue
'
'FrmEWayEInvUpdateTrans
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(609, 356)
Me.Controls.Add(Me.txtEWayInvAckDateT)
Me.Controls.Add(Me.txtEWayBillDateT)
Me.Controls.Add(Me.txtEwayBillNo)
Me.Controls.Add(Me.txtEInvAckNo)
Me.Controls.Add(Me.txtEInvIRN)
Me.Controls.Add(Me.lblEIrn)
Me.Controls.Add(Me.lblEAckNo)
Me.Controls.Add(Me.lblAckDate)
Me.Controls.Add(Me.lblEWay)
Me.Controls.Add(Me.lblEWayDate)
Me.Controls.Add(Me.txtDisKM)
Me.Controls.Add(Me.txtMode)
Me.Controls.Add(Me.lblDistance)
Me.Controls.Add(Me.lblModeTrans)
Me.Controls.Add(Me.txtStation)
Me.Controls.Add(Me.txtPinNo)
Me.Controls.Add(Me.Label6)
Me.Controls.Add(Me.Label7)
Me.Controls.Add(Me.txtVechileNo)
Me.Controls.Add(Me.lblSGSTPer)
Me.Controls.Add(Me.txtDateT)
Me.Controls.Add(Me.txtGRRRNo)
Me.Controls.Add(Me.Label5)
Me.Controls.Add(Me.Label3)
Me.Controls.Add(Me.txtTransport)
Me.Controls.Add(Me.lblUin)
Me.Controls.Add(Me.lblGSTTin)
Me.Controls.Add(Me.lblTransport)
Me.Controls.Add(Me.Label2)
Me.Controls.Add(Me.cmdSave)
Me.Controls.Add(Me.Label1)
Me.Controls.Add(Me.Label4)
Me.Controls.Add(Me.lblTitle)
Me.Controls.Add(Me.lblBottom)
Me.Controls.Add(Me.PictureBottom)
Me.Controls.Add(Me.lblp)
Me.Controls.Add(Me.PictureBox1)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
Me.KeyPreview = True
Me.Name = "FrmEWayEInvUpdateTrans"
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "FrmEWayEInvUpdateTrans"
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTransport As KPListBox
    Friend WithEvents lblUin As System.Windows.Forms.Label
    Friend WithEvents lblGSTTin As System.Windows.Forms.Label
    Friend WithEvents lblTransport As System.Windows.Forms.Label
    Friend WithEvents txtDateT As KPText
    Friend WithEvents txtGRRRNo As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVechileNo As KPTextBox
    Friend WithEvents lblSGSTPer As System.Windows.Forms.Label
    Friend WithEvents txtStation As KPTextBox
    Friend WithEvents txtPinNo As KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDisKM As KPTextBox
    Friend WithEvents txtMode As KPListDefault
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents lblModeTrans As System.Windows.Forms.Label
    Friend WithEvents txtEWayInvAckDateT As KPText
    Friend WithEvents txtEWayBillDateT As KPText
    Friend WithEvents txtEwayBillNo As KPTextBox
    Friend WithEvents txtEInvAckNo As KPTextBox
    Friend WithEvents txtEInvIRN As KPTextBox
    Friend WithEvents lblEIrn As System.Windows.Forms.Label
    Friend WithEvents lblEAckNo As System.Windows.Forms.Label
    Friend WithEvents lblAckDate As System.Windows.Forms.Label
    Friend WithEvents lblEWay As System.Windows.Forms.Label
    Friend WithEvents lblEWayDate As System.Windows.Forms.Label
End Class
