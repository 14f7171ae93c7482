<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransport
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
        Me.lblEWay = New System.Windows.Forms.Label()
        Me.lblModeTrans = New System.Windows.Forms.Label()
        Me.lblDistance = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblEWayReq = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSGSTPer = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTransport = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblGSTTin = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblUin = New System.Windows.Forms.Label()
        Me.lblEInvReq = New System.Windows.Forms.Label()
        Me.lblEwayWithEinv = New System.Windows.Forms.Label()
        Me.lblSubType = New System.Windows.Forms.Label()
        Me.lblTransType = New System.Windows.Forms.Label()
        Me.lblDispatch = New System.Windows.Forms.Label()
        Me.lblDisName = New System.Windows.Forms.Label()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.lblAdd2 = New System.Windows.Forms.Label()
        Me.lblAdd3 = New System.Windows.Forms.Label()
        Me.lblAdd4 = New System.Windows.Forms.Label()
        Me.lblPlace = New System.Windows.Forms.Label()
        Me.lblPincode = New System.Windows.Forms.Label()
        Me.lblDesGST = New System.Windows.Forms.Label()
        Me.lblEAckNo = New System.Windows.Forms.Label()
        Me.lblAckDate = New System.Windows.Forms.Label()
        Me.lblEWayDate = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblEIrn = New System.Windows.Forms.Label()
        Me.lblBillAmtDetails = New System.Windows.Forms.Label()
        Me.txtEWayInvAckDateT = New CybeVia.KPText()
        Me.txtEWayBillDateT = New CybeVia.KPText()
        Me.txtDateT = New CybeVia.KPText()
        Me.txtTransport = New CybeVia.KPListBox()
        Me.txtGRRRNo = New CybeVia.KPTextBox()
        Me.txtVechileNo = New CybeVia.KPTextBox()
        Me.txtStation = New CybeVia.KPTextBox()
        Me.txtPinNo = New CybeVia.KPTextBox()
        Me.txtEInvReq = New CybeVia.KPTextBox()
        Me.txtEWayBill = New CybeVia.KPTextBox()
        Me.txtGenEWayEInv = New CybeVia.KPTextBox()
        Me.txtDisKM = New CybeVia.KPTextBox()
        Me.txtMode = New CybeVia.KPListDefault()
        Me.txtSubType = New CybeVia.KPListDefault()
        Me.txtTransationType = New CybeVia.KPListDefault()
        Me.txtDispatch = New CybeVia.KPTextBox()
        Me.txtDispatchName = New CybeVia.KPTextBox()
        Me.txtDispatchPlace = New CybeVia.KPTextBox()
        Me.txtDispatchAdd1 = New CybeVia.KPTextBox()
        Me.txtDispatchPincode = New CybeVia.KPTextBox()
        Me.txtDispatchAdd2 = New CybeVia.KPTextBox()
        Me.txtDispatchState = New CybeVia.KPListBox()
        Me.txtDispatchAdd3 = New CybeVia.KPTextBox()
        Me.txtDispatchGSTIN = New CybeVia.KPTextBox()
        Me.txtDispatchAdd4 = New CybeVia.KPTextBox()
        Me.txtEwayBillNo = New CybeVia.KPTextBox()
        Me.txtEInvAckNo = New CybeVia.KPTextBox()
        Me.txtEInvIRN = New CybeVia.KPTextBox()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(420, 600)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 28
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblEWay
        '
        Me.lblEWay.AutoSize = True
        Me.lblEWay.Enabled = False
        Me.lblEWay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEWay.Location = New System.Drawing.Point(20, 486)
        Me.lblEWay.Name = "lblEWay"
        Me.lblEWay.Size = New System.Drawing.Size(94, 16)
        Me.lblEWay.TabIndex = 15247
        Me.lblEWay.Text = "E-Way Bill No."
        '
        'lblModeTrans
        '
        Me.lblModeTrans.AutoSize = True
        Me.lblModeTrans.Enabled = False
        Me.lblModeTrans.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModeTrans.Location = New System.Drawing.Point(269, 215)
        Me.lblModeTrans.Name = "lblModeTrans"
        Me.lblModeTrans.Size = New System.Drawing.Size(118, 16)
        Me.lblModeTrans.TabIndex = 15246
        Me.lblModeTrans.Text = "Mode of Transport"
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Enabled = False
        Me.lblDistance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDistance.Location = New System.Drawing.Point(20, 215)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(150, 16)
        Me.lblDistance.TabIndex = 15245
        Me.lblDistance.Text = "Distance in Km (Approx)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(425, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 15243
        Me.Label5.Text = "Date."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(425, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 16)
        Me.Label4.TabIndex = 15242
        Me.Label4.Text = "PIN"
        '
        'lblEWayReq
        '
        Me.lblEWayReq.AutoSize = True
        Me.lblEWayReq.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEWayReq.Location = New System.Drawing.Point(279, 114)
        Me.lblEWayReq.Name = "lblEWayReq"
        Me.lblEWayReq.Size = New System.Drawing.Size(110, 16)
        Me.lblEWayReq.TabIndex = 15241
        Me.lblEWayReq.Text = "E-Way Bill Reqd."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 16)
        Me.Label2.TabIndex = 15240
        Me.Label2.Text = "Station / To Place"
        '
        'lblSGSTPer
        '
        Me.lblSGSTPer.AutoSize = True
        Me.lblSGSTPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSGSTPer.Location = New System.Drawing.Point(608, 56)
        Me.lblSGSTPer.Name = "lblSGSTPer"
        Me.lblSGSTPer.Size = New System.Drawing.Size(77, 16)
        Me.lblSGSTPer.TabIndex = 15239
        Me.lblSGSTPer.Text = "Vehicle No."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 15238
        Me.Label1.Text = "GR/RR No."
        '
        'lblTransport
        '
        Me.lblTransport.AutoSize = True
        Me.lblTransport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransport.Location = New System.Drawing.Point(10, 29)
        Me.lblTransport.Name = "lblTransport"
        Me.lblTransport.Size = New System.Drawing.Size(66, 16)
        Me.lblTransport.TabIndex = 15237
        Me.lblTransport.Text = "Transport"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(901, 18)
        Me.lblTitle.TabIndex = 15236
        Me.lblTitle.Text = "Transport Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(909, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15235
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
        Me.lblp.Size = New System.Drawing.Size(934, 21)
        Me.lblp.TabIndex = 15234
        Me.lblp.TabStop = False
        '
        'lblGSTTin
        '
        Me.lblGSTTin.AutoSize = True
        Me.lblGSTTin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGSTTin.Location = New System.Drawing.Point(425, 29)
        Me.lblGSTTin.Name = "lblGSTTin"
        Me.lblGSTTin.Size = New System.Drawing.Size(88, 16)
        Me.lblGSTTin.TabIndex = 15248
        Me.lblGSTTin.Text = "GSTIN / UIN :"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(934, 650)
        Me.PictureBox1.TabIndex = 15389
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 629)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(934, 21)
        Me.PictureBottom.TabIndex = 15403
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(5, 631)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(919, 19)
        Me.lblBottom.TabIndex = 15404
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUin
        '
        Me.lblUin.AutoSize = True
        Me.lblUin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUin.Location = New System.Drawing.Point(519, 29)
        Me.lblUin.Name = "lblUin"
        Me.lblUin.Size = New System.Drawing.Size(72, 16)
        Me.lblUin.TabIndex = 15405
        Me.lblUin.Text = "----------------"
        '
        'lblEInvReq
        '
        Me.lblEInvReq.AutoSize = True
        Me.lblEInvReq.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEInvReq.Location = New System.Drawing.Point(10, 111)
        Me.lblEInvReq.Name = "lblEInvReq"
        Me.lblEInvReq.Size = New System.Drawing.Size(104, 16)
        Me.lblEInvReq.TabIndex = 15407
        Me.lblEInvReq.Text = "E-Invoice Reqd."
        '
        'lblEwayWithEinv
        '
        Me.lblEwayWithEinv.AutoSize = True
        Me.lblEwayWithEinv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEwayWithEinv.Location = New System.Drawing.Point(10, 138)
        Me.lblEwayWithEinv.Name = "lblEwayWithEinv"
        Me.lblEwayWithEinv.Size = New System.Drawing.Size(223, 16)
        Me.lblEwayWithEinv.TabIndex = 15409
        Me.lblEwayWithEinv.Text = "Generate E-Way Bill within E-Invoice"
        '
        'lblSubType
        '
        Me.lblSubType.AutoSize = True
        Me.lblSubType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubType.Location = New System.Drawing.Point(20, 242)
        Me.lblSubType.Name = "lblSubType"
        Me.lblSubType.Size = New System.Drawing.Size(67, 16)
        Me.lblSubType.TabIndex = 15412
        Me.lblSubType.Text = "Sub Type"
        '
        'lblTransType
        '
        Me.lblTransType.AutoSize = True
        Me.lblTransType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransType.Location = New System.Drawing.Point(20, 269)
        Me.lblTransType.Name = "lblTransType"
        Me.lblTransType.Size = New System.Drawing.Size(114, 16)
        Me.lblTransType.TabIndex = 15413
        Me.lblTransType.Text = "Transaction Type"
        '
        'lblDispatch
        '
        Me.lblDispatch.AutoSize = True
        Me.lblDispatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispatch.Location = New System.Drawing.Point(20, 296)
        Me.lblDispatch.Name = "lblDispatch"
        Me.lblDispatch.Size = New System.Drawing.Size(165, 16)
        Me.lblDispatch.TabIndex = 15415
        Me.lblDispatch.Text = "Dispatch Details Required"
        '
        'lblDisName
        '
        Me.lblDisName.AutoSize = True
        Me.lblDisName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisName.Location = New System.Drawing.Point(25, 345)
        Me.lblDisName.Name = "lblDisName"
        Me.lblDisName.Size = New System.Drawing.Size(45, 16)
        Me.lblDisName.TabIndex = 15417
        Me.lblDisName.Text = "Name"
        '
        'lblAdd1
        '
        Me.lblAdd1.AutoSize = True
        Me.lblAdd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.Location = New System.Drawing.Point(25, 368)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.Size = New System.Drawing.Size(97, 16)
        Me.lblAdd1.TabIndex = 15419
        Me.lblAdd1.Text = "Address Line 1"
        '
        'lblAdd2
        '
        Me.lblAdd2.AutoSize = True
        Me.lblAdd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2.Location = New System.Drawing.Point(25, 394)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.Size = New System.Drawing.Size(97, 16)
        Me.lblAdd2.TabIndex = 15421
        Me.lblAdd2.Text = "Address Line 2"
        '
        'lblAdd3
        '
        Me.lblAdd3.AutoSize = True
        Me.lblAdd3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd3.Location = New System.Drawing.Point(25, 421)
        Me.lblAdd3.Name = "lblAdd3"
        Me.lblAdd3.Size = New System.Drawing.Size(97, 16)
        Me.lblAdd3.TabIndex = 15423
        Me.lblAdd3.Text = "Address Line 3"
        '
        'lblAdd4
        '
        Me.lblAdd4.AutoSize = True
        Me.lblAdd4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd4.Location = New System.Drawing.Point(25, 448)
        Me.lblAdd4.Name = "lblAdd4"
        Me.lblAdd4.Size = New System.Drawing.Size(97, 16)
        Me.lblAdd4.TabIndex = 15425
        Me.lblAdd4.Text = "Address Line 4"
        '
        'lblPlace
        '
        Me.lblPlace.AutoSize = True
        Me.lblPlace.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlace.Location = New System.Drawing.Point(500, 342)
        Me.lblPlace.Name = "lblPlace"
        Me.lblPlace.Size = New System.Drawing.Size(43, 16)
        Me.lblPlace.TabIndex = 15427
        Me.lblPlace.Text = "Place"
        '
        'lblPincode
        '
        Me.lblPincode.AutoSize = True
        Me.lblPincode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPincode.Location = New System.Drawing.Point(500, 368)
        Me.lblPincode.Name = "lblPincode"
        Me.lblPincode.Size = New System.Drawing.Size(63, 16)
        Me.lblPincode.TabIndex = 15429
        Me.lblPincode.Text = "Pin Code"
        '
        'lblDesGST
        '
        Me.lblDesGST.AutoSize = True
        Me.lblDesGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesGST.Location = New System.Drawing.Point(500, 421)
        Me.lblDesGST.Name = "lblDesGST"
        Me.lblDesGST.Size = New System.Drawing.Size(49, 16)
        Me.lblDesGST.TabIndex = 15431
        Me.lblDesGST.Text = "GSTIN"
        '
        'lblEAckNo
        '
        Me.lblEAckNo.AutoSize = True
        Me.lblEAckNo.Enabled = False
        Me.lblEAckNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEAckNo.Location = New System.Drawing.Point(20, 512)
        Me.lblEAckNo.Name = "lblEAckNo"
        Me.lblEAckNo.Size = New System.Drawing.Size(117, 16)
        Me.lblEAckNo.TabIndex = 15433
        Me.lblEAckNo.Text = "E-Invoice Ack. No."
        '
        'lblAckDate
        '
        Me.lblAckDate.AutoSize = True
        Me.lblAckDate.Enabled = False
        Me.lblAckDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAckDate.Location = New System.Drawing.Point(360, 512)
        Me.lblAckDate.Name = "lblAckDate"
        Me.lblAckDate.Size = New System.Drawing.Size(125, 16)
        Me.lblAckDate.TabIndex = 15435
        Me.lblAckDate.Text = "E-Invoice Ack. Date"
        '
        'lblEWayDate
        '
        Me.lblEWayDate.AutoSize = True
        Me.lblEWayDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEWayDate.Location = New System.Drawing.Point(360, 486)
        Me.lblEWayDate.Name = "lblEWayDate"
        Me.lblEWayDate.Size = New System.Drawing.Size(102, 16)
        Me.lblEWayDate.TabIndex = 15437
        Me.lblEWayDate.Text = "E-Way Bill Date"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(500, 394)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(39, 16)
        Me.lblState.TabIndex = 15439
        Me.lblState.Text = "State"
        '
        'lblEIrn
        '
        Me.lblEIrn.AutoSize = True
        Me.lblEIrn.Enabled = False
        Me.lblEIrn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEIrn.Location = New System.Drawing.Point(20, 541)
        Me.lblEIrn.Name = "lblEIrn"
        Me.lblEIrn.Size = New System.Drawing.Size(90, 16)
        Me.lblEIrn.TabIndex = 15443
        Me.lblEIrn.Text = "E-Invoice IRN"
        '
        'lblBillAmtDetails
        '
        Me.lblBillAmtDetails.AutoSize = True
        Me.lblBillAmtDetails.BackColor = System.Drawing.Color.Transparent
        Me.lblBillAmtDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillAmtDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBillAmtDetails.Location = New System.Drawing.Point(36, 585)
        Me.lblBillAmtDetails.Name = "lblBillAmtDetails"
        Me.lblBillAmtDetails.Size = New System.Drawing.Size(294, 16)
        Me.lblBillAmtDetails.TabIndex = 15444
        Me.lblBillAmtDetails.Text = "Bill Amt : 0.00 ; Taxable Amt : 0.00 ; Tax Amt : 0.00"
        '
        'txtEWayInvAckDateT
        '
        Me.txtEWayInvAckDateT.Location = New System.Drawing.Point(503, 509)
        Me.txtEWayInvAckDateT.Name = "txtEWayInvAckDateT"
        Me.txtEWayInvAckDateT.Size = New System.Drawing.Size(101, 25)
        Me.txtEWayInvAckDateT.TabIndex = 26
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
        Me.txtEWayInvAckDateT.Visible = False
        '
        'txtEWayBillDateT
        '
        Me.txtEWayBillDateT.Location = New System.Drawing.Point(503, 481)
        Me.txtEWayBillDateT.Name = "txtEWayBillDateT"
        Me.txtEWayBillDateT.Size = New System.Drawing.Size(101, 25)
        Me.txtEWayBillDateT.TabIndex = 24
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
        Me.txtEWayBillDateT.Visible = False
        '
        'txtDateT
        '
        Me.txtDateT.Location = New System.Drawing.Point(471, 53)
        Me.txtDateT.Name = "txtDateT"
        Me.txtDateT.Size = New System.Drawing.Size(101, 25)
        Me.txtDateT.TabIndex = 2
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
        'txtTransport
        '
        Me.txtTransport.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtTransport.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTransport.ListLoadType = CybeVia.ListLoadType.Transport
        Me.txtTransport.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTransport.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTransport.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTransport.Location = New System.Drawing.Point(130, 26)
        Me.txtTransport.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.txtTransport.Name = "txtTransport"
        Me.txtTransport.Size = New System.Drawing.Size(286, 22)
        Me.txtTransport.TabIndex = 0
        Me.txtTransport.TextControl = ""
        Me.txtTransport.TextGridListName = ""
        Me.txtTransport.TextListBefore = ""
        Me.txtTransport.TextListHeight = 114
        Me.txtTransport.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTransport.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtGRRRNo
        '
        Me.txtGRRRNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGRRRNo.Location = New System.Drawing.Point(130, 53)
        Me.txtGRRRNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtGRRRNo.Name = "txtGRRRNo"
        Me.txtGRRRNo.Size = New System.Drawing.Size(286, 22)
        Me.txtGRRRNo.TabIndex = 1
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
        'txtVechileNo
        '
        Me.txtVechileNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVechileNo.Location = New System.Drawing.Point(694, 53)
        Me.txtVechileNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtVechileNo.Name = "txtVechileNo"
        Me.txtVechileNo.Size = New System.Drawing.Size(163, 22)
        Me.txtVechileNo.TabIndex = 3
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
        'txtStation
        '
        Me.txtStation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStation.Location = New System.Drawing.Point(130, 80)
        Me.txtStation.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.Size = New System.Drawing.Size(286, 22)
        Me.txtStation.TabIndex = 4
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
        Me.txtPinNo.Location = New System.Drawing.Point(471, 80)
        Me.txtPinNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtPinNo.Name = "txtPinNo"
        Me.txtPinNo.Size = New System.Drawing.Size(130, 22)
        Me.txtPinNo.TabIndex = 5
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
        'txtEInvReq
        '
        Me.txtEInvReq.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEInvReq.Location = New System.Drawing.Point(130, 108)
        Me.txtEInvReq.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEInvReq.Name = "txtEInvReq"
        Me.txtEInvReq.Size = New System.Drawing.Size(22, 22)
        Me.txtEInvReq.TabIndex = 6
        Me.txtEInvReq.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEInvReq.TextControl = "N"
        Me.txtEInvReq.TextDecimalLen = 2
        Me.txtEInvReq.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEInvReq.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEInvReq.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEInvReq.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEInvReq.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEInvReq.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEInvReq.TextMaxLength = 0
        Me.txtEInvReq.TextPasswordChar = Nothing
        '
        'txtEWayBill
        '
        Me.txtEWayBill.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEWayBill.Location = New System.Drawing.Point(394, 111)
        Me.txtEWayBill.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEWayBill.Name = "txtEWayBill"
        Me.txtEWayBill.Size = New System.Drawing.Size(22, 22)
        Me.txtEWayBill.TabIndex = 7
        Me.txtEWayBill.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEWayBill.TextControl = "N"
        Me.txtEWayBill.TextDecimalLen = 2
        Me.txtEWayBill.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEWayBill.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEWayBill.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEWayBill.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEWayBill.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEWayBill.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEWayBill.TextMaxLength = 0
        Me.txtEWayBill.TextPasswordChar = Nothing
        '
        'txtGenEWayEInv
        '
        Me.txtGenEWayEInv.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGenEWayEInv.Location = New System.Drawing.Point(238, 136)
        Me.txtGenEWayEInv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtGenEWayEInv.Name = "txtGenEWayEInv"
        Me.txtGenEWayEInv.Size = New System.Drawing.Size(22, 22)
        Me.txtGenEWayEInv.TabIndex = 8
        Me.txtGenEWayEInv.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGenEWayEInv.TextControl = "N"
        Me.txtGenEWayEInv.TextDecimalLen = 2
        Me.txtGenEWayEInv.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGenEWayEInv.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGenEWayEInv.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGenEWayEInv.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGenEWayEInv.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtGenEWayEInv.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGenEWayEInv.TextMaxLength = 0
        Me.txtGenEWayEInv.TextPasswordChar = Nothing
        '
        'txtDisKM
        '
        Me.txtDisKM.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDisKM.Location = New System.Drawing.Point(200, 212)
        Me.txtDisKM.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDisKM.Name = "txtDisKM"
        Me.txtDisKM.Size = New System.Drawing.Size(65, 22)
        Me.txtDisKM.TabIndex = 9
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
        Me.txtDisKM.Visible = False
        '
        'txtMode
        '
        Me.txtMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMode.Location = New System.Drawing.Point(390, 212)
        Me.txtMode.Name = "txtMode"
        Me.txtMode.Size = New System.Drawing.Size(131, 22)
        Me.txtMode.TabIndex = 10
        Me.txtMode.TextControl = ""
        Me.txtMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMode.TextListHeight = 114
        Me.txtMode.Visible = False
        '
        'txtSubType
        '
        Me.txtSubType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSubType.Location = New System.Drawing.Point(200, 239)
        Me.txtSubType.Name = "txtSubType"
        Me.txtSubType.Size = New System.Drawing.Size(316, 24)
        Me.txtSubType.TabIndex = 11
        Me.txtSubType.TextControl = ""
        Me.txtSubType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSubType.TextListHeight = 114
        '
        'txtTransationType
        '
        Me.txtTransationType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransationType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTransationType.Location = New System.Drawing.Point(200, 266)
        Me.txtTransationType.Name = "txtTransationType"
        Me.txtTransationType.Size = New System.Drawing.Size(316, 24)
        Me.txtTransationType.TabIndex = 12
        Me.txtTransationType.TextControl = ""
        Me.txtTransationType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTransationType.TextListHeight = 114
        '
        'txtDispatch
        '
        Me.txtDispatch.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDispatch.Location = New System.Drawing.Point(200, 293)
        Me.txtDispatch.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDispatch.Name = "txtDispatch"
        Me.txtDispatch.Size = New System.Drawing.Size(22, 22)
        Me.txtDispatch.TabIndex = 13
        Me.txtDispatch.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDispatch.TextControl = "N"
        Me.txtDispatch.TextDecimalLen = 2
        Me.txtDispatch.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatch.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDispatch.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDispatch.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDispatch.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDispatch.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDispatch.TextMaxLength = 0
        Me.txtDispatch.TextPasswordChar = Nothing
        '
        'txtDispatchName
        '
        Me.txtDispatchName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDispatchName.Location = New System.Drawing.Point(130, 339)
        Me.txtDispatchName.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDispatchName.Name = "txtDispatchName"
        Me.txtDispatchName.Size = New System.Drawing.Size(350, 22)
        Me.txtDispatchName.TabIndex = 14
        Me.txtDispatchName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDispatchName.TextControl = ""
        Me.txtDispatchName.TextDecimalLen = 2
        Me.txtDispatchName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatchName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDispatchName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDispatchName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDispatchName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDispatchName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDispatchName.TextMaxLength = 25
        Me.txtDispatchName.TextPasswordChar = Nothing
        '
        'txtDispatchPlace
        '
        Me.txtDispatchPlace.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDispatchPlace.Location = New System.Drawing.Point(570, 339)
        Me.txtDispatchPlace.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDispatchPlace.Name = "txtDispatchPlace"
        Me.txtDispatchPlace.Size = New System.Drawing.Size(330, 22)
        Me.txtDispatchPlace.TabIndex = 19
        Me.txtDispatchPlace.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDispatchPlace.TextControl = ""
        Me.txtDispatchPlace.TextDecimalLen = 2
        Me.txtDispatchPlace.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatchPlace.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDispatchPlace.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDispatchPlace.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDispatchPlace.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDispatchPlace.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDispatchPlace.TextMaxLength = 25
        Me.txtDispatchPlace.TextPasswordChar = Nothing
        '
        'txtDispatchAdd1
        '
        Me.txtDispatchAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDispatchAdd1.Location = New System.Drawing.Point(130, 365)
        Me.txtDispatchAdd1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDispatchAdd1.Name = "txtDispatchAdd1"
        Me.txtDispatchAdd1.Size = New System.Drawing.Size(350, 22)
        Me.txtDispatchAdd1.TabIndex = 15
        Me.txtDispatchAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDispatchAdd1.TextControl = ""
        Me.txtDispatchAdd1.TextDecimalLen = 2
        Me.txtDispatchAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatchAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDispatchAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDispatchAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDispatchAdd1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDispatchAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDispatchAdd1.TextMaxLength = 25
        Me.txtDispatchAdd1.TextPasswordChar = Nothing
        '
        'txtDispatchPincode
        '
        Me.txtDispatchPincode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDispatchPincode.Location = New System.Drawing.Point(570, 365)
        Me.txtDispatchPincode.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDispatchPincode.Name = "txtDispatchPincode"
        Me.txtDispatchPincode.Size = New System.Drawing.Size(137, 22)
        Me.txtDispatchPincode.TabIndex = 20
        Me.txtDispatchPincode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDispatchPincode.TextControl = ""
        Me.txtDispatchPincode.TextDecimalLen = 2
        Me.txtDispatchPincode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatchPincode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDispatchPincode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDispatchPincode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDispatchPincode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDispatchPincode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDispatchPincode.TextMaxLength = 25
        Me.txtDispatchPincode.TextPasswordChar = Nothing
        '
        'txtDispatchAdd2
        '
        Me.txtDispatchAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDispatchAdd2.Location = New System.Drawing.Point(130, 391)
        Me.txtDispatchAdd2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDispatchAdd2.Name = "txtDispatchAdd2"
        Me.txtDispatchAdd2.Size = New System.Drawing.Size(350, 22)
        Me.txtDispatchAdd2.TabIndex = 16
        Me.txtDispatchAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDispatchAdd2.TextControl = ""
        Me.txtDispatchAdd2.TextDecimalLen = 2
        Me.txtDispatchAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatchAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDispatchAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDispatchAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDispatchAdd2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDispatchAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDispatchAdd2.TextMaxLength = 25
        Me.txtDispatchAdd2.TextPasswordChar = Nothing
        '
        'txtDispatchState
        '
        Me.txtDispatchState.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtDispatchState.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDispatchState.ListLoadType = CybeVia.ListLoadType.State
        Me.txtDispatchState.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDispatchState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDispatchState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDispatchState.Location = New System.Drawing.Point(570, 391)
        Me.txtDispatchState.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.txtDispatchState.Name = "txtDispatchState"
        Me.txtDispatchState.Size = New System.Drawing.Size(328, 22)
        Me.txtDispatchState.TabIndex = 21
        Me.txtDispatchState.TextControl = ""
        Me.txtDispatchState.TextGridListName = ""
        Me.txtDispatchState.TextListBefore = ""
        Me.txtDispatchState.TextListHeight = 114
        Me.txtDispatchState.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatchState.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDispatchAdd3
        '
        Me.txtDispatchAdd3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDispatchAdd3.Location = New System.Drawing.Point(130, 418)
        Me.txtDispatchAdd3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDispatchAdd3.Name = "txtDispatchAdd3"
        Me.txtDispatchAdd3.Size = New System.Drawing.Size(350, 22)
        Me.txtDispatchAdd3.TabIndex = 17
        Me.txtDispatchAdd3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDispatchAdd3.TextControl = ""
        Me.txtDispatchAdd3.TextDecimalLen = 2
        Me.txtDispatchAdd3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatchAdd3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDispatchAdd3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDispatchAdd3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDispatchAdd3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDispatchAdd3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDispatchAdd3.TextMaxLength = 25
        Me.txtDispatchAdd3.TextPasswordChar = Nothing
        '
        'txtDispatchGSTIN
        '
        Me.txtDispatchGSTIN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDispatchGSTIN.Location = New System.Drawing.Point(570, 418)
        Me.txtDispatchGSTIN.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDispatchGSTIN.Name = "txtDispatchGSTIN"
        Me.txtDispatchGSTIN.Size = New System.Drawing.Size(218, 22)
        Me.txtDispatchGSTIN.TabIndex = 22
        Me.txtDispatchGSTIN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDispatchGSTIN.TextControl = ""
        Me.txtDispatchGSTIN.TextDecimalLen = 2
        Me.txtDispatchGSTIN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatchGSTIN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDispatchGSTIN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDispatchGSTIN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDispatchGSTIN.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDispatchGSTIN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDispatchGSTIN.TextMaxLength = 25
        Me.txtDispatchGSTIN.TextPasswordChar = Nothing
        Me.txtDispatchGSTIN.Visible = False
        '
        'txtDispatchAdd4
        '
        Me.txtDispatchAdd4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDispatchAdd4.Location = New System.Drawing.Point(130, 445)
        Me.txtDispatchAdd4.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDispatchAdd4.Name = "txtDispatchAdd4"
        Me.txtDispatchAdd4.Size = New System.Drawing.Size(350, 22)
        Me.txtDispatchAdd4.TabIndex = 18
        Me.txtDispatchAdd4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDispatchAdd4.TextControl = ""
        Me.txtDispatchAdd4.TextDecimalLen = 2
        Me.txtDispatchAdd4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDispatchAdd4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDispatchAdd4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDispatchAdd4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDispatchAdd4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDispatchAdd4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDispatchAdd4.TextMaxLength = 25
        Me.txtDispatchAdd4.TextPasswordChar = Nothing
        '
        'txtEwayBillNo
        '
        Me.txtEwayBillNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEwayBillNo.Location = New System.Drawing.Point(145, 483)
        Me.txtEwayBillNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEwayBillNo.Name = "txtEwayBillNo"
        Me.txtEwayBillNo.Size = New System.Drawing.Size(200, 22)
        Me.txtEwayBillNo.TabIndex = 23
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
        Me.txtEwayBillNo.Visible = False
        '
        'txtEInvAckNo
        '
        Me.txtEInvAckNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEInvAckNo.Location = New System.Drawing.Point(145, 509)
        Me.txtEInvAckNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEInvAckNo.Name = "txtEInvAckNo"
        Me.txtEInvAckNo.Size = New System.Drawing.Size(200, 22)
        Me.txtEInvAckNo.TabIndex = 25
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
        Me.txtEInvAckNo.Visible = False
        '
        'txtEInvIRN
        '
        Me.txtEInvIRN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEInvIRN.Location = New System.Drawing.Point(145, 538)
        Me.txtEInvIRN.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEInvIRN.Name = "txtEInvIRN"
        Me.txtEInvIRN.Size = New System.Drawing.Size(459, 22)
        Me.txtEInvIRN.TabIndex = 27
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
        Me.txtEInvIRN.Visible = False
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(16, 321)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(894, 154)
        Me.KpGroup2.TabIndex = 15441
        Me.KpGroup2.TextControl = "Dispatch Details"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(7, 194)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(917, 376)
        Me.KpGroup1.TabIndex = 15440
        Me.KpGroup1.TextControl = ""
        '
        'frmTransport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(934, 650)
        Me.Controls.Add(Me.txtEWayInvAckDateT)
        Me.Controls.Add(Me.txtEWayBillDateT)
        Me.Controls.Add(Me.txtDateT)
        Me.Controls.Add(Me.lblBillAmtDetails)
        Me.Controls.Add(Me.txtTransport)
        Me.Controls.Add(Me.txtGRRRNo)
        Me.Controls.Add(Me.txtVechileNo)
        Me.Controls.Add(Me.txtStation)
        Me.Controls.Add(Me.txtPinNo)
        Me.Controls.Add(Me.txtEInvReq)
        Me.Controls.Add(Me.txtEWayBill)
        Me.Controls.Add(Me.txtGenEWayEInv)
        Me.Controls.Add(Me.txtDisKM)
        Me.Controls.Add(Me.txtMode)
        Me.Controls.Add(Me.txtSubType)
        Me.Controls.Add(Me.txtTransationType)
        Me.Controls.Add(Me.txtDispatch)
        Me.Controls.Add(Me.txtDispatchName)
        Me.Controls.Add(Me.txtDispatchPlace)
        Me.Controls.Add(Me.txtDispatchAdd1)
        Me.Controls.Add(Me.txtDispatchPincode)
        Me.Controls.Add(Me.txtDispatchAdd2)
        Me.Controls.Add(Me.txtDispatchState)
        Me.Controls.Add(Me.txtDispatchAdd3)
        Me.Controls.Add(Me.txtDispatchGSTIN)
        Me.Controls.Add(Me.txtDispatchAdd4)
        Me.Controls.Add(Me.txtEwayBillNo)
        Me.Controls.Add(Me.txtEInvAckNo)
        Me.Controls.Add(Me.txtEInvIRN)
        Me.Controls.Add(Me.lblEIrn)
        Me.Controls.Add(Me.lblDesGST)
        Me.Controls.Add(Me.lblEAckNo)
        Me.Controls.Add(Me.lblAckDate)
        Me.Controls.Add(Me.lblEWay)
        Me.Controls.Add(Me.lblEWayDate)
        Me.Controls.Add(Me.lblAdd4)
        Me.Controls.Add(Me.lblAdd3)
        Me.Controls.Add(Me.lblAdd2)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblAdd1)
        Me.Controls.Add(Me.lblPincode)
        Me.Controls.Add(Me.lblDisName)
        Me.Controls.Add(Me.lblPlace)
        Me.Controls.Add(Me.lblDispatch)
        Me.Controls.Add(Me.lblSubType)
        Me.Controls.Add(Me.lblTransType)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.lblModeTrans)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.lblEwayWithEinv)
        Me.Controls.Add(Me.lblEInvReq)
        Me.Controls.Add(Me.lblUin)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblGSTTin)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblEWayReq)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSGSTPer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTransport)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmTransport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTransport"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtMode As CybeVia.KPListDefault
    Friend WithEvents txtEwayBillNo As CybeVia.KPTextBox
    Friend WithEvents lblEWay As System.Windows.Forms.Label
    Friend WithEvents lblModeTrans As System.Windows.Forms.Label
    Friend WithEvents txtDisKM As CybeVia.KPTextBox
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPinNo As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEWayBill As CybeVia.KPTextBox
    Friend WithEvents lblEWayReq As System.Windows.Forms.Label
    Friend WithEvents txtStation As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVechileNo As CybeVia.KPTextBox
    Friend WithEvents lblSGSTPer As System.Windows.Forms.Label
    Friend WithEvents txtGRRRNo As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTransport As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents txtTransport As CybeVia.KPListBox
    Friend WithEvents lblGSTTin As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblUin As System.Windows.Forms.Label
    Friend WithEvents txtEInvReq As CybeVia.KPTextBox
    Friend WithEvents lblEInvReq As System.Windows.Forms.Label
    Friend WithEvents txtGenEWayEInv As CybeVia.KPTextBox
    Friend WithEvents lblEwayWithEinv As System.Windows.Forms.Label
    Friend WithEvents txtSubType As CybeVia.KPListDefault
    Friend WithEvents txtTransationType As CybeVia.KPListDefault
    Friend WithEvents lblSubType As System.Windows.Forms.Label
    Friend WithEvents lblTransType As System.Windows.Forms.Label
    Friend WithEvents txtDispatch As CybeVia.KPTextBox
    Friend WithEvents lblDispatch As System.Windows.Forms.Label
    Friend WithEvents txtDispatchName As CybeVia.KPTextBox
    Friend WithEvents lblDisName As System.Windows.Forms.Label
    Friend WithEvents txtDispatchAdd1 As CybeVia.KPTextBox
    Friend WithEvents lblAdd1 As System.Windows.Forms.Label
    Friend WithEvents txtDispatchAdd2 As CybeVia.KPTextBox
    Friend WithEvents lblAdd2 As System.Windows.Forms.Label
    Friend WithEvents txtDispatchAdd3 As CybeVia.KPTextBox
    Friend WithEvents lblAdd3 As System.Windows.Forms.Label
    Friend WithEvents txtDispatchAdd4 As CybeVia.KPTextBox
    Friend WithEvents lblAdd4 As System.Windows.Forms.Label
    Friend WithEvents txtDispatchPlace As CybeVia.KPTextBox
    Friend WithEvents lblPlace As System.Windows.Forms.Label
    Friend WithEvents txtDispatchPincode As CybeVia.KPTextBox
    Friend WithEvents lblPincode As System.Windows.Forms.Label
    Friend WithEvents txtDispatchGSTIN As CybeVia.KPTextBox
    Friend WithEvents lblDesGST As System.Windows.Forms.Label
    Friend WithEvents txtEInvAckNo As CybeVia.KPTextBox
    Friend WithEvents lblEAckNo As System.Windows.Forms.Label
    Friend WithEvents lblAckDate As System.Windows.Forms.Label
    Friend WithEvents lblEWayDate As System.Windows.Forms.Label
    Friend WithEvents txtDispatchState As CybeVia.KPListBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents lblEIrn As System.Windows.Forms.Label
    Friend WithEvents txtEInvIRN As CybeVia.KPTextBox
    Friend WithEvents lblBillAmtDetails As System.Windows.Forms.Label
    Friend WithEvents txtDateT As CybeVia.KPText
    Friend WithEvents txtEWayBillDateT As CybeVia.KPText
    Friend WithEvents txtEWayInvAckDateT As CybeVia.KPText
End Class
