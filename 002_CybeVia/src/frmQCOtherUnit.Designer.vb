<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQCOtherUnit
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
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.TopGrpBox = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.AltLabel1 = New System.Windows.Forms.Label()
        Me.SubLabel2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMainQty = New CybeVia.KPTextBox()
        Me.txtSubQty = New CybeVia.KPTextBox()
        Me.txtAltQty = New CybeVia.KPTextBox()
        Me.txtSubConvFact = New CybeVia.KPTextBox()
        Me.txtAltConFact = New CybeVia.KPTextBox()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(12, 248)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(390, 18)
        Me.lblBottom.TabIndex = 15379
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 245)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(402, 21)
        Me.PictureBottom.TabIndex = 15378
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(15, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(363, 17)
        Me.lblTitle.TabIndex = 15377
        Me.lblTitle.Text = "QC. Shortage Qty. As Per Other Units "
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(384, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15376
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TopGrpBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopGrpBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopGrpBox.Location = New System.Drawing.Point(0, 0)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(402, 21)
        Me.TopGrpBox.TabIndex = 15375
        Me.TopGrpBox.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(402, 266)
        Me.PictureBox1.TabIndex = 15374
        Me.PictureBox1.TabStop = False
        '
        'AltLabel1
        '
        Me.AltLabel1.AutoSize = True
        Me.AltLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AltLabel1.Location = New System.Drawing.Point(144, 51)
        Me.AltLabel1.Name = "AltLabel1"
        Me.AltLabel1.Size = New System.Drawing.Size(46, 16)
        Me.AltLabel1.TabIndex = 15380
        Me.AltLabel1.Text = "Alt Qty"
        '
        'SubLabel2
        '
        Me.SubLabel2.AutoSize = True
        Me.SubLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubLabel2.Location = New System.Drawing.Point(273, 53)
        Me.SubLabel2.Name = "SubLabel2"
        Me.SubLabel2.Size = New System.Drawing.Size(55, 16)
        Me.SubLabel2.TabIndex = 15381
        Me.SubLabel2.Text = "Sub Qty"
        '
        'Label5
        '
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(504, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 16)
        Me.Label5.TabIndex = 15384
        Me.Label5.Text = "Conv. Factor"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(133, 174)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(53, 23)
        Me.CmdSave.TabIndex = 3
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(212, 174)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(53, 23)
        Me.CmdQuit.TabIndex = 4
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(472, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 15)
        Me.Label1.TabIndex = 15393
        Me.Label1.Text = "(No of Alt Unit Per Main Unit)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(139, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 15)
        Me.Label2.TabIndex = 15394
        Me.Label2.Text = "(Qty in Main Unit)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(268, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 15)
        Me.Label6.TabIndex = 15396
        Me.Label6.Text = "(Qty in Sub Unit)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(504, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(157, 15)
        Me.Label7.TabIndex = 15395
        Me.Label7.Text = "(No of Alt Unit Per Sub Unit)"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(536, 112)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(198, 15)
        Me.Label30.TabIndex = 15404
        Me.Label30.Text = "(Alt. Qty. is Picked from Item Sizing)"
        Me.Label30.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(527, 198)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(207, 15)
        Me.Label14.TabIndex = 15405
        Me.Label14.Text = "(Sub. Qty. is Picked from Item Sizing)"
        Me.Label14.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(26, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 15407
        Me.Label3.Text = "Main Qty"
        '
        'txtMainQty
        '
        Me.txtMainQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMainQty.Location = New System.Drawing.Point(29, 70)
        Me.txtMainQty.Name = "txtMainQty"
        Me.txtMainQty.Size = New System.Drawing.Size(102, 22)
        Me.txtMainQty.TabIndex = 0
        Me.txtMainQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMainQty.TextControl = "0.0"
        Me.txtMainQty.TextDecimalLen = 2
        Me.txtMainQty.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMainQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMainQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMainQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMainQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMainQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMainQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMainQty.TextMaxLength = 0
        Me.txtMainQty.TextPasswordChar = Nothing
        '
        'txtSubQty
        '
        Me.txtSubQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubQty.Location = New System.Drawing.Point(276, 70)
        Me.txtSubQty.Name = "txtSubQty"
        Me.txtSubQty.Size = New System.Drawing.Size(102, 22)
        Me.txtSubQty.TabIndex = 2
        Me.txtSubQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubQty.TextControl = "0.0"
        Me.txtSubQty.TextDecimalLen = 2
        Me.txtSubQty.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSubQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubQty.TextMaxLength = 0
        Me.txtSubQty.TextPasswordChar = Nothing
        '
        'txtAltQty
        '
        Me.txtAltQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltQty.Location = New System.Drawing.Point(147, 70)
        Me.txtAltQty.Name = "txtAltQty"
        Me.txtAltQty.Size = New System.Drawing.Size(102, 22)
        Me.txtAltQty.TabIndex = 1
        Me.txtAltQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltQty.TextControl = "0.0"
        Me.txtAltQty.TextDecimalLen = 2
        Me.txtAltQty.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAltQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltQty.TextMaxLength = 0
        Me.txtAltQty.TextPasswordChar = Nothing
        '
        'txtSubConvFact
        '
        Me.txtSubConvFact.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubConvFact.Enabled = False
        Me.txtSubConvFact.Location = New System.Drawing.Point(539, 144)
        Me.txtSubConvFact.Name = "txtSubConvFact"
        Me.txtSubConvFact.Size = New System.Drawing.Size(102, 22)
        Me.txtSubConvFact.TabIndex = 4
        Me.txtSubConvFact.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubConvFact.TextControl = "0.0"
        Me.txtSubConvFact.TextDecimalLen = 2
        Me.txtSubConvFact.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSubConvFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubConvFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubConvFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubConvFact.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubConvFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubConvFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubConvFact.TextMaxLength = 0
        Me.txtSubConvFact.TextPasswordChar = Nothing
        '
        'txtAltConFact
        '
        Me.txtAltConFact.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltConFact.Enabled = False
        Me.txtAltConFact.Location = New System.Drawing.Point(507, 70)
        Me.txtAltConFact.Name = "txtAltConFact"
        Me.txtAltConFact.Size = New System.Drawing.Size(102, 22)
        Me.txtAltConFact.TabIndex = 0
        Me.txtAltConFact.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltConFact.TextControl = "0.0"
        Me.txtAltConFact.TextDecimalLen = 2
        Me.txtAltConFact.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAltConFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltConFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltConFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltConFact.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltConFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltConFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltConFact.TextMaxLength = 0
        Me.txtAltConFact.TextPasswordChar = Nothing
        '
        'frmQCOtherUnit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 266)
        Me.Controls.Add(Me.txtMainQty)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.txtSubQty)
        Me.Controls.Add(Me.txtAltQty)
        Me.Controls.Add(Me.txtSubConvFact)
        Me.Controls.Add(Me.txtAltConFact)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.SubLabel2)
        Me.Controls.Add(Me.AltLabel1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmQCOtherUnit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmQtyOtherUnit"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents TopGrpBox As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents AltLabel1 As System.Windows.Forms.Label
    Friend WithEvents SubLabel2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAltConFact As CybeVia.KPTextBox
    Friend WithEvents txtSubConvFact As CybeVia.KPTextBox
    Friend WithEvents txtAltQty As CybeVia.KPTextBox
    Friend WithEvents txtSubQty As CybeVia.KPTextBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMainQty As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
