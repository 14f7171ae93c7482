<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BlendMaster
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWT = New CybeVia.KPListDefault()
        Me.txtProcess = New CybeVia.KPListBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.txtGPLPer = New CybeVia.KPListDefault()
        Me.txtValue = New CybeVia.KPTextBox()
        Me.txtItem = New CybeVia.KPListBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 16)
        Me.Label2.TabIndex = 15072
        Me.Label2.Text = "BOM Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 16)
        Me.Label1.TabIndex = 15071
        Me.Label1.Text = "BOM Name"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(466, 585)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 25)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(565, 585)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 6
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 15081
        Me.Label3.Text = "Ratio"
        '
        'txtWT
        '
        Me.txtWT.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWT.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtWT.Location = New System.Drawing.Point(255, 279)
        Me.txtWT.Name = "txtWT"
        Me.txtWT.Size = New System.Drawing.Size(209, 24)
        Me.txtWT.TabIndex = 4
        Me.txtWT.TextControl = ""
        Me.txtWT.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtWT.TextListHeight = 114
        Me.txtWT.Visible = False
        '
        'txtProcess
        '
        Me.txtProcess.BlockMasterType_CodeAllocate = 0L
        Me.txtProcess.ListBinMC_CodeAllocate = 201L
        Me.txtProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcess.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcess.Location = New System.Drawing.Point(255, 162)
        Me.txtProcess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProcess.Name = "txtProcess"
        Me.txtProcess.Size = New System.Drawing.Size(224, 22)
        Me.txtProcess.TabIndex = 4
        Me.txtProcess.TextControl = ""
        Me.txtProcess.TextGridListName = ""
        Me.txtProcess.TextListBefore = ""
        Me.txtProcess.TextListHeight = 114
        Me.txtProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtProcess.Visible = False
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Enabled = False
        Me.KpTextBox2.Location = New System.Drawing.Point(182, 96)
        Me.KpTextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(83, 22)
        Me.KpTextBox2.TabIndex = 3
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = "0.00"
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(96, 96)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(83, 22)
        Me.KpTextBox1.TabIndex = 2
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "0.00"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'txtGPLPer
        '
        Me.txtGPLPer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGPLPer.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGPLPer.Location = New System.Drawing.Point(255, 249)
        Me.txtGPLPer.Name = "txtGPLPer"
        Me.txtGPLPer.Size = New System.Drawing.Size(209, 24)
        Me.txtGPLPer.TabIndex = 4
        Me.txtGPLPer.TextControl = ""
        Me.txtGPLPer.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGPLPer.TextListHeight = 114
        Me.txtGPLPer.Visible = False
        '
        'txtValue
        '
        Me.txtValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtValue.Location = New System.Drawing.Point(255, 310)
        Me.txtValue.Margin = New System.Windows.Forms.Padding(4)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(83, 22)
        Me.txtValue.TabIndex = 4
        Me.txtValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtValue.TextControl = "0.00"
        Me.txtValue.TextDecimalLen = 2
        Me.txtValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtValue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValue.TextMaxLength = 0
        Me.txtValue.TextPasswordChar = Nothing
        Me.txtValue.Visible = False
        '
        'txtItem
        '
        Me.txtItem.BlockMasterType_CodeAllocate = 0L
        Me.txtItem.ListBinMC_CodeAllocate = 201L
        Me.txtItem.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItem.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtItem.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItem.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItem.Location = New System.Drawing.Point(255, 192)
        Me.txtItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(224, 22)
        Me.txtItem.TabIndex = 4
        Me.txtItem.TextControl = ""
        Me.txtItem.TextGridListName = ""
        Me.txtItem.TextListBefore = ""
        Me.txtItem.TextListHeight = 114
        Me.txtItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItem.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtItem.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(17, 129)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(936, 450)
        Me.KpGridW1.TabIndex = 4
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(96, 44)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(324, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(96, 69)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(324, 22)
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
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(2, 28)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(974, 600)
        Me.KpGroup1.TabIndex = 15067
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15042
        Me.KpBackScreen1.TabStop = False
        '
        'BlendMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1152, 782)
        Me.Controls.Add(Me.txtWT)
        Me.Controls.Add(Me.txtProcess)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.txtGPLPer)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "BlendMaster"
        Me.ShowInTaskbar = False
        Me.Text = "BlendMaster"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtAlias As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtValue As CybeVia.KPTextBox
    Friend WithEvents txtItem As CybeVia.KPListBox
    Friend WithEvents txtGPLPer As CybeVia.KPListDefault
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtProcess As CybeVia.KPListBox
    Friend WithEvents txtWT As CybeVia.KPListDefault
End Class
