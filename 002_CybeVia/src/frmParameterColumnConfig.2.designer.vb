Partial Class frmParameterColumnConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.txtPara5Predine1 = New CybeVia.KPListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRowCount = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtCaption = New CybeVia.KPTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.KpGridV1 = New CybeVia.KPGridV()
        Me.KpGridV2 = New CybeVia.KPGridV()
        Me.lblGridWidth = New System.Windows.Forms.Label()
        Me.lblGrd = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtOpnGridWith = New CybeVia.KPTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtOpnGridH = New CybeVia.KPTextBox()
        Me.SuspendLayout()
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1707, 810)
        Me.KpBackScreen1.TabIndex = 15205
        Me.KpBackScreen1.TabStop = False
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(172, 36)
        Me.KpListDefault1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(279, 30)
        Me.KpListDefault1.TabIndex = 0
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'txtPara5Predine1
        '
        Me.txtPara5Predine1.BlockMasterType_CodeAllocate = 0
        Me.txtPara5Predine1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPara5Predine1.ListLoadType = CybeVia.ListLoadType.Parameter1
        Me.txtPara5Predine1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPara5Predine1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPara5Predine1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPara5Predine1.Location = New System.Drawing.Point(272, 97)
        Me.txtPara5Predine1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPara5Predine1.Name = "txtPara5Predine1"
        Me.txtPara5Predine1.Size = New System.Drawing.Size(160, 27)
        Me.txtPara5Predine1.TabIndex = 3
        Me.txtPara5Predine1.TextControl = ""
        Me.txtPara5Predine1.TextGridListName = ""
        Me.txtPara5Predine1.TextListBefore = ""
        Me.txtPara5Predine1.TextListHeight = 114
        Me.txtPara5Predine1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPara5Predine1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPara5Predine1.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 39)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(139, 20)
        Me.Label6.TabIndex = 15405
        Me.Label6.Text = "Select Parameter"
        '
        'txtRowCount
        '
        Me.txtRowCount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRowCount.Location = New System.Drawing.Point(572, 36)
        Me.txtRowCount.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtRowCount.Name = "txtRowCount"
        Me.txtRowCount.Size = New System.Drawing.Size(47, 27)
        Me.txtRowCount.TabIndex = 1
        Me.txtRowCount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRowCount.TextControl = "1"
        Me.txtRowCount.TextDecimalLen = 2
        Me.txtRowCount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRowCount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRowCount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRowCount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRowCount.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtRowCount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRowCount.TextMaxLength = 0
        Me.txtRowCount.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(459, 39)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 20)
        Me.Label1.TabIndex = 15407
        Me.Label1.Text = "No Of Count"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(627, 36)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(124, 28)
        Me.Button7.TabIndex = 2
        Me.Button7.Text = "Apply"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(20, 70)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(647, 202)
        Me.KpGridW1.TabIndex = 3
        Me.KpGridW1.Visible = False
        '
        'txtCaption
        '
        Me.txtCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaption.Location = New System.Drawing.Point(387, 132)
        Me.txtCaption.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(191, 27)
        Me.txtCaption.TabIndex = 3
        Me.txtCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaption.TextControl = ""
        Me.txtCaption.TextDecimalLen = 2
        Me.txtCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaption.TextMaxLength = 0
        Me.txtCaption.TextPasswordChar = Nothing
        Me.txtCaption.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(541, 279)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 28)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Apply"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpGridV1.Location = New System.Drawing.Point(20, 314)
        Me.KpGridV1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(1428, 90)
        Me.KpGridV1.TabIndex = 15409
        Me.KpGridV1.Visible = False
        '
        'KpGridV2
        '
        Me.KpGridV2.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV2.Location = New System.Drawing.Point(20, 407)
        Me.KpGridV2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGridV2.Name = "KpGridV2"
        Me.KpGridV2.Size = New System.Drawing.Size(527, 298)
        Me.KpGridV2.TabIndex = 5
        Me.KpGridV2.Visible = False
        '
        'lblGridWidth
        '
        Me.lblGridWidth.AutoSize = True
        Me.lblGridWidth.BackColor = System.Drawing.Color.Transparent
        Me.lblGridWidth.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridWidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGridWidth.Location = New System.Drawing.Point(373, 715)
        Me.lblGridWidth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGridWidth.Name = "lblGridWidth"
        Me.lblGridWidth.Size = New System.Drawing.Size(202, 18)
        Me.lblGridWidth.TabIndex = 15411
        Me.lblGridWidth.Text = "Total Grid Column Width : "
        Me.lblGridWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGridWidth.Visible = False
        '
        'lblGrd
        '
        Me.lblGrd.BackColor = System.Drawing.Color.Transparent
        Me.lblGrd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrd.ForeColor = System.Drawing.Color.Black
        Me.lblGrd.Location = New System.Drawing.Point(607, 715)
        Me.lblGrd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGrd.Name = "lblGrd"
        Me.lblGrd.Size = New System.Drawing.Size(121, 17)
        Me.lblGrd.TabIndex = 15412
        Me.lblGrd.Text = "0"
        Me.lblGrd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGrd.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(1215, 745)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1347, 742)
        Me.cmdQuit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(125, 31)
        Me.cmdQuit.TabIndex = 9
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(11, 719)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(143, 18)
        Me.Label8.TabIndex = 15416
        Me.Label8.Text = "Total Grid Width : "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'txtOpnGridWith
        '
        Me.txtOpnGridWith.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOpnGridWith.Location = New System.Drawing.Point(173, 714)
        Me.txtOpnGridWith.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtOpnGridWith.Name = "txtOpnGridWith"
        Me.txtOpnGridWith.Size = New System.Drawing.Size(85, 27)
        Me.txtOpnGridWith.TabIndex = 6
        Me.txtOpnGridWith.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtOpnGridWith.TextControl = "1035"
        Me.txtOpnGridWith.TextDecimalLen = 2
        Me.txtOpnGridWith.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOpnGridWith.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOpnGridWith.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpnGridWith.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOpnGridWith.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtOpnGridWith.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOpnGridWith.TextMaxLength = 0
        Me.txtOpnGridWith.TextPasswordChar = Nothing
        Me.txtOpnGridWith.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(16, 747)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(324, 17)
        Me.Label2.TabIndex = 15417
        Me.Label2.Text = "( Maximum Grid width can not be more than 1035 )"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(819, 714)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(206, 18)
        Me.Label4.TabIndex = 15419
        Me.Label4.Text = "Total Grid Header Height : "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Visible = False
        '
        'txtOpnGridH
        '
        Me.txtOpnGridH.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOpnGridH.Location = New System.Drawing.Point(1051, 709)
        Me.txtOpnGridH.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtOpnGridH.Name = "txtOpnGridH"
        Me.txtOpnGridH.Size = New System.Drawing.Size(85, 27)
        Me.txtOpnGridH.TabIndex = 7
        Me.txtOpnGridH.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtOpnGridH.TextControl = "23"
        Me.txtOpnGridH.TextDecimalLen = 2
        Me.txtOpnGridH.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOpnGridH.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOpnGridH.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpnGridH.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOpnGridH.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtOpnGridH.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOpnGridH.TextMaxLength = 0
        Me.txtOpnGridH.TextPasswordChar = Nothing
        Me.txtOpnGridH.Visible = False
        '
        'frmParameterColumnConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1609, 812)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtOpnGridH)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtOpnGridWith)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblGridWidth)
        Me.Controls.Add(Me.lblGrd)
        Me.Controls.Add(Me.KpGridV2)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtCaption)
        Me.Controls.Add(Me.txtPara5Predine1)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.txtRowCount)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmParameterColumnConfig"
        Me.ShowInTaskbar = False
        Me.Text = "frmParameterColumnConfig"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
