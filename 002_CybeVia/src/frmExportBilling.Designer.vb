<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportBilling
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
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblBillAmtDetails = New System.Windows.Forms.Label()
        Me.lblTransport = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtBillNo = New CybeVia.KPTextBox()
        Me.txtDateT = New CybeVia.KPText()
        Me.txtPortCode = New CybeVia.KPListBox()
        Me.KpGroup2 = New CybeVia.KPGroup()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.lblTitle.Size = New System.Drawing.Size(380, 18)
        Me.lblTitle.TabIndex = 15529
        Me.lblTitle.Text = "Export Shipping Bill Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(414, 21)
        Me.lblp.TabIndex = 15528
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 296)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(414, 21)
        Me.PictureBottom.TabIndex = 15527
        Me.PictureBottom.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(414, 317)
        Me.PictureBox1.TabIndex = 15526
        Me.PictureBox1.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(12, 298)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(390, 19)
        Me.lblBottom.TabIndex = 15530
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBillAmtDetails
        '
        Me.lblBillAmtDetails.BackColor = System.Drawing.Color.Transparent
        Me.lblBillAmtDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillAmtDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBillAmtDetails.Location = New System.Drawing.Point(12, 33)
        Me.lblBillAmtDetails.Name = "lblBillAmtDetails"
        Me.lblBillAmtDetails.Size = New System.Drawing.Size(380, 19)
        Me.lblBillAmtDetails.TabIndex = 15531
        Me.lblBillAmtDetails.Text = "(Information given below is meant for GST Register Only)"
        Me.lblBillAmtDetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTransport
        '
        Me.lblTransport.AutoSize = True
        Me.lblTransport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransport.Location = New System.Drawing.Point(31, 170)
        Me.lblTransport.Name = "lblTransport"
        Me.lblTransport.Size = New System.Drawing.Size(68, 16)
        Me.lblTransport.TabIndex = 15534
        Me.lblTransport.Text = "Port Code"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(31, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 16)
        Me.Label5.TabIndex = 15536
        Me.Label5.Text = "Shipping Bill Date"
        '
        'lblAdd1
        '
        Me.lblAdd1.AutoSize = True
        Me.lblAdd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.Location = New System.Drawing.Point(30, 98)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.Size = New System.Drawing.Size(106, 16)
        Me.lblAdd1.TabIndex = 15538
        Me.lblAdd1.Text = "Shipping Bill No."
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(183, 230)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtBillNo
        '
        Me.txtBillNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBillNo.Location = New System.Drawing.Point(183, 92)
        Me.txtBillNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtBillNo.Name = "txtBillNo"
        Me.txtBillNo.Size = New System.Drawing.Size(175, 22)
        Me.txtBillNo.TabIndex = 0
        Me.txtBillNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBillNo.TextControl = ""
        Me.txtBillNo.TextDecimalLen = 2
        Me.txtBillNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBillNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBillNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBillNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBillNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBillNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBillNo.TextMaxLength = 25
        Me.txtBillNo.TextPasswordChar = Nothing
        '
        'txtDateT
        '
        Me.txtDateT.Location = New System.Drawing.Point(183, 132)
        Me.txtDateT.Name = "txtDateT"
        Me.txtDateT.Size = New System.Drawing.Size(101, 25)
        Me.txtDateT.TabIndex = 1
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
        'txtPortCode
        '
        Me.txtPortCode.BlockMasterType_CodeAllocate = 0
        Me.txtPortCode.ListBinMC_CodeAllocate = 201
        Me.txtPortCode.ListLoadType = CybeVia.ListLoadType.PortCodeMaster
        Me.txtPortCode.ListParameterGrpCode_CodeAllocate = -1
        Me.txtPortCode.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPortCode.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPortCode.Location = New System.Drawing.Point(183, 164)
        Me.txtPortCode.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.txtPortCode.Name = "txtPortCode"
        Me.txtPortCode.Size = New System.Drawing.Size(175, 22)
        Me.txtPortCode.TabIndex = 2
        Me.txtPortCode.TextControl = ""
        Me.txtPortCode.TextGridListName = ""
        Me.txtPortCode.TextListBefore = ""
        Me.txtPortCode.TextListHeight = 114
        Me.txtPortCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPortCode.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(12, 64)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(380, 145)
        Me.KpGroup2.TabIndex = 15532
        Me.KpGroup2.TextControl = "Shipping Bill Details"
        '
        'frmExportBilling
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 317)
        Me.Controls.Add(Me.txtBillNo)
        Me.Controls.Add(Me.txtDateT)
        Me.Controls.Add(Me.txtPortCode)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblAdd1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblTransport)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.lblBillAmtDetails)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmExportBilling"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmExportBilling"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblBillAmtDetails As System.Windows.Forms.Label
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents txtPortCode As CybeVia.KPListBox
    Friend WithEvents lblTransport As System.Windows.Forms.Label
    Friend WithEvents txtDateT As CybeVia.KPText
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBillNo As CybeVia.KPTextBox
    Friend WithEvents lblAdd1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
