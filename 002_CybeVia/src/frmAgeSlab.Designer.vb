<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAgeSlab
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
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblDays5 = New System.Windows.Forms.Label()
        Me.lblDays4 = New System.Windows.Forms.Label()
        Me.lblDays3 = New System.Windows.Forms.Label()
        Me.lblDays2 = New System.Windows.Forms.Label()
        Me.lblDays1 = New System.Windows.Forms.Label()
        Me.lblTo5 = New System.Windows.Forms.Label()
        Me.lblTo4 = New System.Windows.Forms.Label()
        Me.lblTo3 = New System.Windows.Forms.Label()
        Me.lblTo2 = New System.Windows.Forms.Label()
        Me.lblTo1 = New System.Windows.Forms.Label()
        Me.lblSlab5 = New System.Windows.Forms.Label()
        Me.lblSlab4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblSlab3 = New System.Windows.Forms.Label()
        Me.lblSlab2 = New System.Windows.Forms.Label()
        Me.lblSlab1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSlabEnd5 = New KPTextBox()
        Me.txtSlabEnd4 = New KPTextBox()
        Me.txtSlabEnd3 = New KPTextBox()
        Me.txtSlabEnd2 = New KPTextBox()
        Me.txtSlabEnd1 = New KPTextBox()
        Me.txtSlabStart5 = New KPTextBox()
        Me.txtSlabStart4 = New KPTextBox()
        Me.txtSlabStart3 = New KPTextBox()
        Me.txtSlabStart2 = New KPTextBox()
        Me.txtSlabStart1 = New KPTextBox()
        Me.txtNoSlabs = New KPTextBox()
        Me.KpBackScreen1 = New KPBackScreen()
        Me.SuspendLayout()
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(235, 67)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 16)
        Me.Label17.TabIndex = 15215
        Me.Label17.Text = "(Maximum 5 )"
        '
        'lblDays5
        '
        Me.lblDays5.AutoSize = True
        Me.lblDays5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDays5.Location = New System.Drawing.Point(324, 241)
        Me.lblDays5.Name = "lblDays5"
        Me.lblDays5.Size = New System.Drawing.Size(40, 16)
        Me.lblDays5.TabIndex = 15214
        Me.lblDays5.Text = "Days"
        '
        'lblDays4
        '
        Me.lblDays4.AutoSize = True
        Me.lblDays4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDays4.Location = New System.Drawing.Point(324, 205)
        Me.lblDays4.Name = "lblDays4"
        Me.lblDays4.Size = New System.Drawing.Size(40, 16)
        Me.lblDays4.TabIndex = 15213
        Me.lblDays4.Text = "Days"
        '
        'lblDays3
        '
        Me.lblDays3.AutoSize = True
        Me.lblDays3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDays3.Location = New System.Drawing.Point(324, 170)
        Me.lblDays3.Name = "lblDays3"
        Me.lblDays3.Size = New System.Drawing.Size(40, 16)
        Me.lblDays3.TabIndex = 15212
        Me.lblDays3.Text = "Days"
        '
        'lblDays2
        '
        Me.lblDays2.AutoSize = True
        Me.lblDays2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDays2.Location = New System.Drawing.Point(324, 138)
        Me.lblDays2.Name = "lblDays2"
        Me.lblDays2.Size = New System.Drawing.Size(40, 16)
        Me.lblDays2.TabIndex = 15211
        Me.lblDays2.Text = "Days"
        '
        'lblDays1
        '
        Me.lblDays1.AutoSize = True
        Me.lblDays1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDays1.Location = New System.Drawing.Point(324, 106)
        Me.lblDays1.Name = "lblDays1"
        Me.lblDays1.Size = New System.Drawing.Size(40, 16)
        Me.lblDays1.TabIndex = 15210
        Me.lblDays1.Text = "Days"
        '
        'lblTo5
        '
        Me.lblTo5.AutoSize = True
        Me.lblTo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo5.Location = New System.Drawing.Point(215, 243)
        Me.lblTo5.Name = "lblTo5"
        Me.lblTo5.Size = New System.Drawing.Size(25, 16)
        Me.lblTo5.TabIndex = 15209
        Me.lblTo5.Text = "To"
        '
        'lblTo4
        '
        Me.lblTo4.AutoSize = True
        Me.lblTo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo4.Location = New System.Drawing.Point(215, 205)
        Me.lblTo4.Name = "lblTo4"
        Me.lblTo4.Size = New System.Drawing.Size(25, 16)
        Me.lblTo4.TabIndex = 15208
        Me.lblTo4.Text = "To"
        '
        'lblTo3
        '
        Me.lblTo3.AutoSize = True
        Me.lblTo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo3.Location = New System.Drawing.Point(215, 170)
        Me.lblTo3.Name = "lblTo3"
        Me.lblTo3.Size = New System.Drawing.Size(25, 16)
        Me.lblTo3.TabIndex = 15207
        Me.lblTo3.Text = "To"
        '
        'lblTo2
        '
        Me.lblTo2.AutoSize = True
        Me.lblTo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo2.Location = New System.Drawing.Point(215, 138)
        Me.lblTo2.Name = "lblTo2"
        Me.lblTo2.Size = New System.Drawing.Size(25, 16)
        Me.lblTo2.TabIndex = 15206
        Me.lblTo2.Text = "To"
        '
        'lblTo1
        '
        Me.lblTo1.AutoSize = True
        Me.lblTo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo1.Location = New System.Drawing.Point(215, 106)
        Me.lblTo1.Name = "lblTo1"
        Me.lblTo1.Size = New System.Drawing.Size(25, 16)
        Me.lblTo1.TabIndex = 15205
        Me.lblTo1.Text = "To"
        '
        'lblSlab5
        '
        Me.lblSlab5.AutoSize = True
        Me.lblSlab5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlab5.Location = New System.Drawing.Point(26, 241)
        Me.lblSlab5.Name = "lblSlab5"
        Me.lblSlab5.Size = New System.Drawing.Size(53, 16)
        Me.lblSlab5.TabIndex = 15204
        Me.lblSlab5.Text = "Slab - 5"
        '
        'lblSlab4
        '
        Me.lblSlab4.AutoSize = True
        Me.lblSlab4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlab4.Location = New System.Drawing.Point(26, 205)
        Me.lblSlab4.Name = "lblSlab4"
        Me.lblSlab4.Size = New System.Drawing.Size(53, 16)
        Me.lblSlab4.TabIndex = 15203
        Me.lblSlab4.Text = "Slab - 4"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(110, 300)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15196
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(209, 298)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15197
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblSlab3
        '
        Me.lblSlab3.AutoSize = True
        Me.lblSlab3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlab3.Location = New System.Drawing.Point(26, 170)
        Me.lblSlab3.Name = "lblSlab3"
        Me.lblSlab3.Size = New System.Drawing.Size(53, 16)
        Me.lblSlab3.TabIndex = 15202
        Me.lblSlab3.Text = "Slab - 3"
        '
        'lblSlab2
        '
        Me.lblSlab2.AutoSize = True
        Me.lblSlab2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlab2.Location = New System.Drawing.Point(26, 138)
        Me.lblSlab2.Name = "lblSlab2"
        Me.lblSlab2.Size = New System.Drawing.Size(53, 16)
        Me.lblSlab2.TabIndex = 15201
        Me.lblSlab2.Text = "Slab - 2"
        '
        'lblSlab1
        '
        Me.lblSlab1.AutoSize = True
        Me.lblSlab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlab1.Location = New System.Drawing.Point(26, 106)
        Me.lblSlab1.Name = "lblSlab1"
        Me.lblSlab1.Size = New System.Drawing.Size(53, 16)
        Me.lblSlab1.TabIndex = 15200
        Me.lblSlab1.Text = "Slab - 1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 15199
        Me.Label1.Text = "No. of Slabs"
        '
        'txtSlabEnd5
        '
        Me.txtSlabEnd5.Location = New System.Drawing.Point(260, 234)
        Me.txtSlabEnd5.Name = "txtSlabEnd5"
        Me.txtSlabEnd5.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabEnd5.TabIndex = 15195
        Me.txtSlabEnd5.TextControl = "0"
        Me.txtSlabEnd5.TextDecimalLen = 2
        Me.txtSlabEnd5.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabEnd5.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabEnd5.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabEnd5.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabEnd5.TextLocked = TextLocked.LockFalse
        Me.txtSlabEnd5.TextMaxLength = 0
        Me.txtSlabEnd5.TextPasswordChar = Nothing
        '
        'txtSlabEnd4
        '
        Me.txtSlabEnd4.Location = New System.Drawing.Point(260, 202)
        Me.txtSlabEnd4.Name = "txtSlabEnd4"
        Me.txtSlabEnd4.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabEnd4.TabIndex = 15193
        Me.txtSlabEnd4.TextControl = "0"
        Me.txtSlabEnd4.TextDecimalLen = 2
        Me.txtSlabEnd4.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabEnd4.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabEnd4.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabEnd4.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabEnd4.TextLocked = TextLocked.LockFalse
        Me.txtSlabEnd4.TextMaxLength = 0
        Me.txtSlabEnd4.TextPasswordChar = Nothing
        '
        'txtSlabEnd3
        '
        Me.txtSlabEnd3.Location = New System.Drawing.Point(260, 170)
        Me.txtSlabEnd3.Name = "txtSlabEnd3"
        Me.txtSlabEnd3.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabEnd3.TabIndex = 15191
        Me.txtSlabEnd3.TextControl = "0"
        Me.txtSlabEnd3.TextDecimalLen = 2
        Me.txtSlabEnd3.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabEnd3.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabEnd3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabEnd3.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabEnd3.TextLocked = TextLocked.LockFalse
        Me.txtSlabEnd3.TextMaxLength = 0
        Me.txtSlabEnd3.TextPasswordChar = Nothing
        '
        'txtSlabEnd2
        '
        Me.txtSlabEnd2.Location = New System.Drawing.Point(260, 138)
        Me.txtSlabEnd2.Name = "txtSlabEnd2"
        Me.txtSlabEnd2.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabEnd2.TabIndex = 15189
        Me.txtSlabEnd2.TextControl = "0"
        Me.txtSlabEnd2.TextDecimalLen = 2
        Me.txtSlabEnd2.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabEnd2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabEnd2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabEnd2.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabEnd2.TextLocked = TextLocked.LockFalse
        Me.txtSlabEnd2.TextMaxLength = 0
        Me.txtSlabEnd2.TextPasswordChar = Nothing
        '
        'txtSlabEnd1
        '
        Me.txtSlabEnd1.Location = New System.Drawing.Point(260, 106)
        Me.txtSlabEnd1.Name = "txtSlabEnd1"
        Me.txtSlabEnd1.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabEnd1.TabIndex = 15187
        Me.txtSlabEnd1.TextControl = "0"
        Me.txtSlabEnd1.TextDecimalLen = 2
        Me.txtSlabEnd1.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabEnd1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabEnd1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabEnd1.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabEnd1.TextLocked = TextLocked.LockFalse
        Me.txtSlabEnd1.TextMaxLength = 0
        Me.txtSlabEnd1.TextPasswordChar = Nothing
        '
        'txtSlabStart5
        '
        Me.txtSlabStart5.Location = New System.Drawing.Point(150, 234)
        Me.txtSlabStart5.Name = "txtSlabStart5"
        Me.txtSlabStart5.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabStart5.TabIndex = 15194
        Me.txtSlabStart5.TextControl = "0"
        Me.txtSlabStart5.TextDecimalLen = 2
        Me.txtSlabStart5.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabStart5.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabStart5.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabStart5.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabStart5.TextLocked = TextLocked.LockFalse
        Me.txtSlabStart5.TextMaxLength = 0
        Me.txtSlabStart5.TextPasswordChar = Nothing
        '
        'txtSlabStart4
        '
        Me.txtSlabStart4.Location = New System.Drawing.Point(150, 202)
        Me.txtSlabStart4.Name = "txtSlabStart4"
        Me.txtSlabStart4.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabStart4.TabIndex = 15192
        Me.txtSlabStart4.TextControl = "0"
        Me.txtSlabStart4.TextDecimalLen = 2
        Me.txtSlabStart4.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabStart4.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabStart4.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabStart4.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabStart4.TextLocked = TextLocked.LockFalse
        Me.txtSlabStart4.TextMaxLength = 0
        Me.txtSlabStart4.TextPasswordChar = Nothing
        '
        'txtSlabStart3
        '
        Me.txtSlabStart3.Location = New System.Drawing.Point(150, 170)
        Me.txtSlabStart3.Name = "txtSlabStart3"
        Me.txtSlabStart3.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabStart3.TabIndex = 15190
        Me.txtSlabStart3.TextControl = "0"
        Me.txtSlabStart3.TextDecimalLen = 2
        Me.txtSlabStart3.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabStart3.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabStart3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabStart3.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabStart3.TextLocked = TextLocked.LockFalse
        Me.txtSlabStart3.TextMaxLength = 0
        Me.txtSlabStart3.TextPasswordChar = Nothing
        '
        'txtSlabStart2
        '
        Me.txtSlabStart2.Location = New System.Drawing.Point(150, 138)
        Me.txtSlabStart2.Name = "txtSlabStart2"
        Me.txtSlabStart2.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabStart2.TabIndex = 15188
        Me.txtSlabStart2.TextControl = "0"
        Me.txtSlabStart2.TextDecimalLen = 2
        Me.txtSlabStart2.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabStart2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabStart2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabStart2.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabStart2.TextLocked = TextLocked.LockFalse
        Me.txtSlabStart2.TextMaxLength = 0
        Me.txtSlabStart2.TextPasswordChar = Nothing
        '
        'txtSlabStart1
        '
        Me.txtSlabStart1.Location = New System.Drawing.Point(150, 106)
        Me.txtSlabStart1.Name = "txtSlabStart1"
        Me.txtSlabStart1.Size = New System.Drawing.Size(43, 26)
        Me.txtSlabStart1.TabIndex = 15186
        Me.txtSlabStart1.TextControl = "0"
        Me.txtSlabStart1.TextDecimalLen = 2
        Me.txtSlabStart1.TextListLocked = TextListLocked.LockFalse
        Me.txtSlabStart1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSlabStart1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSlabStart1.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSlabStart1.TextLocked = TextLocked.LockFalse
        Me.txtSlabStart1.TextMaxLength = 0
        Me.txtSlabStart1.TextPasswordChar = Nothing
        '
        'txtNoSlabs
        '
        Me.txtNoSlabs.Location = New System.Drawing.Point(150, 67)
        Me.txtNoSlabs.Name = "txtNoSlabs"
        Me.txtNoSlabs.Size = New System.Drawing.Size(43, 26)
        Me.txtNoSlabs.TabIndex = 15185
        Me.txtNoSlabs.TextControl = "5"
        Me.txtNoSlabs.TextDecimalLen = 2
        Me.txtNoSlabs.TextListLocked = TextListLocked.LockFalse
        Me.txtNoSlabs.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNoSlabs.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoSlabs.TextLoadType = TextLoadType.NumbericOnly
        Me.txtNoSlabs.TextLocked = TextLocked.LockFalse
        Me.txtNoSlabs.TextMaxLength = 0
        Me.txtNoSlabs.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15198
        Me.KpBackScreen1.TabStop = False
        '
        'frmAgeSlab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1089, 580)
        Me.Controls.Add(Me.txtSlabEnd5)
        Me.Controls.Add(Me.txtSlabEnd4)
        Me.Controls.Add(Me.txtSlabEnd3)
        Me.Controls.Add(Me.txtSlabEnd2)
        Me.Controls.Add(Me.txtSlabEnd1)
        Me.Controls.Add(Me.txtSlabStart5)
        Me.Controls.Add(Me.txtSlabStart4)
        Me.Controls.Add(Me.txtSlabStart3)
        Me.Controls.Add(Me.txtSlabStart2)
        Me.Controls.Add(Me.txtSlabStart1)
        Me.Controls.Add(Me.txtNoSlabs)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lblDays5)
        Me.Controls.Add(Me.lblDays4)
        Me.Controls.Add(Me.lblDays3)
        Me.Controls.Add(Me.lblDays2)
        Me.Controls.Add(Me.lblDays1)
        Me.Controls.Add(Me.lblTo5)
        Me.Controls.Add(Me.lblTo4)
        Me.Controls.Add(Me.lblTo3)
        Me.Controls.Add(Me.lblTo2)
        Me.Controls.Add(Me.lblTo1)
        Me.Controls.Add(Me.lblSlab5)
        Me.Controls.Add(Me.lblSlab4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblSlab3)
        Me.Controls.Add(Me.lblSlab2)
        Me.Controls.Add(Me.lblSlab1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAgeSlab"
        Me.ShowInTaskbar = False
        Me.Text = "frmAgeSlab"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSlabEnd5 As KPTextBox
    Friend WithEvents txtSlabEnd4 As KPTextBox
    Friend WithEvents txtSlabEnd3 As KPTextBox
    Friend WithEvents txtSlabEnd2 As KPTextBox
    Friend WithEvents txtSlabEnd1 As KPTextBox
    Friend WithEvents txtSlabStart5 As KPTextBox
    Friend WithEvents txtSlabStart4 As KPTextBox
    Friend WithEvents txtSlabStart3 As KPTextBox
    Friend WithEvents txtSlabStart2 As KPTextBox
    Friend WithEvents txtSlabStart1 As KPTextBox
    Friend WithEvents txtNoSlabs As KPTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblDays5 As System.Windows.Forms.Label
    Friend WithEvents lblDays4 As System.Windows.Forms.Label
    Friend WithEvents lblDays3 As System.Windows.Forms.Label
    Friend WithEvents lblDays2 As System.Windows.Forms.Label
    Friend WithEvents lblDays1 As System.Windows.Forms.Label
    Friend WithEvents lblTo5 As System.Windows.Forms.Label
    Friend WithEvents lblTo4 As System.Windows.Forms.Label
    Friend WithEvents lblTo3 As System.Windows.Forms.Label
    Friend WithEvents lblTo2 As System.Windows.Forms.Label
    Friend WithEvents lblTo1 As System.Windows.Forms.Label
    Friend WithEvents lblSlab5 As System.Windows.Forms.Label
    Friend WithEvents lblSlab4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblSlab3 As System.Windows.Forms.Label
    Friend WithEvents lblSlab2 As System.Windows.Forms.Label
    Friend WithEvents lblSlab1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As KPBackScreen
End Class
