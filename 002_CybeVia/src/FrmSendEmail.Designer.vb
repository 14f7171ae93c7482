<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSendEmail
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
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.txtFooter = New System.Windows.Forms.RichTextBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtExternalAtch = New CybeVia.KPTextBox()
        Me.txtAttchedFileName = New CybeVia.KPTextBox()
        Me.txtSubject = New CybeVia.KPTextBox()
        Me.txtBcc = New CybeVia.KPTextBox()
        Me.txtCC = New CybeVia.KPTextBox()
        Me.txtTo = New CybeVia.KPTextBox()
        Me.txtgrp = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.txtHeader = New System.Windows.Forms.RichTextBox()
        Me.txtRALBETOFormat = New CybeVia.KPListDefault()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.DarkCyan
        Me.lblStatus.Location = New System.Drawing.Point(38, 438)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(552, 37)
        Me.lblStatus.TabIndex = 15265
        Me.lblStatus.Text = "(--------------------)"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStatus.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 16)
        Me.Label2.TabIndex = 15263
        Me.Label2.Text = "Subject"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(596, 452)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Send"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(710, 452)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 9
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(30, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 16)
        Me.Label1.TabIndex = 15262
        Me.Label1.Text = "To "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.txtFooter)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(103, 493)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(779, 92)
        Me.GroupBox1.TabIndex = 15266
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Send Document As :"
        Me.GroupBox1.Visible = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(16, 88)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(132, 17)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Pdf + XML Attachment"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(16, 65)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(99, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Xml Attachment"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'txtFooter
        '
        Me.txtFooter.Location = New System.Drawing.Point(-91, 0)
        Me.txtFooter.MaxLength = 200
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.Size = New System.Drawing.Size(771, 21)
        Me.txtFooter.TabIndex = 7
        Me.txtFooter.Text = ""
        Me.txtFooter.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(16, 42)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(97, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Email Body text"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(98, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Pdf Attachment"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(30, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 16)
        Me.Label4.TabIndex = 15268
        Me.Label4.Text = "CC"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(30, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 16)
        Me.Label5.TabIndex = 15270
        Me.Label5.Text = "BCC"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(30, 262)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 16)
        Me.Label3.TabIndex = 15264
        Me.Label3.Text = "Header : -"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(30, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 16)
        Me.Label6.TabIndex = 15271
        Me.Label6.Text = "Attached File Name"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(30, 202)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(125, 16)
        Me.Label7.TabIndex = 15272
        Me.Label7.Text = "External Attachment"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(30, 342)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 16)
        Me.Label8.TabIndex = 15277
        Me.Label8.Text = "Footer :-"
        '
        'txtExternalAtch
        '
        Me.txtExternalAtch.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtExternalAtch.Location = New System.Drawing.Point(180, 200)
        Me.txtExternalAtch.Name = "txtExternalAtch"
        Me.txtExternalAtch.Size = New System.Drawing.Size(624, 25)
        Me.txtExternalAtch.TabIndex = 5
        Me.txtExternalAtch.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtExternalAtch.TextControl = ""
        Me.txtExternalAtch.TextDecimalLen = 2
        Me.txtExternalAtch.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtExternalAtch.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtExternalAtch.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtExternalAtch.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtExternalAtch.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtExternalAtch.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtExternalAtch.TextMaxLength = 0
        Me.txtExternalAtch.TextPasswordChar = Nothing
        '
        'txtAttchedFileName
        '
        Me.txtAttchedFileName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAttchedFileName.Location = New System.Drawing.Point(180, 170)
        Me.txtAttchedFileName.Name = "txtAttchedFileName"
        Me.txtAttchedFileName.Size = New System.Drawing.Size(624, 25)
        Me.txtAttchedFileName.TabIndex = 4
        Me.txtAttchedFileName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAttchedFileName.TextControl = ""
        Me.txtAttchedFileName.TextDecimalLen = 2
        Me.txtAttchedFileName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAttchedFileName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAttchedFileName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAttchedFileName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAttchedFileName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAttchedFileName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAttchedFileName.TextMaxLength = 0
        Me.txtAttchedFileName.TextPasswordChar = Nothing
        '
        'txtSubject
        '
        Me.txtSubject.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubject.Location = New System.Drawing.Point(180, 140)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(624, 25)
        Me.txtSubject.TabIndex = 3
        Me.txtSubject.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubject.TextControl = ""
        Me.txtSubject.TextDecimalLen = 2
        Me.txtSubject.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubject.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubject.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubject.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubject.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSubject.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubject.TextMaxLength = 0
        Me.txtSubject.TextPasswordChar = Nothing
        '
        'txtBcc
        '
        Me.txtBcc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBcc.Location = New System.Drawing.Point(180, 110)
        Me.txtBcc.Name = "txtBcc"
        Me.txtBcc.Size = New System.Drawing.Size(624, 25)
        Me.txtBcc.TabIndex = 2
        Me.txtBcc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBcc.TextControl = ""
        Me.txtBcc.TextDecimalLen = 2
        Me.txtBcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBcc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBcc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBcc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBcc.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBcc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBcc.TextMaxLength = 0
        Me.txtBcc.TextPasswordChar = Nothing
        '
        'txtCC
        '
        Me.txtCC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCC.Location = New System.Drawing.Point(180, 80)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(624, 25)
        Me.txtCC.TabIndex = 1
        Me.txtCC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCC.TextControl = ""
        Me.txtCC.TextDecimalLen = 2
        Me.txtCC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCC.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCC.TextMaxLength = 0
        Me.txtCC.TextPasswordChar = Nothing
        '
        'txtTo
        '
        Me.txtTo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTo.Location = New System.Drawing.Point(180, 50)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(624, 25)
        Me.txtTo.TabIndex = 0
        Me.txtTo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTo.TextControl = ""
        Me.txtTo.TextDecimalLen = 2
        Me.txtTo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTo.TextMaxLength = 0
        Me.txtTo.TextPasswordChar = Nothing
        '
        'txtgrp
        '
        Me.txtgrp.Location = New System.Drawing.Point(5, 30)
        Me.txtgrp.Name = "txtgrp"
        Me.txtgrp.Size = New System.Drawing.Size(821, 457)
        Me.txtgrp.TabIndex = 15256
        Me.txtgrp.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15254
        Me.KpBackScreen1.TabStop = False
        '
        'txtHeader
        '
        Me.txtHeader.Location = New System.Drawing.Point(33, 295)
        Me.txtHeader.MaxLength = 200
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(771, 140)
        Me.txtHeader.TabIndex = 7
        Me.txtHeader.Text = ""
        '
        'txtRALBETOFormat
        '
        Me.txtRALBETOFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRALBETOFormat.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRALBETOFormat.Location = New System.Drawing.Point(180, 231)
        Me.txtRALBETOFormat.Name = "txtRALBETOFormat"
        Me.txtRALBETOFormat.Size = New System.Drawing.Size(624, 25)
        Me.txtRALBETOFormat.TabIndex = 6
        Me.txtRALBETOFormat.TextControl = ""
        Me.txtRALBETOFormat.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRALBETOFormat.TextListHeight = 114
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(30, 232)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 16)
        Me.Label9.TabIndex = 15300
        Me.Label9.Text = "RALBETO Format"
        '
        'FrmSendEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(942, 642)
        Me.Controls.Add(Me.txtTo)
        Me.Controls.Add(Me.txtCC)
        Me.Controls.Add(Me.txtBcc)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.txtAttchedFileName)
        Me.Controls.Add(Me.txtExternalAtch)
        Me.Controls.Add(Me.txtRALBETOFormat)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtHeader)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtgrp)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmSendEmail"
        Me.ShowInTaskbar = False
        Me.Text = "FrmSendEmail"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtTo As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtCC As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBcc As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtgrp As KPGroup
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSubject As KPTextBox
    Friend WithEvents txtAttchedFileName As KPTextBox
    Friend WithEvents txtExternalAtch As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtHeader As System.Windows.Forms.RichTextBox
    Friend WithEvents txtFooter As System.Windows.Forms.RichTextBox
    Friend WithEvents txtRALBETOFormat As KPListDefault
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
