<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMasterBlock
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMasterType = New CybeVia.KPListDefault
        Me.txtBlockType = New CybeVia.KPListDefault
        Me.ListYesNo = New CybeVia.KPListDefault
        Me.txtName = New CybeVia.KPTextBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.txtRange = New CybeVia.KPListDefault
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSelectOne = New CybeVia.KPListBox
        Me.txtSelectGrp = New CybeVia.KPListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 614)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(656, 16)
        Me.Label3.TabIndex = 15404
        Me.Label3.Text = "Blocked Master :- It will show the master but not allow to select it and will show" & _
            " the remark as working message."
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(941, 611)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(855, 611)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 15403
        Me.Label1.Text = "Select Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 16)
        Me.Label2.TabIndex = 15402
        Me.Label2.Text = "Select Master Type"
        '
        'txtMasterType
        '
        Me.txtMasterType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMasterType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMasterType.Location = New System.Drawing.Point(155, 31)
        Me.txtMasterType.Name = "txtMasterType"
        Me.txtMasterType.Size = New System.Drawing.Size(340, 22)
        Me.txtMasterType.TabIndex = 0
        Me.txtMasterType.TextControl = ""
        Me.txtMasterType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMasterType.TextListHeight = 114
        '
        'txtBlockType
        '
        Me.txtBlockType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBlockType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBlockType.Location = New System.Drawing.Point(155, 139)
        Me.txtBlockType.Name = "txtBlockType"
        Me.txtBlockType.Size = New System.Drawing.Size(340, 22)
        Me.txtBlockType.TabIndex = 4
        Me.txtBlockType.TextControl = ""
        Me.txtBlockType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBlockType.TextListHeight = 114
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(444, 334)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 22)
        Me.ListYesNo.TabIndex = 5
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(698, 334)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(143, 22)
        Me.txtName.TabIndex = 5
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 0
        Me.txtName.TextPasswordChar = Nothing
        Me.txtName.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 175)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1011, 432)
        Me.KpGridW1.TabIndex = 5
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 12
        Me.KpBackScreen1.TabStop = False
        '
        'txtRange
        '
        Me.txtRange.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRange.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRange.Location = New System.Drawing.Point(155, 58)
        Me.txtRange.Name = "txtRange"
        Me.txtRange.Size = New System.Drawing.Size(340, 22)
        Me.txtRange.TabIndex = 1
        Me.txtRange.TextControl = ""
        Me.txtRange.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRange.TextListHeight = 114
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 16)
        Me.Label4.TabIndex = 15406
        Me.Label4.Text = "Select Range"
        '
        'txtSelectOne
        '
        Me.txtSelectOne.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSelectOne.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSelectOne.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSelectOne.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSelectOne.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSelectOne.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSelectOne.Location = New System.Drawing.Point(155, 85)
        Me.txtSelectOne.Name = "txtSelectOne"
        Me.txtSelectOne.Size = New System.Drawing.Size(340, 22)
        Me.txtSelectOne.TabIndex = 2
        Me.txtSelectOne.TextControl = ""
        Me.txtSelectOne.TextListHeight = 114
        Me.txtSelectOne.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSelectOne.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSelectGrp
        '
        Me.txtSelectGrp.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSelectGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSelectGrp.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSelectGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSelectGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSelectGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSelectGrp.Location = New System.Drawing.Point(155, 112)
        Me.txtSelectGrp.Name = "txtSelectGrp"
        Me.txtSelectGrp.Size = New System.Drawing.Size(340, 22)
        Me.txtSelectGrp.TabIndex = 3
        Me.txtSelectGrp.TextControl = ""
        Me.txtSelectGrp.TextListHeight = 114
        Me.txtSelectGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSelectGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 16)
        Me.Label5.TabIndex = 15409
        Me.Label5.Text = "Select Account"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 16)
        Me.Label6.TabIndex = 15410
        Me.Label6.Text = "Select Account Group"
        '
        'frmMasterBlock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1282, 659)
        Me.Controls.Add(Me.txtMasterType)
        Me.Controls.Add(Me.txtRange)
        Me.Controls.Add(Me.txtSelectOne)
        Me.Controls.Add(Me.txtSelectGrp)
        Me.Controls.Add(Me.txtBlockType)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMasterBlock"
        Me.ShowInTaskbar = False
        Me.Text = "frmMasterBlock"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtMasterType As CybeVia.KPListDefault
    Friend WithEvents txtBlockType As CybeVia.KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents ListYesNo As CybeVia.KPListDefault
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtRange As CybeVia.KPListDefault
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSelectOne As CybeVia.KPListBox
    Friend WithEvents txtSelectGrp As CybeVia.KPListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
