<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBin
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
        Me.lblMaxCrLmt = New System.Windows.Forms.Label()
        Me.lblUdrGrp = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.txtEnableMaxQty = New CybeVia.KPTextBox()
        Me.txtMaxQty = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.txtUnderMC = New CybeVia.KPListBox()
        Me.lblDefaultBin = New System.Windows.Forms.Label()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(207, 181)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(306, 179)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 6
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblMaxCrLmt
        '
        Me.lblMaxCrLmt.AutoSize = True
        Me.lblMaxCrLmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxCrLmt.Location = New System.Drawing.Point(15, 128)
        Me.lblMaxCrLmt.Name = "lblMaxCrLmt"
        Me.lblMaxCrLmt.Size = New System.Drawing.Size(92, 16)
        Me.lblMaxCrLmt.TabIndex = 15234
        Me.lblMaxCrLmt.Text = "Max. Capacity"
        '
        'lblUdrGrp
        '
        Me.lblUdrGrp.AutoSize = True
        Me.lblUdrGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUdrGrp.Location = New System.Drawing.Point(15, 100)
        Me.lblUdrGrp.Name = "lblUdrGrp"
        Me.lblUdrGrp.Size = New System.Drawing.Size(68, 16)
        Me.lblUdrGrp.TabIndex = 15233
        Me.lblUdrGrp.Text = "Under MC"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15232
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15231
        Me.Label1.Text = "Name"
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(120, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 23)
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
        Me.txtAlias.Location = New System.Drawing.Point(120, 70)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 22)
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
        'txtEnableMaxQty
        '
        Me.txtEnableMaxQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMaxQty.Location = New System.Drawing.Point(119, 126)
        Me.txtEnableMaxQty.Name = "txtEnableMaxQty"
        Me.txtEnableMaxQty.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMaxQty.TabIndex = 3
        Me.txtEnableMaxQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMaxQty.TextControl = "N"
        Me.txtEnableMaxQty.TextDecimalLen = 2
        Me.txtEnableMaxQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMaxQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMaxQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMaxQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMaxQty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMaxQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMaxQty.TextMaxLength = 0
        Me.txtEnableMaxQty.TextPasswordChar = Nothing
        '
        'txtMaxQty
        '
        Me.txtMaxQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxQty.Location = New System.Drawing.Point(151, 126)
        Me.txtMaxQty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtMaxQty.Name = "txtMaxQty"
        Me.txtMaxQty.Size = New System.Drawing.Size(122, 22)
        Me.txtMaxQty.TabIndex = 4
        Me.txtMaxQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxQty.TextControl = "0.00"
        Me.txtMaxQty.TextDecimalLen = 2
        Me.txtMaxQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMaxQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxQty.TextMaxLength = 0
        Me.txtMaxQty.TextPasswordChar = Nothing
        Me.txtMaxQty.Visible = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 30)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(601, 207)
        Me.KpGroup1.TabIndex = 15223
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15224
        Me.KpBackScreen1.TabStop = False
        '
        'txtUnderMC
        '
        Me.txtUnderMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUnderMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtUnderMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtUnderMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnderMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnderMC.Location = New System.Drawing.Point(120, 95)
        Me.txtUnderMC.Name = "txtUnderMC"
        Me.txtUnderMC.Size = New System.Drawing.Size(357, 25)
        Me.txtUnderMC.TabIndex = 2
        Me.txtUnderMC.TextControl = ""
        Me.txtUnderMC.TextListHeight = 114
        Me.txtUnderMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnderMC.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'lblDefaultBin
        '
        Me.lblDefaultBin.AutoSize = True
        Me.lblDefaultBin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultBin.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblDefaultBin.Location = New System.Drawing.Point(15, 158)
        Me.lblDefaultBin.Name = "lblDefaultBin"
        Me.lblDefaultBin.Size = New System.Drawing.Size(119, 16)
        Me.lblDefaultBin.TabIndex = 15235
        Me.lblDefaultBin.Text = "Default BIN Master"
        Me.lblDefaultBin.Visible = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(12, 207)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(574, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'FrmBin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 749)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.lblDefaultBin)
        Me.Controls.Add(Me.txtUnderMC)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtEnableMaxQty)
        Me.Controls.Add(Me.txtMaxQty)
        Me.Controls.Add(Me.lblMaxCrLmt)
        Me.Controls.Add(Me.lblUdrGrp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmBin"
        Me.ShowInTaskbar = False
        Me.Text = "FrmBin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtAlias As KPTextBox
    Friend WithEvents txtMaxQty As KPTextBox
    Friend WithEvents lblMaxCrLmt As System.Windows.Forms.Label
    Friend WithEvents lblUdrGrp As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEnableMaxQty As KPTextBox
    Friend WithEvents txtUnderMC As KPListBox
    Friend WithEvents lblDefaultBin As System.Windows.Forms.Label
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
