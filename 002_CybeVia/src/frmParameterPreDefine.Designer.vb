<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParameterPreDefine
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
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblParameterSrno = New System.Windows.Forms.Label()
        Me.txtSpcSubUnit = New CybeVia.KPTextBox()
        Me.txtSpcAltUnit = New CybeVia.KPTextBox()
        Me.txtSubConFac = New CybeVia.KPTextBox()
        Me.txtConFactor = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.txtParameter = New CybeVia.KPTextBox()
        Me.txtHSNNo = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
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
        Me.PictureBox1.Size = New System.Drawing.Size(416, 355)
        Me.PictureBox1.TabIndex = 15386
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(416, 21)
        Me.lblp.TabIndex = 15398
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 334)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(416, 21)
        Me.PictureBottom.TabIndex = 15399
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(5, 334)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(408, 19)
        Me.lblBottom.TabIndex = 15400
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 16)
        Me.Label6.TabIndex = 15406
        Me.Label6.Text = "Parameter Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 16)
        Me.Label1.TabIndex = 15408
        Me.Label1.Text = "Alias"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(171, 16)
        Me.Label2.TabIndex = 15409
        Me.Label2.Text = "Specify Alt. Unit Con. Factor"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 133)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 15410
        Me.Label3.Text = "Con. Factor"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 161)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(177, 16)
        Me.Label4.TabIndex = 15411
        Me.Label4.Text = "Specify Sub Unit Con. Factor"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 187)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 16)
        Me.Label5.TabIndex = 15412
        Me.Label5.Text = "Con. Factor"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(158, 286)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(395, 1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 18)
        Me.Label7.TabIndex = 15414
        Me.Label7.Text = "X"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(387, 17)
        Me.lblTitle.TabIndex = 15415
        Me.lblTitle.Text = "Parameter Value Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblParameterSrno
        '
        Me.lblParameterSrno.AutoSize = True
        Me.lblParameterSrno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParameterSrno.ForeColor = System.Drawing.Color.Purple
        Me.lblParameterSrno.Location = New System.Drawing.Point(132, 28)
        Me.lblParameterSrno.Name = "lblParameterSrno"
        Me.lblParameterSrno.Size = New System.Drawing.Size(99, 16)
        Me.lblParameterSrno.TabIndex = 15420
        Me.lblParameterSrno.Text = "Parameter 1 : A"
        '
        'txtSpcSubUnit
        '
        Me.txtSpcSubUnit.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcSubUnit.Location = New System.Drawing.Point(186, 158)
        Me.txtSpcSubUnit.Name = "txtSpcSubUnit"
        Me.txtSpcSubUnit.Size = New System.Drawing.Size(22, 22)
        Me.txtSpcSubUnit.TabIndex = 4
        Me.txtSpcSubUnit.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcSubUnit.TextControl = "N"
        Me.txtSpcSubUnit.TextDecimalLen = 2
        Me.txtSpcSubUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSubUnit.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcSubUnit.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSubUnit.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcSubUnit.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSubUnit.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSubUnit.TextMaxLength = 0
        Me.txtSpcSubUnit.TextPasswordChar = Nothing
        Me.txtSpcSubUnit.Visible = False
        '
        'txtSpcAltUnit
        '
        Me.txtSpcAltUnit.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcAltUnit.Location = New System.Drawing.Point(186, 104)
        Me.txtSpcAltUnit.Name = "txtSpcAltUnit"
        Me.txtSpcAltUnit.Size = New System.Drawing.Size(22, 22)
        Me.txtSpcAltUnit.TabIndex = 2
        Me.txtSpcAltUnit.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcAltUnit.TextControl = "N"
        Me.txtSpcAltUnit.TextDecimalLen = 2
        Me.txtSpcAltUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcAltUnit.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcAltUnit.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcAltUnit.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcAltUnit.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcAltUnit.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcAltUnit.TextMaxLength = 0
        Me.txtSpcAltUnit.TextPasswordChar = Nothing
        Me.txtSpcAltUnit.Visible = False
        '
        'txtSubConFac
        '
        Me.txtSubConFac.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubConFac.Location = New System.Drawing.Point(186, 184)
        Me.txtSubConFac.Name = "txtSubConFac"
        Me.txtSubConFac.Size = New System.Drawing.Size(48, 22)
        Me.txtSubConFac.TabIndex = 5
        Me.txtSubConFac.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubConFac.TextControl = "10"
        Me.txtSubConFac.TextDecimalLen = 2
        Me.txtSubConFac.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubConFac.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubConFac.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubConFac.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubConFac.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtSubConFac.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubConFac.TextMaxLength = 0
        Me.txtSubConFac.TextPasswordChar = Nothing
        Me.txtSubConFac.Visible = False
        '
        'txtConFactor
        '
        Me.txtConFactor.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConFactor.Location = New System.Drawing.Point(186, 130)
        Me.txtConFactor.Name = "txtConFactor"
        Me.txtConFactor.Size = New System.Drawing.Size(48, 22)
        Me.txtConFactor.TabIndex = 3
        Me.txtConFactor.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConFactor.TextControl = "10"
        Me.txtConFactor.TextDecimalLen = 2
        Me.txtConFactor.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConFactor.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConFactor.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConFactor.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConFactor.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtConFactor.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConFactor.TextMaxLength = 0
        Me.txtConFactor.TextPasswordChar = Nothing
        Me.txtConFactor.Visible = False
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(186, 77)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(197, 22)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 0
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtParameter
        '
        Me.txtParameter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter.Location = New System.Drawing.Point(186, 50)
        Me.txtParameter.Name = "txtParameter"
        Me.txtParameter.Size = New System.Drawing.Size(197, 22)
        Me.txtParameter.TabIndex = 0
        Me.txtParameter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter.TextControl = ""
        Me.txtParameter.TextDecimalLen = 2
        Me.txtParameter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter.TextMaxLength = 30
        Me.txtParameter.TextPasswordChar = ""
        '
        'txtHSNNo
        '
        Me.txtHSNNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHSNNo.Location = New System.Drawing.Point(186, 211)
        Me.txtHSNNo.Name = "txtHSNNo"
        Me.txtHSNNo.Size = New System.Drawing.Size(197, 22)
        Me.txtHSNNo.TabIndex = 6
        Me.txtHSNNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHSNNo.TextControl = ""
        Me.txtHSNNo.TextDecimalLen = 2
        Me.txtHSNNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHSNNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHSNNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHSNNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHSNNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtHSNNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHSNNo.TextMaxLength = 30
        Me.txtHSNNo.TextPasswordChar = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 214)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 16)
        Me.Label8.TabIndex = 15422
        Me.Label8.Text = "HSN No."
        '
        'frmParameterPreDefine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(416, 355)
        Me.Controls.Add(Me.txtHSNNo)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblParameterSrno)
        Me.Controls.Add(Me.txtSpcSubUnit)
        Me.Controls.Add(Me.txtSpcAltUnit)
        Me.Controls.Add(Me.txtSubConFac)
        Me.Controls.Add(Me.txtConFactor)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtParameter)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmParameterPreDefine"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmParameterPreDefine"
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
    Friend WithEvents txtParameter As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAlias As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtConFactor As CybeVia.KPTextBox
    Friend WithEvents txtSubConFac As CybeVia.KPTextBox
    Friend WithEvents txtSpcAltUnit As CybeVia.KPTextBox
    Friend WithEvents txtSpcSubUnit As CybeVia.KPTextBox
    Friend WithEvents lblParameterSrno As System.Windows.Forms.Label
    Friend WithEvents txtHSNNo As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
