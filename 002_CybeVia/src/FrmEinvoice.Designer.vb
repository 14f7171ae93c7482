<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinvoice
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEinvoice))
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.MastList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.lblVehicleType = New System.Windows.Forms.Label()
        Me.lblvehicleNo = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lbldistance = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.lbltransportmode = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lbltdocdate = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lbltdocno = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lbltid = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lbltransport = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblrcvrcity = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblrcvraddress3 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lblrcvraddress2 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblrcvraddress1 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblrcvrpincode = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblrcvrgstin = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblrcvrstate = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblrcvrname = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblsupcity = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblsupaddress3 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblsupaddress2 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblsupaddress1 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblsuppincode = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblsupgstin = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblsuppstate = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblSupName = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblSubType = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblsupptype = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbldocdate = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblDocno = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblRemark1 = New System.Windows.Forms.Label()
        Me.cmdGenerate = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTestMode = New System.Windows.Forms.Label()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "SGST %"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 150
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(300, 108)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(78, 20)
        Me.TextBox1.TabIndex = 15562
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        Me.TextBox1.Visible = False
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.MastList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(16, 456)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(805, 82)
        Me.MastList.TabIndex = 15561
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 300
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Desc"
        Me.ColumnHeader2.Width = 300
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "HSN"
        Me.ColumnHeader3.Width = 200
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Qty."
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Unit"
        Me.ColumnHeader5.Width = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "CGST %"
        Me.ColumnHeader6.Width = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "IGST %"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 150
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Cess %"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 150
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "TaxableAmt"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 200
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 435)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(808, 20)
        Me.Label3.TabIndex = 15560
        Me.Label3.Text = "Part - C"
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.LightGray
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(13, 311)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(808, 20)
        Me.Label59.TabIndex = 15559
        Me.Label59.Text = "Part - B"
        '
        'lblVehicleType
        '
        Me.lblVehicleType.AutoSize = True
        Me.lblVehicleType.BackColor = System.Drawing.Color.White
        Me.lblVehicleType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVehicleType.Location = New System.Drawing.Point(533, 411)
        Me.lblVehicleType.Name = "lblVehicleType"
        Me.lblVehicleType.Size = New System.Drawing.Size(127, 16)
        Me.lblVehicleType.TabIndex = 15558
        Me.lblVehicleType.Text = "_________________"
        '
        'lblvehicleNo
        '
        Me.lblvehicleNo.AutoSize = True
        Me.lblvehicleNo.BackColor = System.Drawing.Color.White
        Me.lblvehicleNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblvehicleNo.Location = New System.Drawing.Point(148, 411)
        Me.lblvehicleNo.Name = "lblvehicleNo"
        Me.lblvehicleNo.Size = New System.Drawing.Size(127, 16)
        Me.lblvehicleNo.TabIndex = 15557
        Me.lblvehicleNo.Text = "_________________"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.White
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(398, 411)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(88, 16)
        Me.Label56.TabIndex = 15556
        Me.Label56.Text = "Vehicle Type"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.White
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(13, 411)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(77, 16)
        Me.Label55.TabIndex = 15555
        Me.Label55.Text = "Vehicle No."
        '
        'lbldistance
        '
        Me.lbldistance.AutoSize = True
        Me.lbldistance.BackColor = System.Drawing.Color.White
        Me.lbldistance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldistance.Location = New System.Drawing.Point(533, 386)
        Me.lbldistance.Name = "lbldistance"
        Me.lbldistance.Size = New System.Drawing.Size(127, 16)
        Me.lbldistance.TabIndex = 15554
        Me.lbldistance.Text = "_________________"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.White
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(398, 386)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(61, 16)
        Me.Label52.TabIndex = 15553
        Me.Label52.Text = "Distance"
        '
        'lbltransportmode
        '
        Me.lbltransportmode.AutoSize = True
        Me.lbltransportmode.BackColor = System.Drawing.Color.White
        Me.lbltransportmode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltransportmode.Location = New System.Drawing.Point(148, 386)
        Me.lbltransportmode.Name = "lbltransportmode"
        Me.lbltransportmode.Size = New System.Drawing.Size(127, 16)
        Me.lbltransportmode.TabIndex = 15552
        Me.lbltransportmode.Text = "_________________"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.White
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(13, 386)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(104, 16)
        Me.Label54.TabIndex = 15551
        Me.Label54.Text = "Transport Mode"
        '
        'lbltdocdate
        '
        Me.lbltdocdate.AutoSize = True
        Me.lbltdocdate.BackColor = System.Drawing.Color.White
        Me.lbltdocdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltdocdate.Location = New System.Drawing.Point(533, 361)
        Me.lbltdocdate.Name = "lbltdocdate"
        Me.lbltdocdate.Size = New System.Drawing.Size(127, 16)
        Me.lbltdocdate.TabIndex = 15550
        Me.lbltdocdate.Text = "_________________"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.White
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(398, 361)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(126, 16)
        Me.Label50.TabIndex = 15549
        Me.Label50.Text = "Transport Doc Date"
        '
        'lbltdocno
        '
        Me.lbltdocno.AutoSize = True
        Me.lbltdocno.BackColor = System.Drawing.Color.White
        Me.lbltdocno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltdocno.Location = New System.Drawing.Point(148, 361)
        Me.lbltdocno.Name = "lbltdocno"
        Me.lbltdocno.Size = New System.Drawing.Size(127, 16)
        Me.lbltdocno.TabIndex = 15548
        Me.lbltdocno.Text = "_________________"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.White
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(13, 361)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(115, 16)
        Me.Label48.TabIndex = 15547
        Me.Label48.Text = "Transport Doc No"
        '
        'lbltid
        '
        Me.lbltid.AutoSize = True
        Me.lbltid.BackColor = System.Drawing.Color.White
        Me.lbltid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltid.Location = New System.Drawing.Point(533, 336)
        Me.lbltid.Name = "lbltid"
        Me.lbltid.Size = New System.Drawing.Size(127, 16)
        Me.lbltid.TabIndex = 15546
        Me.lbltid.Text = "_________________"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(398, 336)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(82, 16)
        Me.Label46.TabIndex = 15545
        Me.Label46.Text = "Transport ID"
        '
        'lbltransport
        '
        Me.lbltransport.AutoSize = True
        Me.lbltransport.BackColor = System.Drawing.Color.White
        Me.lbltransport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltransport.Location = New System.Drawing.Point(148, 336)
        Me.lbltransport.Name = "lbltransport"
        Me.lbltransport.Size = New System.Drawing.Size(127, 16)
        Me.lbltransport.TabIndex = 15544
        Me.lbltransport.Text = "_________________"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.White
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(13, 336)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(106, 16)
        Me.Label44.TabIndex = 15543
        Me.Label44.Text = "Transport Name"
        '
        'lblrcvrcity
        '
        Me.lblrcvrcity.AutoSize = True
        Me.lblrcvrcity.BackColor = System.Drawing.Color.White
        Me.lblrcvrcity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrcvrcity.Location = New System.Drawing.Point(533, 286)
        Me.lblrcvrcity.Name = "lblrcvrcity"
        Me.lblrcvrcity.Size = New System.Drawing.Size(127, 16)
        Me.lblrcvrcity.TabIndex = 15542
        Me.lblrcvrcity.Text = "_________________"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.White
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(398, 286)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(88, 16)
        Me.Label40.TabIndex = 15541
        Me.Label40.Text = "Receiver City"
        '
        'lblrcvraddress3
        '
        Me.lblrcvraddress3.AutoSize = True
        Me.lblrcvraddress3.BackColor = System.Drawing.Color.White
        Me.lblrcvraddress3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrcvraddress3.Location = New System.Drawing.Point(148, 286)
        Me.lblrcvraddress3.Name = "lblrcvraddress3"
        Me.lblrcvraddress3.Size = New System.Drawing.Size(127, 16)
        Me.lblrcvraddress3.TabIndex = 15540
        Me.lblrcvraddress3.Text = "_________________"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(13, 286)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(127, 16)
        Me.Label38.TabIndex = 15539
        Me.Label38.Text = "Receiver Address 3"
        '
        'lblrcvraddress2
        '
        Me.lblrcvraddress2.AutoSize = True
        Me.lblrcvraddress2.BackColor = System.Drawing.Color.White
        Me.lblrcvraddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrcvraddress2.Location = New System.Drawing.Point(533, 261)
        Me.lblrcvraddress2.Name = "lblrcvraddress2"
        Me.lblrcvraddress2.Size = New System.Drawing.Size(127, 16)
        Me.lblrcvraddress2.TabIndex = 15538
        Me.lblrcvraddress2.Text = "_________________"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(398, 261)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(124, 16)
        Me.Label36.TabIndex = 15537
        Me.Label36.Text = "Receiver Address2"
        '
        'lblrcvraddress1
        '
        Me.lblrcvraddress1.AutoSize = True
        Me.lblrcvraddress1.BackColor = System.Drawing.Color.White
        Me.lblrcvraddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrcvraddress1.Location = New System.Drawing.Point(148, 261)
        Me.lblrcvraddress1.Name = "lblrcvraddress1"
        Me.lblrcvraddress1.Size = New System.Drawing.Size(127, 16)
        Me.lblrcvraddress1.TabIndex = 15536
        Me.lblrcvraddress1.Text = "_________________"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(13, 261)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(124, 16)
        Me.Label34.TabIndex = 15535
        Me.Label34.Text = "Receiver Address1"
        '
        'lblrcvrpincode
        '
        Me.lblrcvrpincode.AutoSize = True
        Me.lblrcvrpincode.BackColor = System.Drawing.Color.White
        Me.lblrcvrpincode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrcvrpincode.Location = New System.Drawing.Point(533, 236)
        Me.lblrcvrpincode.Name = "lblrcvrpincode"
        Me.lblrcvrpincode.Size = New System.Drawing.Size(127, 16)
        Me.lblrcvrpincode.TabIndex = 15534
        Me.lblrcvrpincode.Text = "_________________"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(398, 236)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(118, 16)
        Me.Label32.TabIndex = 15533
        Me.Label32.Text = "Receiver PinCode"
        '
        'lblrcvrgstin
        '
        Me.lblrcvrgstin.AutoSize = True
        Me.lblrcvrgstin.BackColor = System.Drawing.Color.White
        Me.lblrcvrgstin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrcvrgstin.Location = New System.Drawing.Point(148, 236)
        Me.lblrcvrgstin.Name = "lblrcvrgstin"
        Me.lblrcvrgstin.Size = New System.Drawing.Size(127, 16)
        Me.lblrcvrgstin.TabIndex = 15532
        Me.lblrcvrgstin.Text = "_________________"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(13, 236)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(107, 16)
        Me.Label30.TabIndex = 15531
        Me.Label30.Text = "Receiver GSTIN"
        '
        'lblrcvrstate
        '
        Me.lblrcvrstate.AutoSize = True
        Me.lblrcvrstate.BackColor = System.Drawing.Color.White
        Me.lblrcvrstate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrcvrstate.Location = New System.Drawing.Point(533, 211)
        Me.lblrcvrstate.Name = "lblrcvrstate"
        Me.lblrcvrstate.Size = New System.Drawing.Size(127, 16)
        Me.lblrcvrstate.TabIndex = 15530
        Me.lblrcvrstate.Text = "_________________"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(398, 211)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(97, 16)
        Me.Label28.TabIndex = 15529
        Me.Label28.Text = "Receiver State"
        '
        'lblrcvrname
        '
        Me.lblrcvrname.AutoSize = True
        Me.lblrcvrname.BackColor = System.Drawing.Color.White
        Me.lblrcvrname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrcvrname.Location = New System.Drawing.Point(148, 211)
        Me.lblrcvrname.Name = "lblrcvrname"
        Me.lblrcvrname.Size = New System.Drawing.Size(127, 16)
        Me.lblrcvrname.TabIndex = 15528
        Me.lblrcvrname.Text = "_________________"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(13, 211)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(103, 16)
        Me.Label26.TabIndex = 15527
        Me.Label26.Text = "Receiver Name"
        '
        'lblsupcity
        '
        Me.lblsupcity.AutoSize = True
        Me.lblsupcity.BackColor = System.Drawing.Color.White
        Me.lblsupcity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsupcity.Location = New System.Drawing.Point(533, 186)
        Me.lblsupcity.Name = "lblsupcity"
        Me.lblsupcity.Size = New System.Drawing.Size(127, 16)
        Me.lblsupcity.TabIndex = 15526
        Me.lblsupcity.Text = "_________________"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(398, 186)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 16)
        Me.Label24.TabIndex = 15525
        Me.Label24.Text = "Supplier City"
        '
        'lblsupaddress3
        '
        Me.lblsupaddress3.AutoSize = True
        Me.lblsupaddress3.BackColor = System.Drawing.Color.White
        Me.lblsupaddress3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsupaddress3.Location = New System.Drawing.Point(148, 186)
        Me.lblsupaddress3.Name = "lblsupaddress3"
        Me.lblsupaddress3.Size = New System.Drawing.Size(127, 16)
        Me.lblsupaddress3.TabIndex = 15524
        Me.lblsupaddress3.Text = "_________________"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(13, 186)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(122, 16)
        Me.Label22.TabIndex = 15523
        Me.Label22.Text = "Supplier Address 3"
        '
        'lblsupaddress2
        '
        Me.lblsupaddress2.AutoSize = True
        Me.lblsupaddress2.BackColor = System.Drawing.Color.White
        Me.lblsupaddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsupaddress2.Location = New System.Drawing.Point(533, 161)
        Me.lblsupaddress2.Name = "lblsupaddress2"
        Me.lblsupaddress2.Size = New System.Drawing.Size(127, 16)
        Me.lblsupaddress2.TabIndex = 15522
        Me.lblsupaddress2.Text = "_________________"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(398, 161)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(122, 16)
        Me.Label20.TabIndex = 15521
        Me.Label20.Text = "Supplier Address 2"
        '
        'lblsupaddress1
        '
        Me.lblsupaddress1.AutoSize = True
        Me.lblsupaddress1.BackColor = System.Drawing.Color.White
        Me.lblsupaddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsupaddress1.Location = New System.Drawing.Point(148, 161)
        Me.lblsupaddress1.Name = "lblsupaddress1"
        Me.lblsupaddress1.Size = New System.Drawing.Size(127, 16)
        Me.lblsupaddress1.TabIndex = 15520
        Me.lblsupaddress1.Text = "_________________"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(13, 161)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(122, 16)
        Me.Label18.TabIndex = 15519
        Me.Label18.Text = "Supplier Address 1"
        '
        'lblsuppincode
        '
        Me.lblsuppincode.AutoSize = True
        Me.lblsuppincode.BackColor = System.Drawing.Color.White
        Me.lblsuppincode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsuppincode.Location = New System.Drawing.Point(533, 136)
        Me.lblsuppincode.Name = "lblsuppincode"
        Me.lblsuppincode.Size = New System.Drawing.Size(127, 16)
        Me.lblsuppincode.TabIndex = 15518
        Me.lblsuppincode.Text = "_________________"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(398, 136)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(113, 16)
        Me.Label16.TabIndex = 15517
        Me.Label16.Text = "Supplier PinCode"
        '
        'lblsupgstin
        '
        Me.lblsupgstin.AutoSize = True
        Me.lblsupgstin.BackColor = System.Drawing.Color.White
        Me.lblsupgstin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsupgstin.Location = New System.Drawing.Point(148, 136)
        Me.lblsupgstin.Name = "lblsupgstin"
        Me.lblsupgstin.Size = New System.Drawing.Size(127, 16)
        Me.lblsupgstin.TabIndex = 15516
        Me.lblsupgstin.Text = "_________________"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(13, 136)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(102, 16)
        Me.Label14.TabIndex = 15515
        Me.Label14.Text = "Supplier GSTIN"
        '
        'lblsuppstate
        '
        Me.lblsuppstate.AutoSize = True
        Me.lblsuppstate.BackColor = System.Drawing.Color.White
        Me.lblsuppstate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsuppstate.Location = New System.Drawing.Point(533, 111)
        Me.lblsuppstate.Name = "lblsuppstate"
        Me.lblsuppstate.Size = New System.Drawing.Size(127, 16)
        Me.lblsuppstate.TabIndex = 15514
        Me.lblsuppstate.Text = "_________________"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(398, 111)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 16)
        Me.Label12.TabIndex = 15513
        Me.Label12.Text = "Supplier State"
        '
        'lblSupName
        '
        Me.lblSupName.AutoSize = True
        Me.lblSupName.BackColor = System.Drawing.Color.White
        Me.lblSupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupName.Location = New System.Drawing.Point(148, 111)
        Me.lblSupName.Name = "lblSupName"
        Me.lblSupName.Size = New System.Drawing.Size(127, 16)
        Me.lblSupName.TabIndex = 15512
        Me.lblSupName.Text = "_________________"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 111)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 16)
        Me.Label10.TabIndex = 15511
        Me.Label10.Text = "Supplier Name"
        '
        'lblSubType
        '
        Me.lblSubType.AutoSize = True
        Me.lblSubType.BackColor = System.Drawing.Color.White
        Me.lblSubType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubType.Location = New System.Drawing.Point(533, 86)
        Me.lblSubType.Name = "lblSubType"
        Me.lblSubType.Size = New System.Drawing.Size(127, 16)
        Me.lblSubType.TabIndex = 15510
        Me.lblSubType.Text = "_________________"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(398, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 16)
        Me.Label8.TabIndex = 15509
        Me.Label8.Text = "Sub Type"
        '
        'lblsupptype
        '
        Me.lblsupptype.AutoSize = True
        Me.lblsupptype.BackColor = System.Drawing.Color.White
        Me.lblsupptype.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsupptype.Location = New System.Drawing.Point(148, 86)
        Me.lblsupptype.Name = "lblsupptype"
        Me.lblsupptype.Size = New System.Drawing.Size(127, 16)
        Me.lblsupptype.TabIndex = 15508
        Me.lblsupptype.Text = "_________________"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 16)
        Me.Label6.TabIndex = 15507
        Me.Label6.Text = "Supply Type"
        '
        'lbldocdate
        '
        Me.lbldocdate.AutoSize = True
        Me.lbldocdate.BackColor = System.Drawing.Color.White
        Me.lbldocdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldocdate.Location = New System.Drawing.Point(533, 61)
        Me.lbldocdate.Name = "lbldocdate"
        Me.lbldocdate.Size = New System.Drawing.Size(127, 16)
        Me.lbldocdate.TabIndex = 15506
        Me.lbldocdate.Text = "_________________"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(398, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 16)
        Me.Label4.TabIndex = 15505
        Me.Label4.Text = "Document Date"
        '
        'lblDocno
        '
        Me.lblDocno.AutoSize = True
        Me.lblDocno.BackColor = System.Drawing.Color.White
        Me.lblDocno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocno.Location = New System.Drawing.Point(148, 61)
        Me.lblDocno.Name = "lblDocno"
        Me.lblDocno.Size = New System.Drawing.Size(127, 16)
        Me.lblDocno.TabIndex = 15504
        Me.lblDocno.Text = "_________________"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 16)
        Me.Label2.TabIndex = 15503
        Me.Label2.Text = "Document No."
        '
        'lblRemark1
        '
        Me.lblRemark1.BackColor = System.Drawing.Color.LightGray
        Me.lblRemark1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark1.Location = New System.Drawing.Point(13, 36)
        Me.lblRemark1.Name = "lblRemark1"
        Me.lblRemark1.Size = New System.Drawing.Size(805, 20)
        Me.lblRemark1.TabIndex = 15502
        Me.lblRemark1.Text = "Part - A"
        '
        'cmdGenerate
        '
        Me.cmdGenerate.Location = New System.Drawing.Point(297, 545)
        Me.cmdGenerate.Name = "cmdGenerate"
        Me.cmdGenerate.Size = New System.Drawing.Size(80, 23)
        Me.cmdGenerate.TabIndex = 15500
        Me.cmdGenerate.Text = "Generate"
        Me.cmdGenerate.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(383, 544)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 25)
        Me.Button1.TabIndex = 15501
        Me.Button1.Text = "Quit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(280, -26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(600, 24)
        Me.Label1.TabIndex = 15498
        Me.Label1.Text = "Dollar Barcode Label Printing"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(-2, 26)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(838, 550)
        Me.PictureBox1.TabIndex = 15497
        Me.PictureBox1.TabStop = False
        '
        'lblTestMode
        '
        Me.lblTestMode.AutoSize = True
        Me.lblTestMode.BackColor = System.Drawing.Color.White
        Me.lblTestMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestMode.ForeColor = System.Drawing.Color.Purple
        Me.lblTestMode.Location = New System.Drawing.Point(13, 548)
        Me.lblTestMode.Name = "lblTestMode"
        Me.lblTestMode.Size = New System.Drawing.Size(161, 16)
        Me.lblTestMode.TabIndex = 15563
        Me.lblTestMode.Text = "*Running In Testing Mode"
        Me.lblTestMode.Visible = False
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15499
        Me.KpBackScreen1.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(190, 545)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(101, 23)
        Me.Button2.TabIndex = 15564
        Me.Button2.Text = "Download E-Way"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'FrmEinvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 648)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lblTestMode)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.MastList)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.lblVehicleType)
        Me.Controls.Add(Me.lblvehicleNo)
        Me.Controls.Add(Me.Label56)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.lbldistance)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.lbltransportmode)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.lbltdocdate)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.lbltdocno)
        Me.Controls.Add(Me.Label48)
        Me.Controls.Add(Me.lbltid)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.lbltransport)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.lblrcvrcity)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.lblrcvraddress3)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.lblrcvraddress2)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.lblrcvraddress1)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.lblrcvrpincode)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.lblrcvrgstin)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.lblrcvrstate)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.lblrcvrname)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.lblsupcity)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.lblsupaddress3)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.lblsupaddress2)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.lblsupaddress1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.lblsuppincode)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblsupgstin)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblsuppstate)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblSupName)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblSubType)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblsupptype)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lbldocdate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblDocno)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblRemark1)
        Me.Controls.Add(Me.cmdGenerate)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmEinvoice"
        Me.ShowInTaskbar = False
        Me.Text = "FrmEinvoice"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents lblVehicleType As System.Windows.Forms.Label
    Friend WithEvents lblvehicleNo As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents lbldistance As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents lbltransportmode As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents lbltdocdate As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents lbltdocno As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents lbltid As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents lbltransport As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lblrcvrcity As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents lblrcvraddress3 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents lblrcvraddress2 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblrcvraddress1 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents lblrcvrpincode As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblrcvrgstin As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lblrcvrstate As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblrcvrname As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblsupcity As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblsupaddress3 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblsupaddress2 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblsupaddress1 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblsuppincode As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblsupgstin As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblsuppstate As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblSupName As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblSubType As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblsupptype As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbldocdate As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblDocno As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblRemark1 As System.Windows.Forms.Label
    Friend WithEvents cmdGenerate As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents lblTestMode As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
