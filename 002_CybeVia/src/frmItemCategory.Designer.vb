<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemCategory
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
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtCategory = New CybeVia.KPListDefault()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtUnderGrp = New CybeVia.KPListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New CybeVia.KPTextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 27)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(498, 160)
        Me.KpGroup1.TabIndex = 15038
        Me.KpGroup1.TextControl = ""
        '
        'txtCategory
        '
        Me.txtCategory.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategory.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtCategory.Location = New System.Drawing.Point(176, 99)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(200, 22)
        Me.txtCategory.TabIndex = 2
        Me.txtCategory.TextControl = ""
        Me.txtCategory.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCategory.TextListHeight = 114
        Me.txtCategory.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 15052
        Me.Label3.Text = "Select Category"
        Me.Label3.Visible = False
        '
        'txtUnderGrp
        '
        Me.txtUnderGrp.Enabled = False
        Me.txtUnderGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUnderGrp.ListLoadType = CybeVia.ListLoadType.ItemGrpCategory
        Me.txtUnderGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtUnderGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnderGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnderGrp.Location = New System.Drawing.Point(176, 72)
        Me.txtUnderGrp.Name = "txtUnderGrp"
        Me.txtUnderGrp.Size = New System.Drawing.Size(199, 22)
        Me.txtUnderGrp.TabIndex = 1
        Me.txtUnderGrp.TextControl = "General"
        Me.txtUnderGrp.TextListHeight = 114
        Me.txtUnderGrp.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtUnderGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 16)
        Me.Label2.TabIndex = 15051
        Me.Label2.Text = "Under Group"
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(176, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(199, 22)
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
        Me.txtName.TextMaxLength = 0
        Me.txtName.TextPasswordChar = Nothing
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(164, 127)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(263, 125)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 4
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 16)
        Me.Label1.TabIndex = 15050
        Me.Label1.Text = "Category Name"
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(12, 158)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(474, 21)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmItemCategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1120, 581)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtUnderGrp)
        Me.Controls.Add(Me.txtCategory)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItemCategory"
        Me.ShowInTaskbar = False
        Me.Text = "frmItemCategory"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtCategory As CybeVia.KPListDefault
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUnderGrp As CybeVia.KPListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
