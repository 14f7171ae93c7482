<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitConver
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
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMainUnit = New CybeVia.KPListBox()
        Me.txtSubunit = New CybeVia.KPListBox()
        Me.txtConFactor = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(136, 130)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15046
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(235, 128)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15047
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 15051
        Me.Label3.Text = "Con. Factor"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 16)
        Me.Label2.TabIndex = 15050
        Me.Label2.Text = "Sub Unit"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 15049
        Me.Label1.Text = "Main Unit"
        '
        'txtMainUnit
        '
        Me.txtMainUnit.BlockMasterType_CodeAllocate = 0
        Me.txtMainUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMainUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtMainUnit.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMainUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMainUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMainUnit.Location = New System.Drawing.Point(178, 45)
        Me.txtMainUnit.Name = "txtMainUnit"
        Me.txtMainUnit.Size = New System.Drawing.Size(134, 25)
        Me.txtMainUnit.TabIndex = 15043
        Me.txtMainUnit.TextControl = ""
        Me.txtMainUnit.TextGridListName = ""
        Me.txtMainUnit.TextListBefore = ""
        Me.txtMainUnit.TextListHeight = 114
        Me.txtMainUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMainUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSubunit
        '
        Me.txtSubunit.BlockMasterType_CodeAllocate = 0
        Me.txtSubunit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSubunit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtSubunit.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSubunit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSubunit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSubunit.Location = New System.Drawing.Point(178, 70)
        Me.txtSubunit.Name = "txtSubunit"
        Me.txtSubunit.Size = New System.Drawing.Size(133, 25)
        Me.txtSubunit.TabIndex = 15044
        Me.txtSubunit.TextControl = ""
        Me.txtSubunit.TextGridListName = ""
        Me.txtSubunit.TextListBefore = ""
        Me.txtSubunit.TextListHeight = 114
        Me.txtSubunit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubunit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtConFactor
        '
        Me.txtConFactor.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConFactor.Location = New System.Drawing.Point(178, 95)
        Me.txtConFactor.Name = "txtConFactor"
        Me.txtConFactor.Size = New System.Drawing.Size(134, 26)
        Me.txtConFactor.TabIndex = 15045
        Me.txtConFactor.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConFactor.TextControl = "1.00"
        Me.txtConFactor.TextDecimalLen = 2
        Me.txtConFactor.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConFactor.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConFactor.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConFactor.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConFactor.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtConFactor.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConFactor.TextMaxLength = 0
        Me.txtConFactor.TextPasswordChar = Nothing
        Me.txtConFactor.Visible = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 25)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(440, 155)
        Me.KpGroup1.TabIndex = 15048
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(12, 156)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(431, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmUnitConver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1051, 581)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtMainUnit)
        Me.Controls.Add(Me.txtSubunit)
        Me.Controls.Add(Me.txtConFactor)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmUnitConver"
        Me.ShowInTaskbar = False
        Me.Text = "frmUnitConver"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtMainUnit As CybeVia.KPListBox
    Friend WithEvents txtSubunit As CybeVia.KPListBox
    Friend WithEvents txtConFactor As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
