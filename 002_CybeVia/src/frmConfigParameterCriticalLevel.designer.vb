<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigParameterCriticalLevel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigParameterCriticalLevel))
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmdTab1Down = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtParaOpen = New CybeVia.KPTextBox
        Me.txtParaPredifine = New CybeVia.KPListBox
        Me.txtMC = New CybeVia.KPListBox
        Me.txtItemName = New CybeVia.KPListBox
        Me.txtNumber = New CybeVia.KPTextBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 16)
        Me.Label10.TabIndex = 15415
        Me.Label10.Text = "Select Item"
        '
        'cmdTab1Down
        '
        Me.cmdTab1Down.Image = CType(resources.GetObject("cmdTab1Down.Image"), System.Drawing.Image)
        Me.cmdTab1Down.Location = New System.Drawing.Point(1020, 31)
        Me.cmdTab1Down.Name = "cmdTab1Down"
        Me.cmdTab1Down.Size = New System.Drawing.Size(44, 50)
        Me.cmdTab1Down.TabIndex = 1
        Me.cmdTab1Down.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(1070, 30)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(44, 50)
        Me.Button1.TabIndex = 15418
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(972, 520)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 4
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(874, 520)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtParaOpen
        '
        Me.txtParaOpen.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParaOpen.Location = New System.Drawing.Point(288, 337)
        Me.txtParaOpen.Name = "txtParaOpen"
        Me.txtParaOpen.Size = New System.Drawing.Size(143, 22)
        Me.txtParaOpen.TabIndex = 2
        Me.txtParaOpen.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParaOpen.TextControl = ""
        Me.txtParaOpen.TextDecimalLen = 2
        Me.txtParaOpen.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaOpen.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParaOpen.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParaOpen.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParaOpen.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParaOpen.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParaOpen.TextMaxLength = 0
        Me.txtParaOpen.TextPasswordChar = Nothing
        Me.txtParaOpen.Visible = False
        '
        'txtParaPredifine
        '
        Me.txtParaPredifine.ListBinMC_CodeAllocate = 201
        Me.txtParaPredifine.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParaPredifine.ListParameterGrpCode_CodeAllocate = -1
        Me.txtParaPredifine.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParaPredifine.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParaPredifine.Location = New System.Drawing.Point(393, 378)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(209, 24)
        Me.txtParaPredifine.TabIndex = 2
        Me.txtParaPredifine.TextControl = ""
        Me.txtParaPredifine.TextListHeight = 114
        Me.txtParaPredifine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaPredifine.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtParaPredifine.Visible = False
        '
        'txtMC
        '
        Me.txtMC.ListBinMC_CodeAllocate = 201
        Me.txtMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMC.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMC.Location = New System.Drawing.Point(480, 326)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(209, 24)
        Me.txtMC.TabIndex = 2
        Me.txtMC.TextControl = ""
        Me.txtMC.TextListHeight = 114
        Me.txtMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtMC.Visible = False
        '
        'txtItemName
        '
        Me.txtItemName.ListBinMC_CodeAllocate = 201
        Me.txtItemName.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItemName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtItemName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItemName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemName.Location = New System.Drawing.Point(101, 35)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(339, 24)
        Me.txtItemName.TabIndex = 0
        Me.txtItemName.TextControl = ""
        Me.txtItemName.TextListHeight = 114
        Me.txtItemName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(459, 259)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 2
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = "0.00"
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Enabled = False
        Me.KpGridW1.Location = New System.Drawing.Point(14, 87)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1050, 427)
        Me.KpGridW1.TabIndex = 2
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15205
        Me.KpBackScreen1.TabStop = False
        '
        'frmConfigParameterCriticalLevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1233, 659)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.txtMC)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdTab1Down)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigParameterCriticalLevel"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigParameterCriticalLevel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtItemName As CybeVia.KPListBox
    Friend WithEvents cmdTab1Down As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtMC As CybeVia.KPListBox
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox

End Class
