<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigIndent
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
        Me.txtAutoCreateAdjIndentRef = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtRistrictStkTransferWithoutIndent = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtPendingIndentTillDate = New CybeVia.KPTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPendingChallanItemWise = New CybeVia.KPTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRistrictModifyIndentAdjWithStkTransfer = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPurcRequisition = New CybeVia.KPTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtProductionOrder = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtHideValue = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.KpListDefault2 = New CybeVia.KPListDefault()
        Me.Label10 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtAutoCreateAdjIndentRef
        '
        Me.txtAutoCreateAdjIndentRef.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoCreateAdjIndentRef.Location = New System.Drawing.Point(544, 62)
        Me.txtAutoCreateAdjIndentRef.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAutoCreateAdjIndentRef.Name = "txtAutoCreateAdjIndentRef"
        Me.txtAutoCreateAdjIndentRef.Size = New System.Drawing.Size(31, 32)
        Me.txtAutoCreateAdjIndentRef.TabIndex = 1
        Me.txtAutoCreateAdjIndentRef.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoCreateAdjIndentRef.TextControl = "N"
        Me.txtAutoCreateAdjIndentRef.TextDecimalLen = 2
        Me.txtAutoCreateAdjIndentRef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoCreateAdjIndentRef.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoCreateAdjIndentRef.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoCreateAdjIndentRef.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoCreateAdjIndentRef.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoCreateAdjIndentRef.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoCreateAdjIndentRef.TextMaxLength = 0
        Me.txtAutoCreateAdjIndentRef.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 65)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(291, 20)
        Me.Label5.TabIndex = 15144
        Me.Label5.Text = "Auto Create/Adjust Indent References"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(609, 3)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15141
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(272, 402)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtRistrictStkTransferWithoutIndent
        '
        Me.txtRistrictStkTransferWithoutIndent.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRistrictStkTransferWithoutIndent.Location = New System.Drawing.Point(544, 31)
        Me.txtRistrictStkTransferWithoutIndent.Margin = New System.Windows.Forms.Padding(5)
        Me.txtRistrictStkTransferWithoutIndent.Name = "txtRistrictStkTransferWithoutIndent"
        Me.txtRistrictStkTransferWithoutIndent.Size = New System.Drawing.Size(31, 32)
        Me.txtRistrictStkTransferWithoutIndent.TabIndex = 0
        Me.txtRistrictStkTransferWithoutIndent.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRistrictStkTransferWithoutIndent.TextControl = "N"
        Me.txtRistrictStkTransferWithoutIndent.TextDecimalLen = 2
        Me.txtRistrictStkTransferWithoutIndent.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRistrictStkTransferWithoutIndent.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRistrictStkTransferWithoutIndent.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRistrictStkTransferWithoutIndent.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRistrictStkTransferWithoutIndent.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRistrictStkTransferWithoutIndent.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRistrictStkTransferWithoutIndent.TextMaxLength = 0
        Me.txtRistrictStkTransferWithoutIndent.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(290, 20)
        Me.Label1.TabIndex = 15137
        Me.Label1.Text = "Ristrict Stock Transfer Without Indent"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(644, 458)
        Me.PictureBox1.TabIndex = 15387
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 433)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(644, 25)
        Me.PictureBottom.TabIndex = 15398
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Margin = New System.Windows.Forms.Padding(4)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(644, 25)
        Me.lblp.TabIndex = 15397
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(10, 434)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(626, 23)
        Me.lblBottom.TabIndex = 15400
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(200, 21)
        Me.lblTitle.TabIndex = 15399
        Me.lblTitle.Text = "Options for Indent"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPendingIndentTillDate
        '
        Me.txtPendingIndentTillDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPendingIndentTillDate.Location = New System.Drawing.Point(544, 92)
        Me.txtPendingIndentTillDate.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPendingIndentTillDate.Name = "txtPendingIndentTillDate"
        Me.txtPendingIndentTillDate.Size = New System.Drawing.Size(31, 32)
        Me.txtPendingIndentTillDate.TabIndex = 2
        Me.txtPendingIndentTillDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPendingIndentTillDate.TextControl = "N"
        Me.txtPendingIndentTillDate.TextDecimalLen = 2
        Me.txtPendingIndentTillDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPendingIndentTillDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPendingIndentTillDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPendingIndentTillDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPendingIndentTillDate.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPendingIndentTillDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPendingIndentTillDate.TextMaxLength = 0
        Me.txtPendingIndentTillDate.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 96)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 20)
        Me.Label2.TabIndex = 15402
        Me.Label2.Text = "Show Pending Indent Till Date"
        '
        'txtPendingChallanItemWise
        '
        Me.txtPendingChallanItemWise.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPendingChallanItemWise.Location = New System.Drawing.Point(544, 123)
        Me.txtPendingChallanItemWise.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPendingChallanItemWise.Name = "txtPendingChallanItemWise"
        Me.txtPendingChallanItemWise.Size = New System.Drawing.Size(31, 32)
        Me.txtPendingChallanItemWise.TabIndex = 3
        Me.txtPendingChallanItemWise.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPendingChallanItemWise.TextControl = "N"
        Me.txtPendingChallanItemWise.TextDecimalLen = 2
        Me.txtPendingChallanItemWise.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPendingChallanItemWise.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPendingChallanItemWise.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPendingChallanItemWise.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPendingChallanItemWise.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPendingChallanItemWise.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPendingChallanItemWise.TextMaxLength = 0
        Me.txtPendingChallanItemWise.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 127)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(278, 20)
        Me.Label3.TabIndex = 15404
        Me.Label3.Text = "Show Item Wise Pending Indent List"
        '
        'txtRistrictModifyIndentAdjWithStkTransfer
        '
        Me.txtRistrictModifyIndentAdjWithStkTransfer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRistrictModifyIndentAdjWithStkTransfer.Location = New System.Drawing.Point(544, 156)
        Me.txtRistrictModifyIndentAdjWithStkTransfer.Margin = New System.Windows.Forms.Padding(5)
        Me.txtRistrictModifyIndentAdjWithStkTransfer.Name = "txtRistrictModifyIndentAdjWithStkTransfer"
        Me.txtRistrictModifyIndentAdjWithStkTransfer.Size = New System.Drawing.Size(31, 32)
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TabIndex = 4
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextControl = "N"
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextDecimalLen = 2
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextMaxLength = 0
        Me.txtRistrictModifyIndentAdjWithStkTransfer.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 160)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(510, 20)
        Me.Label6.TabIndex = 15406
        Me.Label6.Text = "Ristrict Modification In Indent After Adjustment With Stock Transfer"
        '
        'txtPurcRequisition
        '
        Me.txtPurcRequisition.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurcRequisition.Location = New System.Drawing.Point(544, 187)
        Me.txtPurcRequisition.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPurcRequisition.Name = "txtPurcRequisition"
        Me.txtPurcRequisition.Size = New System.Drawing.Size(31, 32)
        Me.txtPurcRequisition.TabIndex = 5
        Me.txtPurcRequisition.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurcRequisition.TextControl = "N"
        Me.txtPurcRequisition.TextDecimalLen = 2
        Me.txtPurcRequisition.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurcRequisition.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurcRequisition.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurcRequisition.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurcRequisition.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPurcRequisition.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurcRequisition.TextMaxLength = 0
        Me.txtPurcRequisition.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 191)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 20)
        Me.Label7.TabIndex = 15408
        Me.Label7.Text = "Enable Purchase Requisition"
        '
        'txtProductionOrder
        '
        Me.txtProductionOrder.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtProductionOrder.Location = New System.Drawing.Point(544, 219)
        Me.txtProductionOrder.Margin = New System.Windows.Forms.Padding(5)
        Me.txtProductionOrder.Name = "txtProductionOrder"
        Me.txtProductionOrder.Size = New System.Drawing.Size(31, 32)
        Me.txtProductionOrder.TabIndex = 6
        Me.txtProductionOrder.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtProductionOrder.TextControl = "N"
        Me.txtProductionOrder.TextDecimalLen = 2
        Me.txtProductionOrder.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProductionOrder.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtProductionOrder.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtProductionOrder.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtProductionOrder.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtProductionOrder.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtProductionOrder.TextMaxLength = 0
        Me.txtProductionOrder.TextPasswordChar = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 223)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(193, 20)
        Me.Label8.TabIndex = 15410
        Me.Label8.Text = "Enable Production Order"
        '
        'txtHideValue
        '
        Me.txtHideValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHideValue.Location = New System.Drawing.Point(544, 250)
        Me.txtHideValue.Margin = New System.Windows.Forms.Padding(5)
        Me.txtHideValue.Name = "txtHideValue"
        Me.txtHideValue.Size = New System.Drawing.Size(31, 32)
        Me.txtHideValue.TabIndex = 7
        Me.txtHideValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHideValue.TextControl = "N"
        Me.txtHideValue.TextDecimalLen = 2
        Me.txtHideValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHideValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHideValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHideValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHideValue.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtHideValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHideValue.TextMaxLength = 0
        Me.txtHideValue.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 254)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(294, 20)
        Me.Label9.TabIndex = 15412
        Me.Label9.Text = "Hide Values Fields in Indent Vouchers"
        '
        'KpListDefault2
        '
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault2.Location = New System.Drawing.Point(336, 286)
        Me.KpListDefault2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(296, 28)
        Me.KpListDefault2.TabIndex = 8
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 290)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(309, 20)
        Me.Label10.TabIndex = 15444
        Me.Label10.Text = "Picking Criteria For Pending References"
        '
        'frmConfigIndent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 458)
        Me.Controls.Add(Me.KpListDefault2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtHideValue)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtProductionOrder)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPurcRequisition)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtPendingChallanItemWise)
        Me.Controls.Add(Me.txtRistrictModifyIndentAdjWithStkTransfer)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPendingIndentTillDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.txtAutoCreateAdjIndentRef)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRistrictStkTransferWithoutIndent)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfigIndent"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigIndent"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtAutoCreateAdjIndentRef As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtRistrictStkTransferWithoutIndent As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtPendingIndentTillDate As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPendingChallanItemWise As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRistrictModifyIndentAdjWithStkTransfer As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPurcRequisition As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtProductionOrder As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtHideValue As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault2 As CybeVia.KPListDefault
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
