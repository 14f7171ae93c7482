<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigQC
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
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtQCType = New CybeVia.KPListDefault()
        Me.txtEnablePurchaseQC = New CybeVia.KPTextBox()
        Me.txtEnableMRNQC = New CybeVia.KPTextBox()
        Me.txtEnableProductionQC = New CybeVia.KPTextBox()
        Me.txtEnableStockTransferQC = New CybeVia.KPTextBox()
        Me.txtEnableStockJournalQC = New CybeVia.KPTextBox()
        Me.txtEnableSaleReturnQC = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEnableInternalChalRecQC = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(703, 379)
        Me.PictureBox1.TabIndex = 15391
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 354)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(703, 25)
        Me.PictureBottom.TabIndex = 15402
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
        Me.lblp.Size = New System.Drawing.Size(703, 25)
        Me.lblp.TabIndex = 15403
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(9, 355)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(679, 23)
        Me.lblBottom.TabIndex = 15404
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
        Me.lblTitle.Size = New System.Drawing.Size(656, 22)
        Me.lblTitle.TabIndex = 15405
        Me.lblTitle.Text = "QC Module Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(667, 2)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15427
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 75)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 20)
        Me.Label6.TabIndex = 15428
        Me.Label6.Text = "Enable In Purchase"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(289, 320)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 107)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(245, 20)
        Me.Label1.TabIndex = 15431
        Me.Label1.Text = "Enable In Material Receipt Note"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 139)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(163, 20)
        Me.Label2.TabIndex = 15433
        Me.Label2.Text = "Enable In Production"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 172)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(193, 20)
        Me.Label3.TabIndex = 15435
        Me.Label3.Text = "Enable In Stock Transfer"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 204)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(185, 20)
        Me.Label5.TabIndex = 15437
        Me.Label5.Text = "Enable In Stock Journal"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 38)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 20)
        Me.Label7.TabIndex = 15438
        Me.Label7.Text = "QC Type"
        Me.Label7.Visible = False
        '
        'txtQCType
        '
        Me.txtQCType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQCType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtQCType.Location = New System.Drawing.Point(287, 35)
        Me.txtQCType.Name = "txtQCType"
        Me.txtQCType.Size = New System.Drawing.Size(268, 27)
        Me.txtQCType.TabIndex = 0
        Me.txtQCType.TextControl = ""
        Me.txtQCType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtQCType.TextListHeight = 114
        Me.txtQCType.Visible = False
        '
        'txtEnablePurchaseQC
        '
        Me.txtEnablePurchaseQC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnablePurchaseQC.Location = New System.Drawing.Point(287, 71)
        Me.txtEnablePurchaseQC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnablePurchaseQC.Name = "txtEnablePurchaseQC"
        Me.txtEnablePurchaseQC.Size = New System.Drawing.Size(31, 28)
        Me.txtEnablePurchaseQC.TabIndex = 1
        Me.txtEnablePurchaseQC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnablePurchaseQC.TextControl = "N"
        Me.txtEnablePurchaseQC.TextDecimalLen = 2
        Me.txtEnablePurchaseQC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnablePurchaseQC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnablePurchaseQC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePurchaseQC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnablePurchaseQC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnablePurchaseQC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnablePurchaseQC.TextMaxLength = 0
        Me.txtEnablePurchaseQC.TextPasswordChar = Nothing
        '
        'txtEnableMRNQC
        '
        Me.txtEnableMRNQC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMRNQC.Location = New System.Drawing.Point(287, 103)
        Me.txtEnableMRNQC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableMRNQC.Name = "txtEnableMRNQC"
        Me.txtEnableMRNQC.Size = New System.Drawing.Size(31, 28)
        Me.txtEnableMRNQC.TabIndex = 2
        Me.txtEnableMRNQC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMRNQC.TextControl = "N"
        Me.txtEnableMRNQC.TextDecimalLen = 2
        Me.txtEnableMRNQC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMRNQC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMRNQC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMRNQC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMRNQC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMRNQC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMRNQC.TextMaxLength = 0
        Me.txtEnableMRNQC.TextPasswordChar = Nothing
        '
        'txtEnableProductionQC
        '
        Me.txtEnableProductionQC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableProductionQC.Location = New System.Drawing.Point(287, 135)
        Me.txtEnableProductionQC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableProductionQC.Name = "txtEnableProductionQC"
        Me.txtEnableProductionQC.Size = New System.Drawing.Size(31, 28)
        Me.txtEnableProductionQC.TabIndex = 3
        Me.txtEnableProductionQC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableProductionQC.TextControl = "N"
        Me.txtEnableProductionQC.TextDecimalLen = 2
        Me.txtEnableProductionQC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableProductionQC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableProductionQC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableProductionQC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableProductionQC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableProductionQC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableProductionQC.TextMaxLength = 0
        Me.txtEnableProductionQC.TextPasswordChar = Nothing
        '
        'txtEnableStockTransferQC
        '
        Me.txtEnableStockTransferQC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableStockTransferQC.Location = New System.Drawing.Point(287, 168)
        Me.txtEnableStockTransferQC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableStockTransferQC.Name = "txtEnableStockTransferQC"
        Me.txtEnableStockTransferQC.Size = New System.Drawing.Size(31, 28)
        Me.txtEnableStockTransferQC.TabIndex = 4
        Me.txtEnableStockTransferQC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableStockTransferQC.TextControl = "N"
        Me.txtEnableStockTransferQC.TextDecimalLen = 2
        Me.txtEnableStockTransferQC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableStockTransferQC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableStockTransferQC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableStockTransferQC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableStockTransferQC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableStockTransferQC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableStockTransferQC.TextMaxLength = 0
        Me.txtEnableStockTransferQC.TextPasswordChar = Nothing
        '
        'txtEnableStockJournalQC
        '
        Me.txtEnableStockJournalQC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableStockJournalQC.Location = New System.Drawing.Point(287, 200)
        Me.txtEnableStockJournalQC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableStockJournalQC.Name = "txtEnableStockJournalQC"
        Me.txtEnableStockJournalQC.Size = New System.Drawing.Size(31, 28)
        Me.txtEnableStockJournalQC.TabIndex = 5
        Me.txtEnableStockJournalQC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableStockJournalQC.TextControl = "N"
        Me.txtEnableStockJournalQC.TextDecimalLen = 2
        Me.txtEnableStockJournalQC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableStockJournalQC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableStockJournalQC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableStockJournalQC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableStockJournalQC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableStockJournalQC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableStockJournalQC.TextMaxLength = 0
        Me.txtEnableStockJournalQC.TextPasswordChar = Nothing
        '
        'txtEnableSaleReturnQC
        '
        Me.txtEnableSaleReturnQC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableSaleReturnQC.Location = New System.Drawing.Point(287, 233)
        Me.txtEnableSaleReturnQC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableSaleReturnQC.Name = "txtEnableSaleReturnQC"
        Me.txtEnableSaleReturnQC.Size = New System.Drawing.Size(31, 28)
        Me.txtEnableSaleReturnQC.TabIndex = 6
        Me.txtEnableSaleReturnQC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableSaleReturnQC.TextControl = "N"
        Me.txtEnableSaleReturnQC.TextDecimalLen = 2
        Me.txtEnableSaleReturnQC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableSaleReturnQC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableSaleReturnQC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSaleReturnQC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableSaleReturnQC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableSaleReturnQC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableSaleReturnQC.TextMaxLength = 0
        Me.txtEnableSaleReturnQC.TextPasswordChar = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 237)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(180, 20)
        Me.Label8.TabIndex = 15440
        Me.Label8.Text = "Enable In Sales Return"
        '
        'txtEnableInternalChalRecQC
        '
        Me.txtEnableInternalChalRecQC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableInternalChalRecQC.Location = New System.Drawing.Point(287, 264)
        Me.txtEnableInternalChalRecQC.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableInternalChalRecQC.Name = "txtEnableInternalChalRecQC"
        Me.txtEnableInternalChalRecQC.Size = New System.Drawing.Size(31, 28)
        Me.txtEnableInternalChalRecQC.TabIndex = 7
        Me.txtEnableInternalChalRecQC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableInternalChalRecQC.TextControl = "N"
        Me.txtEnableInternalChalRecQC.TextDecimalLen = 2
        Me.txtEnableInternalChalRecQC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableInternalChalRecQC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableInternalChalRecQC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableInternalChalRecQC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableInternalChalRecQC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableInternalChalRecQC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableInternalChalRecQC.TextMaxLength = 0
        Me.txtEnableInternalChalRecQC.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 268)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(261, 20)
        Me.Label9.TabIndex = 15442
        Me.Label9.Text = "Enable In Internal Challan Receipt"
        '
        'frmConfigQC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 379)
        Me.Controls.Add(Me.txtEnableInternalChalRecQC)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtEnableSaleReturnQC)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtQCType)
        Me.Controls.Add(Me.txtEnablePurchaseQC)
        Me.Controls.Add(Me.txtEnableMRNQC)
        Me.Controls.Add(Me.txtEnableProductionQC)
        Me.Controls.Add(Me.txtEnableStockTransferQC)
        Me.Controls.Add(Me.txtEnableStockJournalQC)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfigQC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigQC"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEnablePurchaseQC As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtEnableMRNQC As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEnableProductionQC As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEnableStockTransferQC As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEnableStockJournalQC As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtQCType As CybeVia.KPListDefault
    Friend WithEvents txtEnableSaleReturnQC As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEnableInternalChalRecQC As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
