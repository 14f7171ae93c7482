<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSendRALBETO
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
        Me.txtHeader = New System.Windows.Forms.RichTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnConfig = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSMSAPI = New CybeVia.KPListDefault()
        Me.txtMobileNo = New CybeVia.KPTextBox()
        Me.txtRALBETOFormat = New CybeVia.KPListDefault()
        Me.txtgrp = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'txtHeader
        '
        Me.txtHeader.Location = New System.Drawing.Point(24, 162)
        Me.txtHeader.MaxLength = 200
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(771, 196)
        Me.txtHeader.TabIndex = 3
        Me.txtHeader.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(139, 16)
        Me.Label5.TabIndex = 15296
        Me.Label5.Text = "Message Body Text :-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(21, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 16)
        Me.Label4.TabIndex = 15295
        Me.Label4.Text = "Mobile No"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.DarkCyan
        Me.lblStatus.Location = New System.Drawing.Point(29, 372)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(552, 23)
        Me.lblStatus.TabIndex = 15293
        Me.lblStatus.Text = "(--------------------)"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStatus.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(587, 372)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Send"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(701, 372)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 5
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 16)
        Me.Label1.TabIndex = 15290
        Me.Label1.Text = "RALBETO API"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(37, 235)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 16)
        Me.Label3.TabIndex = 15292
        Me.Label3.Text = "Header : -"
        '
        'BtnConfig
        '
        Me.BtnConfig.Location = New System.Drawing.Point(745, 52)
        Me.BtnConfig.Name = "BtnConfig"
        Me.BtnConfig.Size = New System.Drawing.Size(64, 23)
        Me.BtnConfig.TabIndex = 111
        Me.BtnConfig.Text = "Config."
        Me.BtnConfig.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 16)
        Me.Label2.TabIndex = 15298
        Me.Label2.Text = "RALBETO Format"
        '
        'txtSMSAPI
        '
        Me.txtSMSAPI.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMSAPI.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSMSAPI.Location = New System.Drawing.Point(184, 52)
        Me.txtSMSAPI.Name = "txtSMSAPI"
        Me.txtSMSAPI.Size = New System.Drawing.Size(555, 25)
        Me.txtSMSAPI.TabIndex = 0
        Me.txtSMSAPI.TextControl = ""
        Me.txtSMSAPI.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSMSAPI.TextListHeight = 114
        '
        'txtMobileNo
        '
        Me.txtMobileNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMobileNo.Location = New System.Drawing.Point(184, 83)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(555, 25)
        Me.txtMobileNo.TabIndex = 1
        Me.txtMobileNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMobileNo.TextControl = ""
        Me.txtMobileNo.TextDecimalLen = 2
        Me.txtMobileNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMobileNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMobileNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMobileNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMobileNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMobileNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMobileNo.TextMaxLength = 0
        Me.txtMobileNo.TextPasswordChar = Nothing
        '
        'txtRALBETOFormat
        '
        Me.txtRALBETOFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRALBETOFormat.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRALBETOFormat.Location = New System.Drawing.Point(184, 113)
        Me.txtRALBETOFormat.Name = "txtRALBETOFormat"
        Me.txtRALBETOFormat.Size = New System.Drawing.Size(555, 25)
        Me.txtRALBETOFormat.TabIndex = 2
        Me.txtRALBETOFormat.TextControl = ""
        Me.txtRALBETOFormat.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRALBETOFormat.TextListHeight = 114
        '
        'txtgrp
        '
        Me.txtgrp.Location = New System.Drawing.Point(5, 30)
        Me.txtgrp.Name = "txtgrp"
        Me.txtgrp.Size = New System.Drawing.Size(821, 377)
        Me.txtgrp.TabIndex = 15289
        Me.txtgrp.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15288
        Me.KpBackScreen1.TabStop = False
        '
        'FrmSendRALBETO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1137, 628)
        Me.Controls.Add(Me.txtSMSAPI)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.txtRALBETOFormat)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BtnConfig)
        Me.Controls.Add(Me.txtHeader)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtgrp)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmSendRALBETO"
        Me.ShowInTaskbar = False
        Me.Text = "FrmSendRALBETO"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHeader As System.Windows.Forms.RichTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMobileNo As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtgrp As CybeVia.KPGroup
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSMSAPI As CybeVia.KPListDefault
    Friend WithEvents BtnConfig As System.Windows.Forms.Button
    Friend WithEvents txtRALBETOFormat As CybeVia.KPListDefault
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
