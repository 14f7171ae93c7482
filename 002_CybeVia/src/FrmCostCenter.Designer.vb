<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCostCenter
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
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtGrpName = New CybeVia.KPListBox()
        Me.txtOpDrCr = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtOpnBal = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.GridAcc = New CybeVia.KPListBox()
        Me.GridOpnBal = New CybeVia.KPTextBox()
        Me.lstDC = New CybeVia.KPListDefault()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15225
        Me.KpBackScreen1.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(194, 494)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(293, 492)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 7
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(2, 25)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(573, 524)
        Me.KpGroup1.TabIndex = 15228
        Me.KpGroup1.TextControl = ""
        '
        'txtGrpName
        '
        Me.txtGrpName.BlockMasterType_CodeAllocate = 0
        Me.txtGrpName.ListBinMC_CodeAllocate = 201
        Me.txtGrpName.ListLoadType = CybeVia.ListLoadType.CostCenterGrp
        Me.txtGrpName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGrpName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGrpName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGrpName.Location = New System.Drawing.Point(92, 89)
        Me.txtGrpName.Name = "txtGrpName"
        Me.txtGrpName.Size = New System.Drawing.Size(356, 22)
        Me.txtGrpName.TabIndex = 2
        Me.txtGrpName.TextControl = ""
        Me.txtGrpName.TextGridListName = ""
        Me.txtGrpName.TextListBefore = ""
        Me.txtGrpName.TextListHeight = 114
        Me.txtGrpName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrpName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtOpDrCr
        '
        Me.txtOpDrCr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOpDrCr.Location = New System.Drawing.Point(396, 435)
        Me.txtOpDrCr.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtOpDrCr.Name = "txtOpDrCr"
        Me.txtOpDrCr.Size = New System.Drawing.Size(52, 23)
        Me.txtOpDrCr.TabIndex = 5
        Me.txtOpDrCr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOpDrCr.TextControl = "D"
        Me.txtOpDrCr.TextDecimalLen = 2
        Me.txtOpDrCr.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOpDrCr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOpDrCr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOpDrCr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpDrCr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOpDrCr.TextLoadType = CybeVia.TextLoadType.DrCr
        Me.txtOpDrCr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOpDrCr.TextMaxLength = 0
        Me.txtOpDrCr.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(349, 438)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 16)
        Me.Label9.TabIndex = 15238
        Me.Label9.Text = "Dr/Cr"
        '
        'txtOpnBal
        '
        Me.txtOpnBal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOpnBal.Location = New System.Drawing.Point(93, 435)
        Me.txtOpnBal.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtOpnBal.Name = "txtOpnBal"
        Me.txtOpnBal.Size = New System.Drawing.Size(123, 22)
        Me.txtOpnBal.TabIndex = 4
        Me.txtOpnBal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOpnBal.TextControl = "0.00"
        Me.txtOpnBal.TextDecimalLen = 2
        Me.txtOpnBal.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOpnBal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOpnBal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOpnBal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpnBal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtOpnBal.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtOpnBal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOpnBal.TextMaxLength = 0
        Me.txtOpnBal.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 438)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 16)
        Me.Label6.TabIndex = 15237
        Me.Label6.Text = "Op. Bal."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 16)
        Me.Label5.TabIndex = 15236
        Me.Label5.Text = "Group"
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(92, 38)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextFromGrid = CybeVia.TextFromGrid.NormalText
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
        Me.txtAlias.Location = New System.Drawing.Point(92, 63)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 22)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15235
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15234
        Me.Label1.Text = "Name"
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(23, 140)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(523, 267)
        Me.KpGridW1.TabIndex = 3
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(10, 118)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(555, 307)
        Me.KpGroup2.TabIndex = 15438
        Me.KpGroup2.Tag = ""
        Me.KpGroup2.TextControl = "Account Wise Opening Balance"
        '
        'GridAcc
        '
        Me.GridAcc.BlockMasterType_CodeAllocate = 0
        Me.GridAcc.ListBinMC_CodeAllocate = 201
        Me.GridAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.GridAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.GridAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.GridAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.GridAcc.Location = New System.Drawing.Point(221, 164)
        Me.GridAcc.Name = "GridAcc"
        Me.GridAcc.Size = New System.Drawing.Size(277, 22)
        Me.GridAcc.TabIndex = 3
        Me.GridAcc.TextControl = ""
        Me.GridAcc.TextGridListName = ""
        Me.GridAcc.TextListBefore = ""
        Me.GridAcc.TextListHeight = 114
        Me.GridAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.GridAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.GridAcc.Visible = False
        '
        'GridOpnBal
        '
        Me.GridOpnBal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.GridOpnBal.Location = New System.Drawing.Point(251, 193)
        Me.GridOpnBal.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.GridOpnBal.Name = "GridOpnBal"
        Me.GridOpnBal.Size = New System.Drawing.Size(123, 25)
        Me.GridOpnBal.TabIndex = 3
        Me.GridOpnBal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.GridOpnBal.TextControl = "0.00"
        Me.GridOpnBal.TextDecimalLen = 2
        Me.GridOpnBal.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.GridOpnBal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.GridOpnBal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.GridOpnBal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.GridOpnBal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.GridOpnBal.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.GridOpnBal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.GridOpnBal.TextMaxLength = 0
        Me.GridOpnBal.TextPasswordChar = Nothing
        Me.GridOpnBal.Visible = False
        '
        'lstDC
        '
        Me.lstDC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.lstDC.Location = New System.Drawing.Point(239, 225)
        Me.lstDC.Name = "lstDC"
        Me.lstDC.Size = New System.Drawing.Size(95, 24)
        Me.lstDC.TabIndex = 15439
        Me.lstDC.TextControl = ""
        Me.lstDC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.lstDC.TextListHeight = 114
        Me.lstDC.Visible = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(11, 520)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(555, 16)
        Me.LblCheckListDetail.TabIndex = 15440
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'FrmCostCenter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 749)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.lstDC)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtGrpName)
        Me.Controls.Add(Me.GridAcc)
        Me.Controls.Add(Me.GridOpnBal)
        Me.Controls.Add(Me.txtOpnBal)
        Me.Controls.Add(Me.txtOpDrCr)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmCostCenter"
        Me.ShowInTaskbar = False
        Me.Text = "FrmCostCenter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtGrpName As CybeVia.KPListBox
    Friend WithEvents txtOpDrCr As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtOpnBal As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtAlias As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents GridAcc As CybeVia.KPListBox
    Friend WithEvents GridOpnBal As CybeVia.KPTextBox
    Friend WithEvents lstDC As CybeVia.KPListDefault
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
