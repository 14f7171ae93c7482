<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVchBillingDetails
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTransport = New System.Windows.Forms.Label()
        Me.lblTypeDealer = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblStateCode = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.txtGSTBasis = New KPListDefault()
        Me.txtDealer = New KPListDefault()
        Me.txtState = New KPListBox()
        Me.txtAadhaar = New KPTextBox()
        Me.txtGSTIN = New KPTextBox()
        Me.txtPan = New KPTextBox()
        Me.txtEMail = New KPTextBox()
        Me.txtMob1 = New KPTextBox()
        Me.txtPartyName = New KPTextBox()
        Me.txtAdd4 = New KPTextBox()
        Me.txtAdd3 = New KPTextBox()
        Me.txtAdd2 = New KPTextBox()
        Me.txtAdd1 = New KPTextBox()
        Me.KpGroup1 = New KPGroup()
        Me.txtSearchBy = New KPTextBox()
        Me.lblSearchBy = New System.Windows.Forms.Label()
        Me.cmdGSTValidate = New System.Windows.Forms.Button()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(549, 17)
        Me.lblTitle.TabIndex = 15239
        Me.lblTitle.Text = "Billing / Shipping Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(564, 1)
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
        Me.lblp.Location = New System.Drawing.Point(-2, -1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(585, 21)
        Me.lblp.TabIndex = 15237
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(584, 566)
        Me.PictureBox1.TabIndex = 15245
        Me.PictureBox1.TabStop = False
        '
        'lblTransport
        '
        Me.lblTransport.AutoSize = True
        Me.lblTransport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransport.Location = New System.Drawing.Point(21, 49)
        Me.lblTransport.Name = "lblTransport"
        Me.lblTransport.Size = New System.Drawing.Size(117, 16)
        Me.lblTransport.TabIndex = 15246
        Me.lblTransport.Text = "GST Report Basis"
        '
        'lblTypeDealer
        '
        Me.lblTypeDealer.AutoSize = True
        Me.lblTypeDealer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeDealer.Location = New System.Drawing.Point(21, 87)
        Me.lblTypeDealer.Name = "lblTypeDealer"
        Me.lblTypeDealer.Size = New System.Drawing.Size(98, 16)
        Me.lblTypeDealer.TabIndex = 15248
        Me.lblTypeDealer.Text = "Type of Dealer"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(39, 220)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 22)
        Me.Label22.TabIndex = 15255
        Me.Label22.Text = "Address"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(39, 188)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 22)
        Me.Label2.TabIndex = 15257
        Me.Label2.Text = "Party Name"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(39, 329)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(79, 16)
        Me.Label27.TabIndex = 15259
        Me.Label27.Text = "State Name"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(39, 359)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 16)
        Me.Label10.TabIndex = 15261
        Me.Label10.Text = "Mobile  No."
        '
        'lblStateCode
        '
        Me.lblStateCode.AutoSize = True
        Me.lblStateCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStateCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStateCode.Location = New System.Drawing.Point(438, 323)
        Me.lblStateCode.Name = "lblStateCode"
        Me.lblStateCode.Size = New System.Drawing.Size(78, 16)
        Me.lblStateCode.TabIndex = 15262
        Me.lblStateCode.Text = "( Code : 07 )"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(39, 389)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 16)
        Me.Label4.TabIndex = 15264
        Me.Label4.Text = "Email ID"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(39, 419)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 16)
        Me.Label5.TabIndex = 15266
        Me.Label5.Text = "IT PAN"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(39, 449)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 16)
        Me.Label6.TabIndex = 15268
        Me.Label6.Text = "GSTIN/UIN"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(39, 479)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 16)
        Me.Label7.TabIndex = 15270
        Me.Label7.Text = "Aadhaar No."
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(266, 531)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 14
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'txtGSTBasis
        '
        Me.txtGSTBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGSTBasis.ListLoadType = ListLoadType.AccCategory
        Me.txtGSTBasis.Location = New System.Drawing.Point(172, 42)
        Me.txtGSTBasis.Name = "txtGSTBasis"
        Me.txtGSTBasis.Size = New System.Drawing.Size(374, 23)
        Me.txtGSTBasis.TabIndex = 0
        Me.txtGSTBasis.TextControl = ""
        Me.txtGSTBasis.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtGSTBasis.TextListHeight = 114
        '
        'txtDealer
        '
        Me.txtDealer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDealer.ListLoadType = ListLoadType.AccCategory
        Me.txtDealer.Location = New System.Drawing.Point(172, 80)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.Size = New System.Drawing.Size(374, 23)
        Me.txtDealer.TabIndex = 1
        Me.txtDealer.TextControl = ""
        Me.txtDealer.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtDealer.TextListHeight = 114
        '
        'txtState
        '
        Me.txtState.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtState.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtState.ListLoadType = ListLoadType.State
        Me.txtState.ListParameterGrpCode_CodeAllocate = -1
        Me.txtState.ListTextCategoryType = TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(172, 323)
        Me.txtState.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(233, 22)
        Me.txtState.TabIndex = 8
        Me.txtState.TextControl = "Delhi"
        Me.txtState.TextGridListName = ""
        Me.txtState.TextListBefore = ""
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = TextListLocked.LockFalse
        Me.txtState.TextListValid = TextListValid.ValidTrue
        '
        'txtAadhaar
        '
        Me.txtAadhaar.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAadhaar.Location = New System.Drawing.Point(172, 473)
        Me.txtAadhaar.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAadhaar.Name = "txtAadhaar"
        Me.txtAadhaar.Size = New System.Drawing.Size(233, 22)
        Me.txtAadhaar.TabIndex = 13
        Me.txtAadhaar.TextAlign = TextAlign.TextAlignLeft
        Me.txtAadhaar.TextControl = ""
        Me.txtAadhaar.TextDecimalLen = 2
        Me.txtAadhaar.TextListLocked = TextListLocked.LockFalse
        Me.txtAadhaar.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAadhaar.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAadhaar.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAadhaar.TextLoadType = TextLoadType.ProperCase
        Me.txtAadhaar.TextLocked = TextLocked.LockFalse
        Me.txtAadhaar.TextMaxLength = 25
        Me.txtAadhaar.TextPasswordChar = Nothing
        '
        'txtGSTIN
        '
        Me.txtGSTIN.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtGSTIN.Location = New System.Drawing.Point(172, 443)
        Me.txtGSTIN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGSTIN.Name = "txtGSTIN"
        Me.txtGSTIN.Size = New System.Drawing.Size(233, 22)
        Me.txtGSTIN.TabIndex = 12
        Me.txtGSTIN.TextAlign = TextAlign.TextAlignLeft
        Me.txtGSTIN.TextControl = ""
        Me.txtGSTIN.TextDecimalLen = 2
        Me.txtGSTIN.TextListLocked = TextListLocked.LockFalse
        Me.txtGSTIN.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtGSTIN.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSTIN.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtGSTIN.TextLoadType = TextLoadType.UpperCase
        Me.txtGSTIN.TextLocked = TextLocked.LockFalse
        Me.txtGSTIN.TextMaxLength = 20
        Me.txtGSTIN.TextPasswordChar = Nothing
        '
        'txtPan
        '
        Me.txtPan.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPan.Location = New System.Drawing.Point(172, 413)
        Me.txtPan.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPan.Name = "txtPan"
        Me.txtPan.Size = New System.Drawing.Size(233, 22)
        Me.txtPan.TabIndex = 11
        Me.txtPan.TextAlign = TextAlign.TextAlignLeft
        Me.txtPan.TextControl = ""
        Me.txtPan.TextDecimalLen = 2
        Me.txtPan.TextListLocked = TextListLocked.LockFalse
        Me.txtPan.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPan.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPan.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPan.TextLoadType = TextLoadType.ProperCase
        Me.txtPan.TextLocked = TextLocked.LockFalse
        Me.txtPan.TextMaxLength = 20
        Me.txtPan.TextPasswordChar = Nothing
        '
        'txtEMail
        '
        Me.txtEMail.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEMail.Location = New System.Drawing.Point(172, 383)
        Me.txtEMail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(233, 22)
        Me.txtEMail.TabIndex = 10
        Me.txtEMail.TextAlign = TextAlign.TextAlignLeft
        Me.txtEMail.TextControl = ""
        Me.txtEMail.TextDecimalLen = 2
        Me.txtEMail.TextListLocked = TextListLocked.LockFalse
        Me.txtEMail.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEMail.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEMail.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEMail.TextLoadType = TextLoadType.Email
        Me.txtEMail.TextLocked = TextLocked.LockFalse
        Me.txtEMail.TextMaxLength = 50
        Me.txtEMail.TextPasswordChar = Nothing
        '
        'txtMob1
        '
        Me.txtMob1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMob1.Location = New System.Drawing.Point(172, 353)
        Me.txtMob1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMob1.Name = "txtMob1"
        Me.txtMob1.Size = New System.Drawing.Size(233, 22)
        Me.txtMob1.TabIndex = 9
        Me.txtMob1.TextAlign = TextAlign.TextAlignLeft
        Me.txtMob1.TextControl = ""
        Me.txtMob1.TextDecimalLen = 2
        Me.txtMob1.TextListLocked = TextListLocked.LockFalse
        Me.txtMob1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMob1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMob1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMob1.TextLoadType = TextLoadType.ProperCase
        Me.txtMob1.TextLocked = TextLocked.LockFalse
        Me.txtMob1.TextMaxLength = 20
        Me.txtMob1.TextPasswordChar = Nothing
        '
        'txtPartyName
        '
        Me.txtPartyName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPartyName.Location = New System.Drawing.Point(172, 188)
        Me.txtPartyName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPartyName.Name = "txtPartyName"
        Me.txtPartyName.Size = New System.Drawing.Size(373, 22)
        Me.txtPartyName.TabIndex = 3
        Me.txtPartyName.TextAlign = TextAlign.TextAlignLeft
        Me.txtPartyName.TextControl = ""
        Me.txtPartyName.TextDecimalLen = 2
        Me.txtPartyName.TextListLocked = TextListLocked.LockFalse
        Me.txtPartyName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPartyName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPartyName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPartyName.TextLoadType = TextLoadType.ProperCase
        Me.txtPartyName.TextLocked = TextLocked.LockFalse
        Me.txtPartyName.TextMaxLength = 50
        Me.txtPartyName.TextPasswordChar = Nothing
        '
        'txtAdd4
        '
        Me.txtAdd4.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd4.Location = New System.Drawing.Point(172, 293)
        Me.txtAdd4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd4.Name = "txtAdd4"
        Me.txtAdd4.Size = New System.Drawing.Size(373, 22)
        Me.txtAdd4.TabIndex = 7
        Me.txtAdd4.TextAlign = TextAlign.TextAlignLeft
        Me.txtAdd4.TextControl = ""
        Me.txtAdd4.TextDecimalLen = 2
        Me.txtAdd4.TextListLocked = TextListLocked.LockFalse
        Me.txtAdd4.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAdd4.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd4.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAdd4.TextLoadType = TextLoadType.ProperCase
        Me.txtAdd4.TextLocked = TextLocked.LockFalse
        Me.txtAdd4.TextMaxLength = 50
        Me.txtAdd4.TextPasswordChar = Nothing
        '
        'txtAdd3
        '
        Me.txtAdd3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd3.Location = New System.Drawing.Point(172, 268)
        Me.txtAdd3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(373, 22)
        Me.txtAdd3.TabIndex = 6
        Me.txtAdd3.TextAlign = TextAlign.TextAlignLeft
        Me.txtAdd3.TextControl = ""
        Me.txtAdd3.TextDecimalLen = 2
        Me.txtAdd3.TextListLocked = TextListLocked.LockFalse
        Me.txtAdd3.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAdd3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd3.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAdd3.TextLoadType = TextLoadType.ProperCase
        Me.txtAdd3.TextLocked = TextLocked.LockFalse
        Me.txtAdd3.TextMaxLength = 50
        Me.txtAdd3.TextPasswordChar = Nothing
        '
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(172, 245)
        Me.txtAdd2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(373, 22)
        Me.txtAdd2.TabIndex = 5
        Me.txtAdd2.TextAlign = TextAlign.TextAlignLeft
        Me.txtAdd2.TextControl = ""
        Me.txtAdd2.TextDecimalLen = 2
        Me.txtAdd2.TextListLocked = TextListLocked.LockFalse
        Me.txtAdd2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAdd2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAdd2.TextLoadType = TextLoadType.ProperCase
        Me.txtAdd2.TextLocked = TextLocked.LockFalse
        Me.txtAdd2.TextMaxLength = 50
        Me.txtAdd2.TextPasswordChar = Nothing
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(172, 220)
        Me.txtAdd1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(373, 22)
        Me.txtAdd1.TabIndex = 4
        Me.txtAdd1.TextAlign = TextAlign.TextAlignLeft
        Me.txtAdd1.TextControl = ""
        Me.txtAdd1.TextDecimalLen = 2
        Me.txtAdd1.TextListLocked = TextListLocked.LockFalse
        Me.txtAdd1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAdd1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAdd1.TextLoadType = TextLoadType.ProperCase
        Me.txtAdd1.TextLocked = TextLocked.LockFalse
        Me.txtAdd1.TextMaxLength = 50
        Me.txtAdd1.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(24, 124)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(548, 392)
        Me.KpGroup1.TabIndex = 15250
        Me.KpGroup1.TextControl = "Billing/Shipping Details"
        '
        'txtSearchBy
        '
        Me.txtSearchBy.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSearchBy.Location = New System.Drawing.Point(172, 157)
        Me.txtSearchBy.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSearchBy.Name = "txtSearchBy"
        Me.txtSearchBy.Size = New System.Drawing.Size(373, 22)
        Me.txtSearchBy.TabIndex = 2
        Me.txtSearchBy.TextAlign = TextAlign.TextAlignLeft
        Me.txtSearchBy.TextControl = ""
        Me.txtSearchBy.TextDecimalLen = 2
        Me.txtSearchBy.TextListLocked = TextListLocked.LockFalse
        Me.txtSearchBy.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSearchBy.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSearchBy.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSearchBy.TextLoadType = TextLoadType.ProperCase
        Me.txtSearchBy.TextLocked = TextLocked.LockFalse
        Me.txtSearchBy.TextMaxLength = 50
        Me.txtSearchBy.TextPasswordChar = Nothing
        '
        'lblSearchBy
        '
        Me.lblSearchBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchBy.Location = New System.Drawing.Point(39, 157)
        Me.lblSearchBy.Name = "lblSearchBy"
        Me.lblSearchBy.Size = New System.Drawing.Size(126, 22)
        Me.lblSearchBy.TabIndex = 15272
        Me.lblSearchBy.Text = "Search By Party"
        '
        'cmdGSTValidate
        '
        Me.cmdGSTValidate.Location = New System.Drawing.Point(423, 446)
        Me.cmdGSTValidate.Name = "cmdGSTValidate"
        Me.cmdGSTValidate.Size = New System.Drawing.Size(102, 23)
        Me.cmdGSTValidate.TabIndex = 15273
        Me.cmdGSTValidate.Text = "GSTIN Validate"
        Me.cmdGSTValidate.UseVisualStyleBackColor = True
        '
        'frmVchBillingDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 566)
        Me.Controls.Add(Me.cmdGSTValidate)
        Me.Controls.Add(Me.txtSearchBy)
        Me.Controls.Add(Me.lblSearchBy)
        Me.Controls.Add(Me.txtGSTBasis)
        Me.Controls.Add(Me.txtDealer)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.txtAadhaar)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtGSTIN)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPan)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtEMail)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblStateCode)
        Me.Controls.Add(Me.txtMob1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txtPartyName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtAdd4)
        Me.Controls.Add(Me.txtAdd3)
        Me.Controls.Add(Me.txtAdd2)
        Me.Controls.Add(Me.txtAdd1)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.lblTypeDealer)
        Me.Controls.Add(Me.lblTransport)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchBillingDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVchBillingDetails"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTransport As System.Windows.Forms.Label
    Friend WithEvents txtGSTBasis As KPListDefault
    Friend WithEvents txtDealer As KPListDefault
    Friend WithEvents lblTypeDealer As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents txtAdd4 As KPTextBox
    Friend WithEvents txtAdd3 As KPTextBox
    Friend WithEvents txtAdd2 As KPTextBox
    Friend WithEvents txtAdd1 As KPTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtPartyName As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtState As KPListBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtMob1 As KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblStateCode As System.Windows.Forms.Label
    Friend WithEvents txtEMail As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPan As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGSTIN As KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAadhaar As KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents txtSearchBy As KPTextBox
    Friend WithEvents lblSearchBy As System.Windows.Forms.Label
    Friend WithEvents cmdGSTValidate As System.Windows.Forms.Button
End Class
