<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigGridSetting2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigGridSetting2))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.DataGridTrans = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblGrd = New System.Windows.Forms.Label()
        Me.lblGridWidth = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ListYesNo = New CybeVia.KPListDefault()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.ListPriceOn = New CybeVia.KPListDefault()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpGridV1 = New CybeVia.KPGridV()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        CType(Me.DataGridTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(330, 596)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(88, 20)
        Me.TextBox1.TabIndex = 15231
        '
        'DataGridTrans
        '
        Me.DataGridTrans.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridTrans.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridTrans.EnableHeadersVisualStyles = False
        Me.DataGridTrans.Location = New System.Drawing.Point(58, 191)
        Me.DataGridTrans.Name = "DataGridTrans"
        Me.DataGridTrans.RowHeadersWidth = 300
        Me.DataGridTrans.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridTrans.Size = New System.Drawing.Size(719, 336)
        Me.DataGridTrans.TabIndex = 15230
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(323, 556)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(293, 25)
        Me.Label1.TabIndex = 15228
        Me.Label1.Text = "( Maximum Grid width can not be more than 1035 )"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrd
        '
        Me.lblGrd.BackColor = System.Drawing.Color.Transparent
        Me.lblGrd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrd.ForeColor = System.Drawing.Color.Black
        Me.lblGrd.Location = New System.Drawing.Point(424, 530)
        Me.lblGrd.Name = "lblGrd"
        Me.lblGrd.Size = New System.Drawing.Size(91, 25)
        Me.lblGrd.TabIndex = 15227
        Me.lblGrd.Text = "0"
        Me.lblGrd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGridWidth
        '
        Me.lblGridWidth.BackColor = System.Drawing.Color.Transparent
        Me.lblGridWidth.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridWidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGridWidth.Location = New System.Drawing.Point(327, 531)
        Me.lblGridWidth.Name = "lblGridWidth"
        Me.lblGridWidth.Size = New System.Drawing.Size(91, 25)
        Me.lblGridWidth.TabIndex = 15226
        Me.lblGridWidth.Text = "Grid Width : "
        Me.lblGridWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(877, 594)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15217
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(976, 592)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15218
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(42, 42)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(833, 25)
        Me.lblTitle.TabIndex = 15223
        Me.lblTitle.Text = "Grid Setting"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(875, 450)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 44)
        Me.Button2.TabIndex = 15234
        Me.Button2.Text = "Reset Default"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdDown
        '
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(893, 343)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(51, 59)
        Me.cmdDown.TabIndex = 15233
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(893, 269)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(51, 59)
        Me.cmdUp.TabIndex = 15232
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(122, 219)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(109, 20)
        Me.TextBox2.TabIndex = 15236
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(513, 293)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(153, 26)
        Me.ListYesNo.TabIndex = 15360
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(513, 357)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 15359
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'ListPriceOn
        '
        Me.ListPriceOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPriceOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListPriceOn.Location = New System.Drawing.Point(513, 325)
        Me.ListPriceOn.Name = "ListPriceOn"
        Me.ListPriceOn.Size = New System.Drawing.Size(153, 26)
        Me.ListPriceOn.TabIndex = 15358
        Me.ListPriceOn.TextControl = ""
        Me.ListPriceOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListPriceOn.TextListHeight = 114
        Me.ListPriceOn.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 245)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(913, 244)
        Me.KpGridW1.TabIndex = 15235
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(44, 63)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(922, 92)
        Me.KpGridV1.TabIndex = 15222
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(45, 169)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(966, 417)
        Me.KpGroup2.TabIndex = 15225
        Me.KpGroup2.TextControl = "Show On Grid"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(25, 33)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1152, 604)
        Me.KpGroup1.TabIndex = 15224
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15229
        Me.KpBackScreen1.TabStop = False
        '
        'frmConfigGridSetting2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1178, 705)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.ListPriceOn)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.DataGridTrans)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblGrd)
        Me.Controls.Add(Me.lblGridWidth)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigGridSetting2"
        Me.Text = "frmConfigGridSetting2"
        CType(Me.DataGridTrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTrans As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGrd As System.Windows.Forms.Label
    Friend WithEvents lblGridWidth As System.Windows.Forms.Label
    Friend WithEvents KpGridV1 As KPGridV
    Friend WithEvents KpGroup2 As KPGroup
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents ListPriceOn As KPListDefault
    Friend WithEvents ListYesNo As KPListDefault
End Class
