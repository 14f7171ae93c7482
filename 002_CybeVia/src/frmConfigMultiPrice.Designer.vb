<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigMultiPrice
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
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtUpdateSelectedPriceInMaster = New CybeVia.KPTextBox
        Me.txtPriceName = New CybeVia.KPTextBox
        Me.txtPriceList = New CybeVia.KPListDefault
        Me.txtNoPriceLines = New CybeVia.KPTextBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.Label7 = New System.Windows.Forms.Label
        Me.KpTextBox1 = New CybeVia.KPTextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 16)
        Me.Label5.TabIndex = 15156
        Me.Label5.Text = "No of Price List Required"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(319, 320)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(85, 20)
        Me.TextBox2.TabIndex = 15155
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(18, 320)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(93, 20)
        Me.TextBox1.TabIndex = 15154
        Me.TextBox1.Visible = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(449, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15153
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(205, 16)
        Me.Label3.TabIndex = 15152
        Me.Label3.Text = "Options for Multple Price List"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(181, 317)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 16)
        Me.Label1.TabIndex = 15149
        Me.Label1.Text = "Applicable Price List In"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(646, 22)
        Me.Label2.TabIndex = 15151
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(470, 345)
        Me.PictureBox1.TabIndex = 15160
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(235, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 16)
        Me.Label6.TabIndex = 15287
        Me.Label6.Text = "( Maximum 24 Lines )"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(23, 264)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(294, 16)
        Me.Label27.TabIndex = 15291
        Me.Label27.Text = "Ask to Update Selected Price list in Party Master"
        '
        'txtUpdateSelectedPriceInMaster
        '
        Me.txtUpdateSelectedPriceInMaster.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUpdateSelectedPriceInMaster.Location = New System.Drawing.Point(331, 261)
        Me.txtUpdateSelectedPriceInMaster.Name = "txtUpdateSelectedPriceInMaster"
        Me.txtUpdateSelectedPriceInMaster.Size = New System.Drawing.Size(22, 22)
        Me.txtUpdateSelectedPriceInMaster.TabIndex = 3
        Me.txtUpdateSelectedPriceInMaster.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUpdateSelectedPriceInMaster.TextControl = "N"
        Me.txtUpdateSelectedPriceInMaster.TextDecimalLen = 2
        Me.txtUpdateSelectedPriceInMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUpdateSelectedPriceInMaster.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUpdateSelectedPriceInMaster.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUpdateSelectedPriceInMaster.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUpdateSelectedPriceInMaster.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtUpdateSelectedPriceInMaster.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUpdateSelectedPriceInMaster.TextMaxLength = 0
        Me.txtUpdateSelectedPriceInMaster.TextPasswordChar = Nothing
        '
        'txtPriceName
        '
        Me.txtPriceName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPriceName.Location = New System.Drawing.Point(265, 111)
        Me.txtPriceName.Name = "txtPriceName"
        Me.txtPriceName.Size = New System.Drawing.Size(143, 22)
        Me.txtPriceName.TabIndex = 15289
        Me.txtPriceName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPriceName.TextControl = ""
        Me.txtPriceName.TextDecimalLen = 2
        Me.txtPriceName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPriceName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPriceName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPriceName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPriceName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPriceName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPriceName.TextMaxLength = 0
        Me.txtPriceName.TextPasswordChar = Nothing
        Me.txtPriceName.Visible = False
        '
        'txtPriceList
        '
        Me.txtPriceList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriceList.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriceList.Location = New System.Drawing.Point(181, 36)
        Me.txtPriceList.Name = "txtPriceList"
        Me.txtPriceList.Size = New System.Drawing.Size(178, 24)
        Me.txtPriceList.TabIndex = 0
        Me.txtPriceList.TextControl = ""
        Me.txtPriceList.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriceList.TextListHeight = 114
        '
        'txtNoPriceLines
        '
        Me.txtNoPriceLines.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoPriceLines.Location = New System.Drawing.Point(181, 66)
        Me.txtNoPriceLines.Name = "txtNoPriceLines"
        Me.txtNoPriceLines.Size = New System.Drawing.Size(42, 22)
        Me.txtNoPriceLines.TabIndex = 1
        Me.txtNoPriceLines.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoPriceLines.TextControl = "0"
        Me.txtNoPriceLines.TextDecimalLen = 2
        Me.txtNoPriceLines.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoPriceLines.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoPriceLines.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoPriceLines.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoPriceLines.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoPriceLines.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoPriceLines.TextMaxLength = 0
        Me.txtNoPriceLines.TextPasswordChar = Nothing
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(26, 94)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(403, 161)
        Me.KpGridW1.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(23, 289)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(207, 16)
        Me.Label7.TabIndex = 15293
        Me.Label7.Text = "Specify Default Price list for Sales"
        Me.Label7.Visible = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(331, 286)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(22, 22)
        Me.KpTextBox1.TabIndex = 4
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        Me.KpTextBox1.Visible = False
        '
        'frmConfigMultiPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 345)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txtUpdateSelectedPriceInMaster)
        Me.Controls.Add(Me.txtPriceName)
        Me.Controls.Add(Me.txtPriceList)
        Me.Controls.Add(Me.txtNoPriceLines)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigMultiPrice"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigMultiPrice"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPriceList As CybeVia.KPListDefault
    Friend WithEvents txtNoPriceLines As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtPriceName As CybeVia.KPTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtUpdateSelectedPriceInMaster As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
End Class
