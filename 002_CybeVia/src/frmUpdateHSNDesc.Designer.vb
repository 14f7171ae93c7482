<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateHSNDesc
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
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtDescripition = New CybeVia.KPTextBox()
        Me.txtListUnit = New CybeVia.KPListBox()
        Me.txtHSNCode = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpListUnit = New CybeVia.KPListBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(672, 450)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(75, 23)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(591, 450)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 450)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(154, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Load HSN/SAC Code Unit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtDescripition
        '
        Me.txtDescripition.Location = New System.Drawing.Point(298, 300)
        Me.txtDescripition.Name = "txtDescripition"
        Me.txtDescripition.Size = New System.Drawing.Size(143, 22)
        Me.txtDescripition.TabIndex = 7
        Me.txtDescripition.TextControl = ""
        Me.txtDescripition.TextDecimalLen = 2
        Me.txtDescripition.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescripition.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescripition.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDescripition.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescripition.TextMaxLength = 0
        Me.txtDescripition.TextPasswordChar = Nothing
        Me.txtDescripition.Visible = False
        '
        'txtListUnit
        '
        Me.txtListUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtListUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtListUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtListUnit.Location = New System.Drawing.Point(308, 218)
        Me.txtListUnit.Name = "txtListUnit"
        Me.txtListUnit.Size = New System.Drawing.Size(133, 24)
        Me.txtListUnit.TabIndex = 6
        Me.txtListUnit.TextControl = ""
        Me.txtListUnit.TextListHeight = 114
        Me.txtListUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtListUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtListUnit.Visible = False
        '
        'txtHSNCode
        '
        Me.txtHSNCode.Location = New System.Drawing.Point(298, 190)
        Me.txtHSNCode.Name = "txtHSNCode"
        Me.txtHSNCode.Size = New System.Drawing.Size(143, 22)
        Me.txtHSNCode.TabIndex = 5
        Me.txtHSNCode.TextControl = ""
        Me.txtHSNCode.TextDecimalLen = 2
        Me.txtHSNCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHSNCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHSNCode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtHSNCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHSNCode.TextMaxLength = 0
        Me.txtHSNCode.TextPasswordChar = Nothing
        Me.txtHSNCode.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 42)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(665, 402)
        Me.KpGridW1.TabIndex = 0
        '
        'KpListUnit
        '
        Me.KpListUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.KpListUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListUnit.Location = New System.Drawing.Point(213, 101)
        Me.KpListUnit.Name = "KpListUnit"
        Me.KpListUnit.Size = New System.Drawing.Size(214, 23)
        Me.KpListUnit.TabIndex = 15395
        Me.KpListUnit.TextControl = ""
        Me.KpListUnit.TextListHeight = 114
        Me.KpListUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 27)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(751, 455)
        Me.KpGroup1.TabIndex = 15393
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15392
        Me.KpBackScreen1.TabStop = False
        '
        'frmUpdateHSNDesc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 607)
        Me.Controls.Add(Me.txtDescripition)
        Me.Controls.Add(Me.txtListUnit)
        Me.Controls.Add(Me.txtHSNCode)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpListUnit)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmUpdateHSNDesc"
        Me.ShowInTaskbar = False
        Me.Text = "frmUpdateHSNDesc"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpListUnit As KPListBox
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtHSNCode As KPTextBox
    Friend WithEvents txtListUnit As KPListBox
    Friend WithEvents txtDescripition As KPTextBox
End Class
