<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdjDrCrNote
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblAdvance = New System.Windows.Forms.Label()
        Me.lblRegion = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.lblCrDr_Amt = New System.Windows.Forms.Label()
        Me.T3 = New System.Windows.Forms.Label()
        Me.T2 = New System.Windows.Forms.Label()
        Me.T1 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.SGST3 = New System.Windows.Forms.Label()
        Me.IGST3 = New System.Windows.Forms.Label()
        Me.TAmt3 = New System.Windows.Forms.Label()
        Me.TRate3 = New System.Windows.Forms.Label()
        Me.SGST2 = New System.Windows.Forms.Label()
        Me.IGST2 = New System.Windows.Forms.Label()
        Me.TAmt2 = New System.Windows.Forms.Label()
        Me.TRate2 = New System.Windows.Forms.Label()
        Me.SGST1 = New System.Windows.Forms.Label()
        Me.IGST1 = New System.Windows.Forms.Label()
        Me.TAmt1 = New System.Windows.Forms.Label()
        Me.TRate1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txttaxPer = New CybeVia.KPTextBox()
        Me.VchDate = New CybeVia.KPTextBox()
        Me.LstReason = New CybeVia.KPListDefault()
        Me.LstTranNature = New CybeVia.KPListDefault()
        Me.txtVchno = New CybeVia.KPTextBox()
        Me.txtUnit = New CybeVia.KPListBox()
        Me.ListITC = New CybeVia.KPListDefault()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGridW1 = New CybeVia.KPGridW()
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
        Me.PictureBox1.Size = New System.Drawing.Size(813, 472)
        Me.PictureBox1.TabIndex = 15405
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(813, 21)
        Me.lblp.TabIndex = 15406
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 451)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(813, 21)
        Me.PictureBottom.TabIndex = 15407
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(83, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(512, 18)
        Me.lblTitle.TabIndex = 15409
        Me.lblTitle.Text = "Adjustment of Debit Note Credit Note"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(790, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15408
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(156, 453)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(577, 19)
        Me.lblBottom.TabIndex = 15410
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdvance
        '
        Me.lblAdvance.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdvance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvance.Location = New System.Drawing.Point(3, 77)
        Me.lblAdvance.Name = "lblAdvance"
        Me.lblAdvance.Size = New System.Drawing.Size(764, 27)
        Me.lblAdvance.TabIndex = 15413
        Me.lblAdvance.Text = "Party Amount to be Adjusted : Rs. "
        Me.lblAdvance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRegion
        '
        Me.lblRegion.BackColor = System.Drawing.SystemColors.Control
        Me.lblRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegion.Location = New System.Drawing.Point(3, 52)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(764, 25)
        Me.lblRegion.TabIndex = 15412
        Me.lblRegion.Text = "Region : "
        Me.lblRegion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(3, 25)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(764, 27)
        Me.lblAccount.TabIndex = 15411
        Me.lblAccount.Text = "Party Name : "
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 137)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(800, 137)
        Me.KpGridW1.TabIndex = 1
        '
        'lblCrDr_Amt
        '
        Me.lblCrDr_Amt.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Amt.Location = New System.Drawing.Point(413, 279)
        Me.lblCrDr_Amt.Name = "lblCrDr_Amt"
        Me.lblCrDr_Amt.Size = New System.Drawing.Size(127, 25)
        Me.lblCrDr_Amt.TabIndex = 15415
        Me.lblCrDr_Amt.Text = "0.00"
        Me.lblCrDr_Amt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T3
        '
        Me.T3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T3.Location = New System.Drawing.Point(441, 376)
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(77, 15)
        Me.T3.TabIndex = 15438
        Me.T3.Text = "T3"
        Me.T3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T3.Visible = False
        '
        'T2
        '
        Me.T2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T2.Location = New System.Drawing.Point(441, 361)
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(77, 15)
        Me.T2.TabIndex = 15437
        Me.T2.Text = "T2"
        Me.T2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T2.Visible = False
        '
        'T1
        '
        Me.T1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T1.Location = New System.Drawing.Point(441, 346)
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(77, 15)
        Me.T1.TabIndex = 15436
        Me.T1.Text = "T1"
        Me.T1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T1.Visible = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(441, 327)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 15)
        Me.Label15.TabIndex = 15435
        Me.Label15.Text = "Total"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(714, 420)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 3
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'SGST3
        '
        Me.SGST3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST3.Location = New System.Drawing.Point(341, 375)
        Me.SGST3.Name = "SGST3"
        Me.SGST3.Size = New System.Drawing.Size(77, 15)
        Me.SGST3.TabIndex = 15434
        Me.SGST3.Text = "SGST"
        Me.SGST3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST3.Visible = False
        '
        'IGST3
        '
        Me.IGST3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST3.Location = New System.Drawing.Point(231, 375)
        Me.IGST3.Name = "IGST3"
        Me.IGST3.Size = New System.Drawing.Size(77, 15)
        Me.IGST3.TabIndex = 15433
        Me.IGST3.Text = "IGST"
        Me.IGST3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST3.Visible = False
        '
        'TAmt3
        '
        Me.TAmt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt3.Location = New System.Drawing.Point(105, 375)
        Me.TAmt3.Name = "TAmt3"
        Me.TAmt3.Size = New System.Drawing.Size(106, 15)
        Me.TAmt3.TabIndex = 15432
        Me.TAmt3.Text = "Taxable Amount"
        Me.TAmt3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt3.Visible = False
        '
        'TRate3
        '
        Me.TRate3.AutoSize = True
        Me.TRate3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate3.Location = New System.Drawing.Point(26, 375)
        Me.TRate3.Name = "TRate3"
        Me.TRate3.Size = New System.Drawing.Size(56, 15)
        Me.TRate3.TabIndex = 15431
        Me.TRate3.Text = "Tax Rate"
        Me.TRate3.Visible = False
        '
        'SGST2
        '
        Me.SGST2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST2.Location = New System.Drawing.Point(341, 360)
        Me.SGST2.Name = "SGST2"
        Me.SGST2.Size = New System.Drawing.Size(77, 15)
        Me.SGST2.TabIndex = 15430
        Me.SGST2.Text = "SGST"
        Me.SGST2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST2.Visible = False
        '
        'IGST2
        '
        Me.IGST2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST2.Location = New System.Drawing.Point(231, 360)
        Me.IGST2.Name = "IGST2"
        Me.IGST2.Size = New System.Drawing.Size(77, 15)
        Me.IGST2.TabIndex = 15429
        Me.IGST2.Text = "IGST"
        Me.IGST2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST2.Visible = False
        '
        'TAmt2
        '
        Me.TAmt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt2.Location = New System.Drawing.Point(105, 360)
        Me.TAmt2.Name = "TAmt2"
        Me.TAmt2.Size = New System.Drawing.Size(106, 15)
        Me.TAmt2.TabIndex = 15428
        Me.TAmt2.Text = "Taxable Amount"
        Me.TAmt2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt2.Visible = False
        '
        'TRate2
        '
        Me.TRate2.AutoSize = True
        Me.TRate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate2.Location = New System.Drawing.Point(26, 360)
        Me.TRate2.Name = "TRate2"
        Me.TRate2.Size = New System.Drawing.Size(56, 15)
        Me.TRate2.TabIndex = 15427
        Me.TRate2.Text = "Tax Rate"
        Me.TRate2.Visible = False
        '
        'SGST1
        '
        Me.SGST1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST1.Location = New System.Drawing.Point(341, 345)
        Me.SGST1.Name = "SGST1"
        Me.SGST1.Size = New System.Drawing.Size(77, 15)
        Me.SGST1.TabIndex = 15426
        Me.SGST1.Text = "SGST"
        Me.SGST1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST1.Visible = False
        '
        'IGST1
        '
        Me.IGST1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST1.Location = New System.Drawing.Point(231, 345)
        Me.IGST1.Name = "IGST1"
        Me.IGST1.Size = New System.Drawing.Size(77, 15)
        Me.IGST1.TabIndex = 15425
        Me.IGST1.Text = "IGST"
        Me.IGST1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST1.Visible = False
        '
        'TAmt1
        '
        Me.TAmt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt1.Location = New System.Drawing.Point(105, 345)
        Me.TAmt1.Name = "TAmt1"
        Me.TAmt1.Size = New System.Drawing.Size(106, 15)
        Me.TAmt1.TabIndex = 15424
        Me.TAmt1.Text = "Taxable Amount"
        Me.TAmt1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt1.Visible = False
        '
        'TRate1
        '
        Me.TRate1.AutoSize = True
        Me.TRate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate1.Location = New System.Drawing.Point(26, 345)
        Me.TRate1.Name = "TRate1"
        Me.TRate1.Size = New System.Drawing.Size(56, 15)
        Me.TRate1.TabIndex = 15423
        Me.TRate1.Text = "Tax Rate"
        Me.TRate1.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(341, 326)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 15)
        Me.Label6.TabIndex = 15422
        Me.Label6.Text = "SGST"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(231, 326)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 15)
        Me.Label5.TabIndex = 15421
        Me.Label5.Text = "IGST"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(105, 326)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 15)
        Me.Label1.TabIndex = 15420
        Me.Label1.Text = "Taxable Amount"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 326)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 15419
        Me.Label2.Text = "Tax Rate"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(615, 422)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label3.Location = New System.Drawing.Point(12, 418)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(485, 27)
        Me.Label3.TabIndex = 15439
        Me.Label3.Text = "Adjustment Would Be Refect In : GSTR1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 111)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 21)
        Me.Label12.TabIndex = 153008
        Me.Label12.Text = "Reason"
        '
        'txttaxPer
        '
        Me.txttaxPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txttaxPer.Location = New System.Drawing.Point(577, 175)
        Me.txttaxPer.Name = "txttaxPer"
        Me.txttaxPer.Size = New System.Drawing.Size(143, 22)
        Me.txttaxPer.TabIndex = 1
        Me.txttaxPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txttaxPer.TextControl = ""
        Me.txttaxPer.TextDecimalLen = 2
        Me.txttaxPer.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txttaxPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txttaxPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txttaxPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txttaxPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txttaxPer.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txttaxPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txttaxPer.TextMaxLength = 0
        Me.txttaxPer.TextPasswordChar = Nothing
        Me.txttaxPer.Visible = False
        '
        'VchDate
        '
        Me.VchDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.VchDate.Location = New System.Drawing.Point(403, 214)
        Me.VchDate.Name = "VchDate"
        Me.VchDate.Size = New System.Drawing.Size(143, 22)
        Me.VchDate.TabIndex = 1
        Me.VchDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.VchDate.TextControl = "01-04-2020"
        Me.VchDate.TextDecimalLen = 2
        Me.VchDate.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.VchDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.VchDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.VchDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.VchDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.VchDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.VchDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.VchDate.TextMaxLength = 0
        Me.VchDate.TextPasswordChar = Nothing
        Me.VchDate.Visible = False
        '
        'LstReason
        '
        Me.LstReason.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstReason.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstReason.Location = New System.Drawing.Point(93, 107)
        Me.LstReason.Name = "LstReason"
        Me.LstReason.Size = New System.Drawing.Size(342, 23)
        Me.LstReason.TabIndex = 0
        Me.LstReason.TextControl = ""
        Me.LstReason.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstReason.TextListHeight = 114
        '
        'LstTranNature
        '
        Me.LstTranNature.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstTranNature.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstTranNature.Location = New System.Drawing.Point(268, 243)
        Me.LstTranNature.Name = "LstTranNature"
        Me.LstTranNature.Size = New System.Drawing.Size(118, 23)
        Me.LstTranNature.TabIndex = 1
        Me.LstTranNature.TextControl = ""
        Me.LstTranNature.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstTranNature.TextListHeight = 114
        Me.LstTranNature.Visible = False
        '
        'txtVchno
        '
        Me.txtVchno.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchno.Location = New System.Drawing.Point(268, 156)
        Me.txtVchno.Name = "txtVchno"
        Me.txtVchno.Size = New System.Drawing.Size(143, 22)
        Me.txtVchno.TabIndex = 1
        Me.txtVchno.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchno.TextControl = ""
        Me.txtVchno.TextDecimalLen = 2
        Me.txtVchno.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtVchno.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchno.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchno.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchno.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchno.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchno.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchno.TextMaxLength = 0
        Me.txtVchno.TextPasswordChar = Nothing
        Me.txtVchno.Visible = False
        '
        'txtUnit
        '
        Me.txtUnit.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtUnit.ListParameterGrpCode_CodeAllocate = -1
        Me.txtUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnit.Location = New System.Drawing.Point(268, 184)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(209, 24)
        Me.txtUnit.TabIndex = 1
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextGridListName = ""
        Me.txtUnit.TextListBefore = ""
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtUnit.Visible = False
        '
        'ListITC
        '
        Me.ListITC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListITC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListITC.Location = New System.Drawing.Point(268, 214)
        Me.ListITC.Name = "ListITC"
        Me.ListITC.Size = New System.Drawing.Size(118, 23)
        Me.ListITC.TabIndex = 1
        Me.ListITC.TextControl = ""
        Me.ListITC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListITC.TextListHeight = 114
        Me.ListITC.Visible = False
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(12, 301)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(535, 109)
        Me.KpGroup2.TabIndex = 15418
        Me.KpGroup2.TextControl = "Tax Summary"
        '
        'frmAdjDrCrNote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(813, 472)
        Me.Controls.Add(Me.txttaxPer)
        Me.Controls.Add(Me.VchDate)
        Me.Controls.Add(Me.LstReason)
        Me.Controls.Add(Me.LstTranNature)
        Me.Controls.Add(Me.txtVchno)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.ListITC)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.T3)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.SGST3)
        Me.Controls.Add(Me.IGST3)
        Me.Controls.Add(Me.TAmt3)
        Me.Controls.Add(Me.TRate3)
        Me.Controls.Add(Me.SGST2)
        Me.Controls.Add(Me.IGST2)
        Me.Controls.Add(Me.TAmt2)
        Me.Controls.Add(Me.TRate2)
        Me.Controls.Add(Me.SGST1)
        Me.Controls.Add(Me.IGST1)
        Me.Controls.Add(Me.TAmt1)
        Me.Controls.Add(Me.TRate1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblCrDr_Amt)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblAdvance)
        Me.Controls.Add(Me.lblRegion)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAdjDrCrNote"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAdjDrCrNote"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblAdvance As System.Windows.Forms.Label
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents lblCrDr_Amt As System.Windows.Forms.Label
    Friend WithEvents T3 As System.Windows.Forms.Label
    Friend WithEvents T2 As System.Windows.Forms.Label
    Friend WithEvents T1 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents SGST3 As System.Windows.Forms.Label
    Friend WithEvents IGST3 As System.Windows.Forms.Label
    Friend WithEvents TAmt3 As System.Windows.Forms.Label
    Friend WithEvents TRate3 As System.Windows.Forms.Label
    Friend WithEvents SGST2 As System.Windows.Forms.Label
    Friend WithEvents IGST2 As System.Windows.Forms.Label
    Friend WithEvents TAmt2 As System.Windows.Forms.Label
    Friend WithEvents TRate2 As System.Windows.Forms.Label
    Friend WithEvents SGST1 As System.Windows.Forms.Label
    Friend WithEvents IGST1 As System.Windows.Forms.Label
    Friend WithEvents TAmt1 As System.Windows.Forms.Label
    Friend WithEvents TRate1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUnit As CybeVia.KPListBox
    Friend WithEvents ListITC As CybeVia.KPListDefault
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LstReason As CybeVia.KPListDefault
    Friend WithEvents txtVchno As CybeVia.KPTextBox
    Friend WithEvents LstTranNature As CybeVia.KPListDefault
    Friend WithEvents VchDate As CybeVia.KPTextBox
    Friend WithEvents txttaxPer As CybeVia.KPTextBox
End Class
