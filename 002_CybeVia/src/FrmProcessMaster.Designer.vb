<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProcessMaster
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblUdrGrp = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDefaultAccount = New CybeVia.KPListBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.txtUnderGrp = New CybeVia.KPListBox()
        Me.txtProcessSeq = New CybeVia.KPTextBox()
        Me.txtWorkingArea = New CybeVia.KPListDefault()
        Me.txtDefaultMC = New CybeVia.KPListBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEnableMatchQty = New CybeVia.KPTextBox()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(194, 294)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 25)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(293, 294)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 10
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15045
        Me.Label1.Text = "Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15047
        Me.Label2.Text = "Alias"
        '
        'lblUdrGrp
        '
        Me.lblUdrGrp.AutoSize = True
        Me.lblUdrGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUdrGrp.Location = New System.Drawing.Point(12, 98)
        Me.lblUdrGrp.Name = "lblUdrGrp"
        Me.lblUdrGrp.Size = New System.Drawing.Size(103, 16)
        Me.lblUdrGrp.TabIndex = 15060
        Me.lblUdrGrp.Text = "Under Category"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 16)
        Me.Label6.TabIndex = 15148
        Me.Label6.Text = "Sequence"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.TabIndex = 15150
        Me.Label3.Text = "Working Area"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 179)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 15152
        Me.Label4.Text = "Default MC"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 206)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 16)
        Me.Label5.TabIndex = 15156
        Me.Label5.Text = "Default Account"
        '
        'txtDefaultAccount
        '
        Me.txtDefaultAccount.BlockMasterType_CodeAllocate = 0
        Me.txtDefaultAccount.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDefaultAccount.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtDefaultAccount.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDefaultAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDefaultAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDefaultAccount.Location = New System.Drawing.Point(140, 203)
        Me.txtDefaultAccount.Name = "txtDefaultAccount"
        Me.txtDefaultAccount.Size = New System.Drawing.Size(324, 22)
        Me.txtDefaultAccount.TabIndex = 7
        Me.txtDefaultAccount.TextControl = ""
        Me.txtDefaultAccount.TextGridListName = ""
        Me.txtDefaultAccount.TextListBefore = ""
        Me.txtDefaultAccount.TextListHeight = 114
        Me.txtDefaultAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefaultAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(140, 41)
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
        Me.txtName.TextMaxLength = CType(50, Long)
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(140, 67)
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
        Me.txtAlias.TextMaxLength = CType(50, Long)
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtUnderGrp
        '
        Me.txtUnderGrp.BlockMasterType_CodeAllocate = 0
        Me.txtUnderGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUnderGrp.ListLoadType = CybeVia.ListLoadType.ProcessCategory
        Me.txtUnderGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtUnderGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnderGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnderGrp.Location = New System.Drawing.Point(140, 94)
        Me.txtUnderGrp.Name = "txtUnderGrp"
        Me.txtUnderGrp.Size = New System.Drawing.Size(324, 22)
        Me.txtUnderGrp.TabIndex = 2
        Me.txtUnderGrp.TextControl = ""
        Me.txtUnderGrp.TextGridListName = ""
        Me.txtUnderGrp.TextListBefore = ""
        Me.txtUnderGrp.TextListHeight = 114
        Me.txtUnderGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnderGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtProcessSeq
        '
        Me.txtProcessSeq.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtProcessSeq.Location = New System.Drawing.Point(140, 119)
        Me.txtProcessSeq.Name = "txtProcessSeq"
        Me.txtProcessSeq.Size = New System.Drawing.Size(50, 22)
        Me.txtProcessSeq.TabIndex = 3
        Me.txtProcessSeq.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtProcessSeq.TextControl = "1"
        Me.txtProcessSeq.TextDecimalLen = 2
        Me.txtProcessSeq.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessSeq.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtProcessSeq.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtProcessSeq.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtProcessSeq.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtProcessSeq.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtProcessSeq.TextMaxLength = 0
        Me.txtProcessSeq.TextPasswordChar = Nothing
        '
        'txtWorkingArea
        '
        Me.txtWorkingArea.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkingArea.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtWorkingArea.Location = New System.Drawing.Point(140, 148)
        Me.txtWorkingArea.Name = "txtWorkingArea"
        Me.txtWorkingArea.Size = New System.Drawing.Size(209, 24)
        Me.txtWorkingArea.TabIndex = 4
        Me.txtWorkingArea.TextControl = ""
        Me.txtWorkingArea.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtWorkingArea.TextListHeight = 114
        '
        'txtDefaultMC
        '
        Me.txtDefaultMC.BlockMasterType_CodeAllocate = 0
        Me.txtDefaultMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDefaultMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtDefaultMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDefaultMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDefaultMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDefaultMC.Location = New System.Drawing.Point(140, 176)
        Me.txtDefaultMC.Name = "txtDefaultMC"
        Me.txtDefaultMC.Size = New System.Drawing.Size(324, 22)
        Me.txtDefaultMC.TabIndex = 5
        Me.txtDefaultMC.TextControl = ""
        Me.txtDefaultMC.TextGridListName = ""
        Me.txtDefaultMC.TextListBefore = ""
        Me.txtDefaultMC.TextListHeight = 114
        Me.txtDefaultMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefaultMC.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(4, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(558, 304)
        Me.KpGroup1.TabIndex = 15041
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15040
        Me.KpBackScreen1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 236)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(356, 16)
        Me.Label7.TabIndex = 15157
        Me.Label7.Text = "Match Totals of Input and Output Quantities in Stock Journal"
        '
        'txtEnableMatchQty
        '
        Me.txtEnableMatchQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMatchQty.Location = New System.Drawing.Point(395, 234)
        Me.txtEnableMatchQty.Name = "txtEnableMatchQty"
        Me.txtEnableMatchQty.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMatchQty.TabIndex = 8
        Me.txtEnableMatchQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMatchQty.TextControl = "N"
        Me.txtEnableMatchQty.TextDecimalLen = 2
        Me.txtEnableMatchQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMatchQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMatchQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMatchQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMatchQty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMatchQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMatchQty.TextMaxLength = 0
        Me.txtEnableMatchQty.TextPasswordChar = Nothing
        '
        'FrmProcessMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1152, 589)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtUnderGrp)
        Me.Controls.Add(Me.txtProcessSeq)
        Me.Controls.Add(Me.txtWorkingArea)
        Me.Controls.Add(Me.txtDefaultMC)
        Me.Controls.Add(Me.txtDefaultAccount)
        Me.Controls.Add(Me.txtEnableMatchQty)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblUdrGrp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmProcessMaster"
        Me.ShowInTaskbar = False
        Me.Text = "FrmProcessMaster"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAlias As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUnderGrp As CybeVia.KPListBox
    Friend WithEvents lblUdrGrp As System.Windows.Forms.Label
    Friend WithEvents txtProcessSeq As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtWorkingArea As CybeVia.KPListDefault
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultMC As CybeVia.KPListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultAccount As CybeVia.KPListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEnableMatchQty As KPTextBox
End Class
