<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClearJobWorkInRef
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAccRange = New CybeVia.KPListDefault()
        Me.txtAccName = New CybeVia.KPListBox()
        Me.txtAccGroup = New CybeVia.KPListBox()
        Me.txtItmRange = New CybeVia.KPListDefault()
        Me.txtItmName = New CybeVia.KPListBox()
        Me.txtItmGrp = New CybeVia.KPListBox()
        Me.txtStartDate = New CybeVia.KPText()
        Me.txtClearedDate = New CybeVia.KPText()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEndDate = New CybeVia.KPText()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 58)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 20)
        Me.Label1.TabIndex = 15232
        Me.Label1.Text = "Select Account Range"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(256, 479)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Proceed"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(388, 478)
        Me.cmdQuit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(125, 31)
        Me.cmdQuit.TabIndex = 11
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 524)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(766, 20)
        Me.Label2.TabIndex = 15243
        Me.Label2.Text = "Job Id : - "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 93)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(171, 20)
        Me.Label3.TabIndex = 15244
        Me.Label3.Text = "Select Account Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 128)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(173, 20)
        Me.Label4.TabIndex = 15245
        Me.Label4.Text = "Select Account Group"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 164)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(146, 20)
        Me.Label5.TabIndex = 15246
        Me.Label5.Text = "Select Item Range"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 199)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(142, 20)
        Me.Label6.TabIndex = 15247
        Me.Label6.Text = "Select Item Name"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 235)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 20)
        Me.Label7.TabIndex = 15248
        Me.Label7.Text = "Select Item Group"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 270)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(166, 20)
        Me.Label8.TabIndex = 15249
        Me.Label8.Text = "Clear Ref. Start Date"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 337)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(108, 20)
        Me.Label9.TabIndex = 15250
        Me.Label9.Text = "Cleared Date"
        '
        'txtAccRange
        '
        Me.txtAccRange.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccRange.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtAccRange.Location = New System.Drawing.Point(230, 55)
        Me.txtAccRange.Name = "txtAccRange"
        Me.txtAccRange.Size = New System.Drawing.Size(476, 27)
        Me.txtAccRange.TabIndex = 0
        Me.txtAccRange.TextControl = ""
        Me.txtAccRange.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtAccRange.TextListHeight = 114
        '
        'txtAccName
        '
        Me.txtAccName.BlockMasterType_CodeAllocate = 0
        Me.txtAccName.ListBinMC_CodeAllocate = 201
        Me.txtAccName.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtAccName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtAccName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccName.Location = New System.Drawing.Point(230, 90)
        Me.txtAccName.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAccName.Name = "txtAccName"
        Me.txtAccName.Size = New System.Drawing.Size(476, 27)
        Me.txtAccName.TabIndex = 1
        Me.txtAccName.TextControl = ""
        Me.txtAccName.TextGridListName = ""
        Me.txtAccName.TextListBefore = ""
        Me.txtAccName.TextListHeight = 114
        Me.txtAccName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAccGroup
        '
        Me.txtAccGroup.BlockMasterType_CodeAllocate = 0
        Me.txtAccGroup.ListBinMC_CodeAllocate = 201
        Me.txtAccGroup.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.txtAccGroup.ListParameterGrpCode_CodeAllocate = -1
        Me.txtAccGroup.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccGroup.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccGroup.Location = New System.Drawing.Point(230, 125)
        Me.txtAccGroup.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAccGroup.Name = "txtAccGroup"
        Me.txtAccGroup.Size = New System.Drawing.Size(476, 27)
        Me.txtAccGroup.TabIndex = 2
        Me.txtAccGroup.TextControl = ""
        Me.txtAccGroup.TextGridListName = ""
        Me.txtAccGroup.TextListBefore = ""
        Me.txtAccGroup.TextListHeight = 114
        Me.txtAccGroup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccGroup.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtItmRange
        '
        Me.txtItmRange.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItmRange.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItmRange.Location = New System.Drawing.Point(230, 161)
        Me.txtItmRange.Name = "txtItmRange"
        Me.txtItmRange.Size = New System.Drawing.Size(476, 27)
        Me.txtItmRange.TabIndex = 3
        Me.txtItmRange.TextControl = ""
        Me.txtItmRange.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtItmRange.TextListHeight = 114
        '
        'txtItmName
        '
        Me.txtItmName.BlockMasterType_CodeAllocate = 0
        Me.txtItmName.ListBinMC_CodeAllocate = 201
        Me.txtItmName.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItmName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtItmName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItmName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItmName.Location = New System.Drawing.Point(230, 196)
        Me.txtItmName.Margin = New System.Windows.Forms.Padding(5)
        Me.txtItmName.Name = "txtItmName"
        Me.txtItmName.Size = New System.Drawing.Size(476, 27)
        Me.txtItmName.TabIndex = 4
        Me.txtItmName.TextControl = ""
        Me.txtItmName.TextGridListName = ""
        Me.txtItmName.TextListBefore = ""
        Me.txtItmName.TextListHeight = 114
        Me.txtItmName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtItmGrp
        '
        Me.txtItmGrp.BlockMasterType_CodeAllocate = 0
        Me.txtItmGrp.ListBinMC_CodeAllocate = 201
        Me.txtItmGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtItmGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtItmGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItmGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItmGrp.Location = New System.Drawing.Point(230, 232)
        Me.txtItmGrp.Margin = New System.Windows.Forms.Padding(5)
        Me.txtItmGrp.Name = "txtItmGrp"
        Me.txtItmGrp.Size = New System.Drawing.Size(476, 27)
        Me.txtItmGrp.TabIndex = 5
        Me.txtItmGrp.TextControl = ""
        Me.txtItmGrp.TextGridListName = ""
        Me.txtItmGrp.TextListBefore = ""
        Me.txtItmGrp.TextListHeight = 114
        Me.txtItmGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(230, 267)
        Me.txtStartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(135, 27)
        Me.txtStartDate.TabIndex = 6
        Me.txtStartDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtStartDate.TextControl = "01-Apr-2022"
        Me.txtStartDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtStartDate.TextDateDemo = New Date(2022, 7, 26, 11, 12, 53, 858)
        Me.txtStartDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtStartDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtStartDate.TextDrCrBefore = "D"
        Me.txtStartDate.TextEDecimalLen = 2
        Me.txtStartDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtStartDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtStartDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtStartDate.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtStartDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtStartDate.TextYesNoBefore = "Y"
        '
        'txtClearedDate
        '
        Me.txtClearedDate.Location = New System.Drawing.Point(230, 334)
        Me.txtClearedDate.Margin = New System.Windows.Forms.Padding(5)
        Me.txtClearedDate.Name = "txtClearedDate"
        Me.txtClearedDate.Size = New System.Drawing.Size(135, 27)
        Me.txtClearedDate.TabIndex = 8
        Me.txtClearedDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtClearedDate.TextControl = "01-Apr-2022"
        Me.txtClearedDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtClearedDate.TextDateDemo = New Date(2022, 7, 26, 11, 12, 53, 858)
        Me.txtClearedDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtClearedDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtClearedDate.TextDrCrBefore = "D"
        Me.txtClearedDate.TextEDecimalLen = 2
        Me.txtClearedDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtClearedDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtClearedDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtClearedDate.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtClearedDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtClearedDate.TextYesNoBefore = "Y"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 34)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(801, 521)
        Me.KpGroup1.TabIndex = 15226
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15225
        Me.KpBackScreen1.TabStop = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(230, 370)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(476, 27)
        Me.KpTextBox1.TabIndex = 9
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 373)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 20)
        Me.Label10.TabIndex = 15252
        Me.Label10.Text = "Remark"
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(230, 300)
        Me.txtEndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(135, 27)
        Me.txtEndDate.TabIndex = 7
        Me.txtEndDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtEndDate.TextControl = "01-Apr-2022"
        Me.txtEndDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtEndDate.TextDateDemo = New Date(2022, 7, 26, 11, 12, 53, 858)
        Me.txtEndDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtEndDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtEndDate.TextDrCrBefore = "D"
        Me.txtEndDate.TextEDecimalLen = 2
        Me.txtEndDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtEndDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtEndDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtEndDate.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtEndDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtEndDate.TextYesNoBefore = "Y"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 303)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(159, 20)
        Me.Label11.TabIndex = 15254
        Me.Label11.Text = "Clear Ref. End Date"
        '
        'frmClearJobWorkInRef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1827, 922)
        Me.Controls.Add(Me.txtAccRange)
        Me.Controls.Add(Me.txtAccName)
        Me.Controls.Add(Me.txtAccGroup)
        Me.Controls.Add(Me.txtItmRange)
        Me.Controls.Add(Me.txtItmName)
        Me.Controls.Add(Me.txtItmGrp)
        Me.Controls.Add(Me.txtStartDate)
        Me.Controls.Add(Me.txtEndDate)
        Me.Controls.Add(Me.txtClearedDate)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmClearJobWorkInRef"
        Me.Text = "frmClearJobWorkInRef"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents Label1 As Label
    Friend WithEvents txtAccName As KPListBox
    Friend WithEvents txtAccGroup As KPListBox
    Friend WithEvents txtItmName As KPListBox
    Friend WithEvents txtAccRange As KPListDefault
    Friend WithEvents txtItmRange As KPListDefault
    Friend WithEvents txtItmGrp As KPListBox
    Friend WithEvents txtStartDate As KPText
    Friend WithEvents txtClearedDate As KPText
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdQuit As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtEndDate As KPText
    Friend WithEvents Label11 As Label
End Class
