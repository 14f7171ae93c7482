<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrntFrmtCnfg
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
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtPrintStyle = New CybeVia.KPListDefault()
        Me.txtPrinterDriver = New CybeVia.KPListDefault()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLandscapeShrink = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNormalShrink = New CybeVia.KPTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLeftMargin = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTopMargin = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLandscapeLine = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNormalLine = New CybeVia.KPTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPageLength = New CybeVia.KPTextBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(0, 12)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(544, 390)
        Me.KpGroup1.TabIndex = 15257
        Me.KpGroup1.TextControl = ""
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(225, 331)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(144, 331)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtPrintStyle
        '
        Me.txtPrintStyle.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintStyle.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPrintStyle.Location = New System.Drawing.Point(206, 157)
        Me.txtPrintStyle.Name = "txtPrintStyle"
        Me.txtPrintStyle.Size = New System.Drawing.Size(132, 23)
        Me.txtPrintStyle.TabIndex = 4
        Me.txtPrintStyle.TextControl = ""
        Me.txtPrintStyle.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPrintStyle.TextListHeight = 114
        '
        'txtPrinterDriver
        '
        Me.txtPrinterDriver.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrinterDriver.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPrinterDriver.Location = New System.Drawing.Point(206, 33)
        Me.txtPrinterDriver.Name = "txtPrinterDriver"
        Me.txtPrinterDriver.Size = New System.Drawing.Size(317, 26)
        Me.txtPrinterDriver.TabIndex = 0
        Me.txtPrinterDriver.TextControl = ""
        Me.txtPrinterDriver.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPrinterDriver.TextListHeight = 114
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(51, 311)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(255, 13)
        Me.Label15.TabIndex = 15336
        Me.Label15.Text = "(Shrink Printing % Should be in between 90 and 100)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(264, 274)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 13)
        Me.Label14.TabIndex = 15335
        Me.Label14.Text = "(Landscape Printing)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(264, 245)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 13)
        Me.Label13.TabIndex = 15334
        Me.Label13.Text = "(Normal Printing)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(264, 219)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 13)
        Me.Label12.TabIndex = 15333
        Me.Label12.Text = "(Inches)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(264, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 13)
        Me.Label11.TabIndex = 15332
        Me.Label11.Text = "(Inches)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 272)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 16)
        Me.Label10.TabIndex = 15331
        Me.Label10.Text = "Shrink Printing to %"
        '
        'txtLandscapeShrink
        '
        Me.txtLandscapeShrink.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLandscapeShrink.Location = New System.Drawing.Point(206, 275)
        Me.txtLandscapeShrink.Name = "txtLandscapeShrink"
        Me.txtLandscapeShrink.Size = New System.Drawing.Size(44, 26)
        Me.txtLandscapeShrink.TabIndex = 8
        Me.txtLandscapeShrink.Tag = ""
        Me.txtLandscapeShrink.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLandscapeShrink.TextControl = "100"
        Me.txtLandscapeShrink.TextDecimalLen = 2
        Me.txtLandscapeShrink.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLandscapeShrink.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLandscapeShrink.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLandscapeShrink.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLandscapeShrink.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLandscapeShrink.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLandscapeShrink.TextMaxLength = 0
        Me.txtLandscapeShrink.TextPasswordChar = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 245)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 16)
        Me.Label8.TabIndex = 15330
        Me.Label8.Text = "Shrink Printing to %"
        '
        'txtNormalShrink
        '
        Me.txtNormalShrink.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNormalShrink.Location = New System.Drawing.Point(206, 243)
        Me.txtNormalShrink.Name = "txtNormalShrink"
        Me.txtNormalShrink.Size = New System.Drawing.Size(44, 26)
        Me.txtNormalShrink.TabIndex = 7
        Me.txtNormalShrink.Tag = ""
        Me.txtNormalShrink.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNormalShrink.TextControl = "100"
        Me.txtNormalShrink.TextDecimalLen = 2
        Me.txtNormalShrink.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNormalShrink.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNormalShrink.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNormalShrink.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNormalShrink.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNormalShrink.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNormalShrink.TextMaxLength = 0
        Me.txtNormalShrink.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 216)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 16)
        Me.Label7.TabIndex = 15329
        Me.Label7.Text = "Paper Left Margin "
        '
        'txtLeftMargin
        '
        Me.txtLeftMargin.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLeftMargin.Location = New System.Drawing.Point(206, 215)
        Me.txtLeftMargin.Name = "txtLeftMargin"
        Me.txtLeftMargin.Size = New System.Drawing.Size(44, 26)
        Me.txtLeftMargin.TabIndex = 6
        Me.txtLeftMargin.Tag = ""
        Me.txtLeftMargin.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLeftMargin.TextControl = "0.25"
        Me.txtLeftMargin.TextDecimalLen = 2
        Me.txtLeftMargin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLeftMargin.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLeftMargin.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLeftMargin.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLeftMargin.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtLeftMargin.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLeftMargin.TextMaxLength = 0
        Me.txtLeftMargin.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 189)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(117, 16)
        Me.Label6.TabIndex = 15328
        Me.Label6.Text = "Paper Top Margin"
        '
        'txtTopMargin
        '
        Me.txtTopMargin.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTopMargin.Location = New System.Drawing.Point(206, 187)
        Me.txtTopMargin.Name = "txtTopMargin"
        Me.txtTopMargin.Size = New System.Drawing.Size(44, 26)
        Me.txtTopMargin.TabIndex = 5
        Me.txtTopMargin.Tag = ""
        Me.txtTopMargin.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTopMargin.TextControl = "0.25"
        Me.txtTopMargin.TextDecimalLen = 2
        Me.txtTopMargin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTopMargin.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTopMargin.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopMargin.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTopMargin.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTopMargin.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTopMargin.TextMaxLength = 0
        Me.txtTopMargin.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(12, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 13)
        Me.Label5.TabIndex = 15327
        Me.Label5.Text = "(0 for Default Printer Setting)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 158)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 16)
        Me.Label4.TabIndex = 15326
        Me.Label4.Text = "Printing Style"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(179, 16)
        Me.Label3.TabIndex = 15325
        Me.Label3.Text = "Lines Per Page (Landscape)"
        '
        'txtLandscapeLine
        '
        Me.txtLandscapeLine.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLandscapeLine.Location = New System.Drawing.Point(206, 127)
        Me.txtLandscapeLine.Name = "txtLandscapeLine"
        Me.txtLandscapeLine.Size = New System.Drawing.Size(44, 26)
        Me.txtLandscapeLine.TabIndex = 3
        Me.txtLandscapeLine.Tag = ""
        Me.txtLandscapeLine.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLandscapeLine.TextControl = "60"
        Me.txtLandscapeLine.TextDecimalLen = 2
        Me.txtLandscapeLine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLandscapeLine.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLandscapeLine.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLandscapeLine.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLandscapeLine.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLandscapeLine.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLandscapeLine.TextMaxLength = 0
        Me.txtLandscapeLine.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 16)
        Me.Label1.TabIndex = 15324
        Me.Label1.Text = "Lines Per Page (Normal)"
        '
        'txtNormalLine
        '
        Me.txtNormalLine.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNormalLine.Location = New System.Drawing.Point(206, 98)
        Me.txtNormalLine.Name = "txtNormalLine"
        Me.txtNormalLine.Size = New System.Drawing.Size(44, 26)
        Me.txtNormalLine.TabIndex = 2
        Me.txtNormalLine.Tag = ""
        Me.txtNormalLine.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNormalLine.TextControl = "60"
        Me.txtNormalLine.TextDecimalLen = 2
        Me.txtNormalLine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNormalLine.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNormalLine.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNormalLine.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNormalLine.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNormalLine.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNormalLine.TextMaxLength = 0
        Me.txtNormalLine.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 16)
        Me.Label2.TabIndex = 15323
        Me.Label2.Text = "Default Printer Driver"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 61)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(134, 16)
        Me.Label9.TabIndex = 15322
        Me.Label9.Text = "Page Length (Inches)"
        '
        'txtPageLength
        '
        Me.txtPageLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPageLength.Location = New System.Drawing.Point(206, 61)
        Me.txtPageLength.Name = "txtPageLength"
        Me.txtPageLength.Size = New System.Drawing.Size(44, 26)
        Me.txtPageLength.TabIndex = 1
        Me.txtPageLength.Tag = ""
        Me.txtPageLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPageLength.TextControl = "0"
        Me.txtPageLength.TextDecimalLen = 2
        Me.txtPageLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPageLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPageLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPageLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPageLength.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtPageLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPageLength.TextMaxLength = 0
        Me.txtPageLength.TextPasswordChar = Nothing
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(542, 21)
        Me.lblp.TabIndex = 15337
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(476, 18)
        Me.lblTitle.TabIndex = 15339
        Me.lblTitle.Text = "Select Invoice Voucher to Print"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(524, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15338
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmPrntFrmtCnfg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(545, 401)
        Me.Controls.Add(Me.txtPrinterDriver)
        Me.Controls.Add(Me.txtPageLength)
        Me.Controls.Add(Me.txtNormalLine)
        Me.Controls.Add(Me.txtLandscapeLine)
        Me.Controls.Add(Me.txtPrintStyle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtLandscapeShrink)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtNormalShrink)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtLeftMargin)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtTopMargin)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmPrntFrmtCnfg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmPrntFrmtCnfg"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtPrintStyle As CybeVia.KPListDefault
    Friend WithEvents txtPrinterDriver As CybeVia.KPListDefault
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLandscapeShrink As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNormalShrink As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLeftMargin As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTopMargin As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLandscapeLine As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNormalLine As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPageLength As CybeVia.KPTextBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
End Class
