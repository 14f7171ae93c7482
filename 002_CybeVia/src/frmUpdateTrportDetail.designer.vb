<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateTrportDetail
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtTransport = New CybeVia.KPListBox()
        Me.txtGRRRNO = New CybeVia.KPTextBox()
        Me.txtGRDate = New CybeVia.KPTextBox()
        Me.txtVehicleNo = New CybeVia.KPTextBox()
        Me.txtStation = New CybeVia.KPTextBox()
        Me.txtPincode = New CybeVia.KPTextBox()
        Me.txtEWayBillReq = New CybeVia.KPListDefault()
        Me.txtDistance = New CybeVia.KPTextBox()
        Me.txtListModeofTrans = New CybeVia.KPListDefault()
        Me.txtEwayBillNo = New CybeVia.KPTextBox()
        Me.KpGridUpdateTransportDetail = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 15)
        Me.Label1.TabIndex = 15259
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 15)
        Me.Label2.TabIndex = 15260
        Me.Label2.Text = "Label2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(843, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 15)
        Me.Label3.TabIndex = 15261
        Me.Label3.Text = "Label3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(843, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 15)
        Me.Label4.TabIndex = 15262
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(382, 494)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(71, 21)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(549, 494)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(71, 21)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtTransport
        '
        Me.txtTransport.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTransport.ListLoadType = CybeVia.ListLoadType.Transport
        Me.txtTransport.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTransport.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTransport.Location = New System.Drawing.Point(411, 136)
        Me.txtTransport.Name = "txtTransport"
        Me.txtTransport.Size = New System.Drawing.Size(209, 24)
        Me.txtTransport.TabIndex = 15276
        Me.txtTransport.TextControl = ""
        Me.txtTransport.TextListHeight = 114
        Me.txtTransport.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTransport.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTransport.Visible = False
        '
        'txtGRRRNO
        '
        Me.txtGRRRNO.Location = New System.Drawing.Point(411, 166)
        Me.txtGRRRNO.Name = "txtGRRRNO"
        Me.txtGRRRNO.Size = New System.Drawing.Size(143, 22)
        Me.txtGRRRNO.TabIndex = 15268
        Me.txtGRRRNO.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGRRRNO.TextControl = ""
        Me.txtGRRRNO.TextDecimalLen = 2
        Me.txtGRRRNO.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGRRRNO.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGRRRNO.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGRRRNO.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtGRRRNO.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGRRRNO.TextMaxLength = 0
        Me.txtGRRRNO.TextPasswordChar = Nothing
        Me.txtGRRRNO.Visible = False
        '
        'txtGRDate
        '
        Me.txtGRDate.Location = New System.Drawing.Point(411, 194)
        Me.txtGRDate.Name = "txtGRDate"
        Me.txtGRDate.Size = New System.Drawing.Size(143, 22)
        Me.txtGRDate.TabIndex = 15266
        Me.txtGRDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGRDate.TextControl = "18-01-2019"
        Me.txtGRDate.TextDecimalLen = 2
        Me.txtGRDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGRDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGRDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGRDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtGRDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGRDate.TextMaxLength = 0
        Me.txtGRDate.TextPasswordChar = Nothing
        Me.txtGRDate.Visible = False
        '
        'txtVehicleNo
        '
        Me.txtVehicleNo.Location = New System.Drawing.Point(411, 222)
        Me.txtVehicleNo.Name = "txtVehicleNo"
        Me.txtVehicleNo.Size = New System.Drawing.Size(143, 22)
        Me.txtVehicleNo.TabIndex = 15270
        Me.txtVehicleNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVehicleNo.TextControl = ""
        Me.txtVehicleNo.TextDecimalLen = 2
        Me.txtVehicleNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVehicleNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVehicleNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVehicleNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVehicleNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVehicleNo.TextMaxLength = 0
        Me.txtVehicleNo.TextPasswordChar = Nothing
        Me.txtVehicleNo.Visible = False
        '
        'txtStation
        '
        Me.txtStation.Location = New System.Drawing.Point(411, 250)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.Size = New System.Drawing.Size(143, 22)
        Me.txtStation.TabIndex = 15269
        Me.txtStation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStation.TextControl = ""
        Me.txtStation.TextDecimalLen = 2
        Me.txtStation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStation.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtStation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStation.TextMaxLength = 0
        Me.txtStation.TextPasswordChar = Nothing
        Me.txtStation.Visible = False
        '
        'txtPincode
        '
        Me.txtPincode.Location = New System.Drawing.Point(411, 278)
        Me.txtPincode.Name = "txtPincode"
        Me.txtPincode.Size = New System.Drawing.Size(143, 22)
        Me.txtPincode.TabIndex = 15271
        Me.txtPincode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPincode.TextControl = ""
        Me.txtPincode.TextDecimalLen = 2
        Me.txtPincode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPincode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPincode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPincode.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtPincode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPincode.TextMaxLength = 0
        Me.txtPincode.TextPasswordChar = Nothing
        Me.txtPincode.Visible = False
        '
        'txtEWayBillReq
        '
        Me.txtEWayBillReq.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEWayBillReq.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEWayBillReq.Location = New System.Drawing.Point(411, 306)
        Me.txtEWayBillReq.Name = "txtEWayBillReq"
        Me.txtEWayBillReq.Size = New System.Drawing.Size(70, 23)
        Me.txtEWayBillReq.TabIndex = 15275
        Me.txtEWayBillReq.TextControl = ""
        Me.txtEWayBillReq.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEWayBillReq.TextListHeight = 114
        Me.txtEWayBillReq.Visible = False
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(411, 333)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.Size = New System.Drawing.Size(143, 22)
        Me.txtDistance.TabIndex = 15272
        Me.txtDistance.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDistance.TextControl = ""
        Me.txtDistance.TextDecimalLen = 2
        Me.txtDistance.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDistance.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDistance.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDistance.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtDistance.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDistance.TextMaxLength = 0
        Me.txtDistance.TextPasswordChar = Nothing
        Me.txtDistance.Visible = False
        '
        'txtListModeofTrans
        '
        Me.txtListModeofTrans.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtListModeofTrans.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtListModeofTrans.Location = New System.Drawing.Point(411, 361)
        Me.txtListModeofTrans.Name = "txtListModeofTrans"
        Me.txtListModeofTrans.Size = New System.Drawing.Size(209, 23)
        Me.txtListModeofTrans.TabIndex = 15267
        Me.txtListModeofTrans.TextControl = ""
        Me.txtListModeofTrans.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtListModeofTrans.TextListHeight = 114
        Me.txtListModeofTrans.Visible = False
        '
        'txtEwayBillNo
        '
        Me.txtEwayBillNo.Location = New System.Drawing.Point(411, 390)
        Me.txtEwayBillNo.Name = "txtEwayBillNo"
        Me.txtEwayBillNo.Size = New System.Drawing.Size(143, 22)
        Me.txtEwayBillNo.TabIndex = 15274
        Me.txtEwayBillNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEwayBillNo.TextControl = ""
        Me.txtEwayBillNo.TextDecimalLen = 2
        Me.txtEwayBillNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEwayBillNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEwayBillNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEwayBillNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtEwayBillNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEwayBillNo.TextMaxLength = 0
        Me.txtEwayBillNo.TextPasswordChar = Nothing
        Me.txtEwayBillNo.Visible = False
        '
        'KpGridUpdateTransportDetail
        '
        Me.KpGridUpdateTransportDetail.BackColor = System.Drawing.Color.Transparent
        Me.KpGridUpdateTransportDetail.Location = New System.Drawing.Point(10, 100)
        Me.KpGridUpdateTransportDetail.Name = "KpGridUpdateTransportDetail"
        Me.KpGridUpdateTransportDetail.Size = New System.Drawing.Size(840, 387)
        Me.KpGridUpdateTransportDetail.TabIndex = 0
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15257
        Me.KpBackScreen1.TabStop = False
        '
        'frmUpdateTrportDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1283, 648)
        Me.Controls.Add(Me.txtTransport)
        Me.Controls.Add(Me.txtGRRRNO)
        Me.Controls.Add(Me.txtGRDate)
        Me.Controls.Add(Me.txtVehicleNo)
        Me.Controls.Add(Me.txtStation)
        Me.Controls.Add(Me.txtPincode)
        Me.Controls.Add(Me.txtEWayBillReq)
        Me.Controls.Add(Me.txtDistance)
        Me.Controls.Add(Me.txtListModeofTrans)
        Me.Controls.Add(Me.txtEwayBillNo)
        Me.Controls.Add(Me.KpGridUpdateTransportDetail)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmUpdateTrportDetail"
        Me.ShowInTaskbar = False
        Me.Text = "frmUpdateTransportDetail"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtGRDate As KPTextBox
    Friend WithEvents txtListModeofTrans As KPListDefault
    Friend WithEvents txtGRRRNO As KPTextBox
    Friend WithEvents txtStation As KPTextBox
    Friend WithEvents txtVehicleNo As KPTextBox
    Friend WithEvents txtPincode As KPTextBox
    Friend WithEvents txtDistance As KPTextBox
    Friend WithEvents txtEwayBillNo As KPTextBox
    Friend WithEvents txtEWayBillReq As KPListDefault
    Friend WithEvents txtTransport As KPListBox
    Friend WithEvents KpGridUpdateTransportDetail As KPGridW
End Class
