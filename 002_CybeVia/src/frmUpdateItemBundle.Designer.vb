<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateItemBundle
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateItemBundle))
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtItemName = New CybeVia.KPListBox()
        Me.txtMC = New CybeVia.KPListDefault()
        Me.txtBin = New CybeVia.KPListDefault()
        Me.txtLotManual = New CybeVia.KPTextBox()
        Me.txtRemark = New CybeVia.KPTextBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'cmdUp
        '
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(446, 50)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(44, 50)
        Me.cmdUp.TabIndex = 15259
        Me.cmdUp.UseVisualStyleBackColor = True
        Me.cmdUp.Visible = False
        '
        'cmdDown
        '
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(446, 50)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(44, 50)
        Me.cmdDown.TabIndex = 3
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 16)
        Me.Label4.TabIndex = 15263
        Me.Label4.Text = "Select Item Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 16)
        Me.Label6.TabIndex = 15265
        Me.Label6.Text = "Select MC"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 15267
        Me.Label1.Text = "Select Bin"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 125)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(908, 23)
        Me.Label2.TabIndex = 15268
        Me.Label2.Text = "Main Qty : 0"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(426, 545)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtItemName
        '
        Me.txtItemName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItemName.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItemName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtItemName.ListTextCategoryType = CybeVia.TextCategoryType.CategoryBoth
        Me.txtItemName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemName.Location = New System.Drawing.Point(130, 42)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(240, 22)
        Me.txtItemName.TabIndex = 0
        Me.txtItemName.TextControl = ""
        Me.txtItemName.TextListHeight = 114
        Me.txtItemName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtMC
        '
        Me.txtMC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMC.Location = New System.Drawing.Point(130, 69)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(240, 22)
        Me.txtMC.TabIndex = 1
        Me.txtMC.TextControl = ""
        Me.txtMC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMC.TextListHeight = 114
        '
        'txtBin
        '
        Me.txtBin.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBin.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBin.Location = New System.Drawing.Point(130, 96)
        Me.txtBin.Name = "txtBin"
        Me.txtBin.Size = New System.Drawing.Size(240, 22)
        Me.txtBin.TabIndex = 2
        Me.txtBin.TextControl = ""
        Me.txtBin.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBin.TextListHeight = 114
        '
        'txtLotManual
        '
        Me.txtLotManual.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLotManual.Location = New System.Drawing.Point(449, 199)
        Me.txtLotManual.Name = "txtLotManual"
        Me.txtLotManual.Size = New System.Drawing.Size(143, 22)
        Me.txtLotManual.TabIndex = 4
        Me.txtLotManual.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLotManual.TextControl = ""
        Me.txtLotManual.TextDecimalLen = 2
        Me.txtLotManual.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLotManual.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLotManual.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLotManual.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLotManual.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtLotManual.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLotManual.TextMaxLength = 0
        Me.txtLotManual.TextPasswordChar = Nothing
        Me.txtLotManual.Visible = False
        '
        'txtRemark
        '
        Me.txtRemark.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemark.Location = New System.Drawing.Point(263, 253)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(143, 22)
        Me.txtRemark.TabIndex = 4
        Me.txtRemark.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemark.TextControl = ""
        Me.txtRemark.TextDecimalLen = 2
        Me.txtRemark.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemark.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemark.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemark.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemark.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRemark.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemark.TextMaxLength = 0
        Me.txtRemark.TextPasswordChar = Nothing
        Me.txtRemark.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(263, 225)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 4
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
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
        Me.KpGridW1.Location = New System.Drawing.Point(15, 157)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(907, 382)
        Me.KpGridW1.TabIndex = 4
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(2, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(933, 562)
        Me.KpGroup1.TabIndex = 15258
        Me.KpGroup1.Tag = "SSSS"
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, -20)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15257
        Me.KpBackScreen1.TabStop = False
        '
        'frmUpdateItemBundle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1274, 680)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.txtMC)
        Me.Controls.Add(Me.txtBin)
        Me.Controls.Add(Me.txtLotManual)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmUpdateItemBundle"
        Me.ShowInTaskbar = False
        Me.Text = "frmUpdateItemBundle"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents txtItemName As CybeVia.KPListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMC As CybeVia.KPListDefault
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtBin As CybeVia.KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLotManual As CybeVia.KPTextBox
    Friend WithEvents txtRemark As CybeVia.KPTextBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
