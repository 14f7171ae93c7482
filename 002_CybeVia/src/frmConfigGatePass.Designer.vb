<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigGatePass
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
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtApplicableInPurchase = New CybeVia.KPTextBox
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.KpGroup2 = New CybeVia.KPGroup
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtApplicableInMRN = New CybeVia.KPTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtApplicableInSaleReturn = New CybeVia.KPTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtApplicableInSales = New CybeVia.KPTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtApplicableInDeliveryNote = New CybeVia.KPTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtApplicableInPurcReturn = New CybeVia.KPTextBox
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
        Me.PictureBox1.Size = New System.Drawing.Size(288, 283)
        Me.PictureBox1.TabIndex = 15390
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(288, 21)
        Me.lblp.TabIndex = 15400
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 262)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(288, 21)
        Me.PictureBottom.TabIndex = 15401
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(4, 263)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(279, 19)
        Me.lblBottom.TabIndex = 15403
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(258, 18)
        Me.lblTitle.TabIndex = 15404
        Me.lblTitle.Text = "Gate Pass Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(146, 16)
        Me.Label6.TabIndex = 15423
        Me.Label6.Text = "Applicable In Purchase"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(100, 234)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(266, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15426
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtApplicableInPurchase
        '
        Me.txtApplicableInPurchase.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApplicableInPurchase.Location = New System.Drawing.Point(245, 41)
        Me.txtApplicableInPurchase.Name = "txtApplicableInPurchase"
        Me.txtApplicableInPurchase.Size = New System.Drawing.Size(23, 23)
        Me.txtApplicableInPurchase.TabIndex = 0
        Me.txtApplicableInPurchase.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApplicableInPurchase.TextControl = "N"
        Me.txtApplicableInPurchase.TextDecimalLen = 2
        Me.txtApplicableInPurchase.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApplicableInPurchase.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApplicableInPurchase.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplicableInPurchase.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtApplicableInPurchase.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtApplicableInPurchase.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApplicableInPurchase.TextMaxLength = 0
        Me.txtApplicableInPurchase.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(5, 25)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(275, 99)
        Me.KpGroup1.TabIndex = 15427
        Me.KpGroup1.TextControl = "Gate Pass IN"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(5, 124)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(275, 104)
        Me.KpGroup2.TabIndex = 15428
        Me.KpGroup2.TextControl = "Gate Pass Out"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(219, 16)
        Me.Label1.TabIndex = 15430
        Me.Label1.Text = "Applicable In Material Receipt Note"
        '
        'txtApplicableInMRN
        '
        Me.txtApplicableInMRN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApplicableInMRN.Location = New System.Drawing.Point(245, 67)
        Me.txtApplicableInMRN.Name = "txtApplicableInMRN"
        Me.txtApplicableInMRN.Size = New System.Drawing.Size(23, 23)
        Me.txtApplicableInMRN.TabIndex = 1
        Me.txtApplicableInMRN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApplicableInMRN.TextControl = "N"
        Me.txtApplicableInMRN.TextDecimalLen = 2
        Me.txtApplicableInMRN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApplicableInMRN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApplicableInMRN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplicableInMRN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtApplicableInMRN.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtApplicableInMRN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApplicableInMRN.TextMaxLength = 0
        Me.txtApplicableInMRN.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(166, 16)
        Me.Label2.TabIndex = 15432
        Me.Label2.Text = "Applicable In Sales Return"
        '
        'txtApplicableInSaleReturn
        '
        Me.txtApplicableInSaleReturn.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApplicableInSaleReturn.Location = New System.Drawing.Point(245, 93)
        Me.txtApplicableInSaleReturn.Name = "txtApplicableInSaleReturn"
        Me.txtApplicableInSaleReturn.Size = New System.Drawing.Size(23, 23)
        Me.txtApplicableInSaleReturn.TabIndex = 2
        Me.txtApplicableInSaleReturn.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApplicableInSaleReturn.TextControl = "N"
        Me.txtApplicableInSaleReturn.TextDecimalLen = 2
        Me.txtApplicableInSaleReturn.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApplicableInSaleReturn.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApplicableInSaleReturn.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplicableInSaleReturn.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtApplicableInSaleReturn.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtApplicableInSaleReturn.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApplicableInSaleReturn.TextMaxLength = 0
        Me.txtApplicableInSaleReturn.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 16)
        Me.Label3.TabIndex = 15434
        Me.Label3.Text = "Applicable In Sales"
        '
        'txtApplicableInSales
        '
        Me.txtApplicableInSales.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApplicableInSales.Location = New System.Drawing.Point(245, 141)
        Me.txtApplicableInSales.Name = "txtApplicableInSales"
        Me.txtApplicableInSales.Size = New System.Drawing.Size(23, 23)
        Me.txtApplicableInSales.TabIndex = 3
        Me.txtApplicableInSales.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApplicableInSales.TextControl = "N"
        Me.txtApplicableInSales.TextDecimalLen = 2
        Me.txtApplicableInSales.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApplicableInSales.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApplicableInSales.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplicableInSales.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtApplicableInSales.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtApplicableInSales.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApplicableInSales.TextMaxLength = 0
        Me.txtApplicableInSales.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(171, 16)
        Me.Label5.TabIndex = 15436
        Me.Label5.Text = "Applicable In Delivery Note"
        '
        'txtApplicableInDeliveryNote
        '
        Me.txtApplicableInDeliveryNote.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApplicableInDeliveryNote.Location = New System.Drawing.Point(245, 168)
        Me.txtApplicableInDeliveryNote.Name = "txtApplicableInDeliveryNote"
        Me.txtApplicableInDeliveryNote.Size = New System.Drawing.Size(23, 23)
        Me.txtApplicableInDeliveryNote.TabIndex = 4
        Me.txtApplicableInDeliveryNote.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApplicableInDeliveryNote.TextControl = "N"
        Me.txtApplicableInDeliveryNote.TextDecimalLen = 2
        Me.txtApplicableInDeliveryNote.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApplicableInDeliveryNote.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApplicableInDeliveryNote.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplicableInDeliveryNote.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtApplicableInDeliveryNote.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtApplicableInDeliveryNote.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApplicableInDeliveryNote.TextMaxLength = 0
        Me.txtApplicableInDeliveryNote.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 198)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(188, 16)
        Me.Label7.TabIndex = 15438
        Me.Label7.Text = "Applicable In Purchase Return"
        '
        'txtApplicableInPurcReturn
        '
        Me.txtApplicableInPurcReturn.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApplicableInPurcReturn.Location = New System.Drawing.Point(245, 195)
        Me.txtApplicableInPurcReturn.Name = "txtApplicableInPurcReturn"
        Me.txtApplicableInPurcReturn.Size = New System.Drawing.Size(23, 23)
        Me.txtApplicableInPurcReturn.TabIndex = 5
        Me.txtApplicableInPurcReturn.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApplicableInPurcReturn.TextControl = "N"
        Me.txtApplicableInPurcReturn.TextDecimalLen = 2
        Me.txtApplicableInPurcReturn.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApplicableInPurcReturn.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApplicableInPurcReturn.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplicableInPurcReturn.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtApplicableInPurcReturn.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtApplicableInPurcReturn.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApplicableInPurcReturn.TextMaxLength = 0
        Me.txtApplicableInPurcReturn.TextPasswordChar = Nothing
        '
        'frmConfigGatePass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(288, 283)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtApplicableInPurcReturn)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtApplicableInDeliveryNote)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtApplicableInSales)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtApplicableInSaleReturn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtApplicableInMRN)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtApplicableInPurchase)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigGatePass"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigGatePass"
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
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtApplicableInPurchase As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtApplicableInMRN As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtApplicableInSaleReturn As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtApplicableInSales As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtApplicableInDeliveryNote As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtApplicableInPurcReturn As CybeVia.KPTextBox
End Class
