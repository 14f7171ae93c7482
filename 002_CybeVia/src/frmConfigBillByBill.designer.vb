<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigBillByBill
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
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lblRefGrp = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPickDueDateFromGrp = New CybeVia.KPTextBox()
        Me.txtBillRefGrp = New CybeVia.KPListDefault()
        Me.txtAutoPartyPur = New CybeVia.KPTextBox()
        Me.txtAutoPartySale = New CybeVia.KPTextBox()
        Me.txtEnableBillRefNarr = New CybeVia.KPTextBox()
        Me.txtShowPendingRef = New CybeVia.KPTextBox()
        Me.txtEnforceFullAmt = New CybeVia.KPTextBox()
        Me.txtBillByBill = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBillByBillNonParty = New CybeVia.KPTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtOrginialBillAmtWithPenRef = New CybeVia.KPTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 2)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(186, 20)
        Me.Label8.TabIndex = 15129
        Me.Label8.Text = "Bill Reference Group"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(567, 2)
        Me.lblClose.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(23, 22)
        Me.lblClose.TabIndex = 15130
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(416, 470)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(124, 22)
        Me.TextBox2.TabIndex = 15127
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(16, 474)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(125, 22)
        Me.TextBox1.TabIndex = 15126
        Me.TextBox1.Visible = False
        '
        'lblRefGrp
        '
        Me.lblRefGrp.AutoSize = True
        Me.lblRefGrp.Enabled = False
        Me.lblRefGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefGrp.Location = New System.Drawing.Point(13, 69)
        Me.lblRefGrp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRefGrp.Name = "lblRefGrp"
        Me.lblRefGrp.Size = New System.Drawing.Size(234, 20)
        Me.lblRefGrp.TabIndex = 15125
        Me.lblRefGrp.Text = "Tag Bill Reference Group with"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(232, 470)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 257)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(327, 20)
        Me.Label6.TabIndex = 15124
        Me.Label6.Text = "Auto Create Party References in Purchase"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 226)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(365, 20)
        Me.Label7.TabIndex = 15123
        Me.Label7.Text = "Auto Create Party References in Sales Voucher"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 196)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(245, 20)
        Me.Label5.TabIndex = 15122
        Me.Label5.Text = "Enable Bill Reference Narration"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 165)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(375, 20)
        Me.Label3.TabIndex = 15121
        Me.Label3.Text = "Show Pending References till Voucher Date Only"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 135)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(345, 20)
        Me.Label2.TabIndex = 15120
        Me.Label2.Text = "Enforce Full amount allocation to References"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 37)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(234, 20)
        Me.Label1.TabIndex = 15119
        Me.Label1.Text = "Enable Grouping of Reference"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(596, 27)
        Me.Label9.TabIndex = 15131
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(596, 509)
        Me.PictureBox1.TabIndex = 15132
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 103)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(298, 20)
        Me.Label4.TabIndex = 15134
        Me.Label4.Text = "Pick Due Days From Reference Group"
        '
        'txtPickDueDateFromGrp
        '
        Me.txtPickDueDateFromGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPickDueDateFromGrp.Enabled = False
        Me.txtPickDueDateFromGrp.Location = New System.Drawing.Point(487, 100)
        Me.txtPickDueDateFromGrp.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPickDueDateFromGrp.Name = "txtPickDueDateFromGrp"
        Me.txtPickDueDateFromGrp.Size = New System.Drawing.Size(29, 27)
        Me.txtPickDueDateFromGrp.TabIndex = 2
        Me.txtPickDueDateFromGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPickDueDateFromGrp.TextControl = "N"
        Me.txtPickDueDateFromGrp.TextDecimalLen = 2
        Me.txtPickDueDateFromGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPickDueDateFromGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPickDueDateFromGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickDueDateFromGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPickDueDateFromGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPickDueDateFromGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPickDueDateFromGrp.TextMaxLength = 0
        Me.txtPickDueDateFromGrp.TextPasswordChar = Nothing
        '
        'txtBillRefGrp
        '
        Me.txtBillRefGrp.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillRefGrp.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtBillRefGrp.Location = New System.Drawing.Point(324, 65)
        Me.txtBillRefGrp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtBillRefGrp.Name = "txtBillRefGrp"
        Me.txtBillRefGrp.Size = New System.Drawing.Size(197, 27)
        Me.txtBillRefGrp.TabIndex = 1
        Me.txtBillRefGrp.TextControl = ""
        Me.txtBillRefGrp.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBillRefGrp.TextListHeight = 114
        Me.txtBillRefGrp.Visible = False
        '
        'txtAutoPartyPur
        '
        Me.txtAutoPartyPur.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoPartyPur.Location = New System.Drawing.Point(487, 254)
        Me.txtAutoPartyPur.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtAutoPartyPur.Name = "txtAutoPartyPur"
        Me.txtAutoPartyPur.Size = New System.Drawing.Size(29, 27)
        Me.txtAutoPartyPur.TabIndex = 7
        Me.txtAutoPartyPur.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoPartyPur.TextControl = "N"
        Me.txtAutoPartyPur.TextDecimalLen = 2
        Me.txtAutoPartyPur.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoPartyPur.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoPartyPur.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoPartyPur.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoPartyPur.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoPartyPur.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoPartyPur.TextMaxLength = 0
        Me.txtAutoPartyPur.TextPasswordChar = Nothing
        '
        'txtAutoPartySale
        '
        Me.txtAutoPartySale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoPartySale.Location = New System.Drawing.Point(487, 223)
        Me.txtAutoPartySale.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtAutoPartySale.Name = "txtAutoPartySale"
        Me.txtAutoPartySale.Size = New System.Drawing.Size(29, 27)
        Me.txtAutoPartySale.TabIndex = 6
        Me.txtAutoPartySale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoPartySale.TextControl = "N"
        Me.txtAutoPartySale.TextDecimalLen = 2
        Me.txtAutoPartySale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoPartySale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoPartySale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoPartySale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoPartySale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoPartySale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoPartySale.TextMaxLength = 0
        Me.txtAutoPartySale.TextPasswordChar = Nothing
        '
        'txtEnableBillRefNarr
        '
        Me.txtEnableBillRefNarr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableBillRefNarr.Location = New System.Drawing.Point(487, 192)
        Me.txtEnableBillRefNarr.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEnableBillRefNarr.Name = "txtEnableBillRefNarr"
        Me.txtEnableBillRefNarr.Size = New System.Drawing.Size(29, 27)
        Me.txtEnableBillRefNarr.TabIndex = 5
        Me.txtEnableBillRefNarr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableBillRefNarr.TextControl = "N"
        Me.txtEnableBillRefNarr.TextDecimalLen = 2
        Me.txtEnableBillRefNarr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableBillRefNarr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableBillRefNarr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBillRefNarr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableBillRefNarr.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableBillRefNarr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableBillRefNarr.TextMaxLength = 0
        Me.txtEnableBillRefNarr.TextPasswordChar = Nothing
        '
        'txtShowPendingRef
        '
        Me.txtShowPendingRef.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowPendingRef.Location = New System.Drawing.Point(487, 161)
        Me.txtShowPendingRef.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtShowPendingRef.Name = "txtShowPendingRef"
        Me.txtShowPendingRef.Size = New System.Drawing.Size(29, 27)
        Me.txtShowPendingRef.TabIndex = 4
        Me.txtShowPendingRef.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowPendingRef.TextControl = "N"
        Me.txtShowPendingRef.TextDecimalLen = 2
        Me.txtShowPendingRef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowPendingRef.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowPendingRef.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPendingRef.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowPendingRef.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPendingRef.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPendingRef.TextMaxLength = 0
        Me.txtShowPendingRef.TextPasswordChar = Nothing
        '
        'txtEnforceFullAmt
        '
        Me.txtEnforceFullAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnforceFullAmt.Location = New System.Drawing.Point(487, 132)
        Me.txtEnforceFullAmt.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEnforceFullAmt.Name = "txtEnforceFullAmt"
        Me.txtEnforceFullAmt.Size = New System.Drawing.Size(29, 27)
        Me.txtEnforceFullAmt.TabIndex = 3
        Me.txtEnforceFullAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnforceFullAmt.TextControl = "N"
        Me.txtEnforceFullAmt.TextDecimalLen = 2
        Me.txtEnforceFullAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnforceFullAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnforceFullAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnforceFullAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnforceFullAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnforceFullAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnforceFullAmt.TextMaxLength = 0
        Me.txtEnforceFullAmt.TextPasswordChar = Nothing
        '
        'txtBillByBill
        '
        Me.txtBillByBill.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBillByBill.Location = New System.Drawing.Point(485, 33)
        Me.txtBillByBill.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtBillByBill.Name = "txtBillByBill"
        Me.txtBillByBill.Size = New System.Drawing.Size(29, 27)
        Me.txtBillByBill.TabIndex = 0
        Me.txtBillByBill.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBillByBill.TextControl = "N"
        Me.txtBillByBill.TextDecimalLen = 2
        Me.txtBillByBill.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBillByBill.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBillByBill.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBillByBill.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBillByBill.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBillByBill.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBillByBill.TextMaxLength = 0
        Me.txtBillByBill.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(487, 286)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(29, 27)
        Me.KpTextBox1.TabIndex = 8
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 289)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(402, 20)
        Me.Label10.TabIndex = 15136
        Me.Label10.Text = "Consider Org. Invoice Date for due date in purchase "
        '
        'txtBillByBillNonParty
        '
        Me.txtBillByBillNonParty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBillByBillNonParty.Location = New System.Drawing.Point(487, 318)
        Me.txtBillByBillNonParty.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtBillByBillNonParty.Name = "txtBillByBillNonParty"
        Me.txtBillByBillNonParty.Size = New System.Drawing.Size(29, 27)
        Me.txtBillByBillNonParty.TabIndex = 9
        Me.txtBillByBillNonParty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBillByBillNonParty.TextControl = "N"
        Me.txtBillByBillNonParty.TextDecimalLen = 2
        Me.txtBillByBillNonParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBillByBillNonParty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBillByBillNonParty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBillByBillNonParty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBillByBillNonParty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBillByBillNonParty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBillByBillNonParty.TextMaxLength = 0
        Me.txtBillByBillNonParty.TextPasswordChar = Nothing
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 321)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(362, 20)
        Me.Label11.TabIndex = 15138
        Me.Label11.Text = "Enable Bill by Bill Detail in Non-Party Accounts"
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(487, 348)
        Me.KpTextBox3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(29, 27)
        Me.KpTextBox3.TabIndex = 10
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = "N"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 352)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(365, 20)
        Me.Label12.TabIndex = 15140
        Me.Label12.Text = "Show Fully Cleared References During Append "
        '
        'txtOrginialBillAmtWithPenRef
        '
        Me.txtOrginialBillAmtWithPenRef.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOrginialBillAmtWithPenRef.Location = New System.Drawing.Point(486, 380)
        Me.txtOrginialBillAmtWithPenRef.Margin = New System.Windows.Forms.Padding(5)
        Me.txtOrginialBillAmtWithPenRef.Name = "txtOrginialBillAmtWithPenRef"
        Me.txtOrginialBillAmtWithPenRef.Size = New System.Drawing.Size(29, 27)
        Me.txtOrginialBillAmtWithPenRef.TabIndex = 11
        Me.txtOrginialBillAmtWithPenRef.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOrginialBillAmtWithPenRef.TextControl = "N"
        Me.txtOrginialBillAmtWithPenRef.TextDecimalLen = 2
        Me.txtOrginialBillAmtWithPenRef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOrginialBillAmtWithPenRef.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOrginialBillAmtWithPenRef.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOrginialBillAmtWithPenRef.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOrginialBillAmtWithPenRef.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOrginialBillAmtWithPenRef.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOrginialBillAmtWithPenRef.TextMaxLength = 0
        Me.txtOrginialBillAmtWithPenRef.TextPasswordChar = Nothing
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 384)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(386, 20)
        Me.Label13.TabIndex = 15142
        Me.Label13.Text = "Show Original Bill Amount with Pending Reference"
        '
        'frmConfigBillByBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 509)
        Me.Controls.Add(Me.txtOrginialBillAmtWithPenRef)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.KpTextBox3)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtBillByBillNonParty)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtBillRefGrp)
        Me.Controls.Add(Me.txtPickDueDateFromGrp)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.lblRefGrp)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtAutoPartyPur)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtAutoPartySale)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtEnableBillRefNarr)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtShowPendingRef)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtEnforceFullAmt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtBillByBill)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmConfigBillByBill"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigBillByBill"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBillRefGrp As CybeVia.KPListDefault
    Friend WithEvents lblRefGrp As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtAutoPartyPur As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAutoPartySale As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEnableBillRefNarr As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtShowPendingRef As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEnforceFullAmt As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBillByBill As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPickDueDateFromGrp As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBillByBillNonParty As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtOrginialBillAmtWithPenRef As CybeVia.KPTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
