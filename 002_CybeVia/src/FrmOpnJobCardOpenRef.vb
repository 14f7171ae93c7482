' Lays out a borderless, keyboard-previewing form for job card entry. A visible header holds a job
' card number list, a job card date and a party picker, above a grid with Save and Quit buttons.
' Hidden list and text boxes for machine, bin, item, process, date, voucher number and quantity
' sit over the grid area at startup. The integer fields name grid column positions.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmOpnJobCardOpenRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public so other code can read or assign it; nothing in this file sets it, so it stays zero
    ''' until then.
    ''' </summary>
    Public Refcode As Long

    'Declare Grid 
    Dim refnoUpdate As Integer = 1
    ''' <summary>
    ''' The GrdTag_ and Item_ fields hold consecutive column positions 0 to 32 in declaration order.
    ''' Inserting a column means renumbering every field after it so positions stay unique and
    ''' contiguous.
    ''' </summary>
    Dim GrdTag_MC As Integer = 0
    Dim GrdTag_Bin As Integer = 1
    Dim GrdTag_RefNo As Integer = 2
    Dim GrdTag_ItemName As Integer = 3
    Dim GrdTag_MQ As Integer = 4
    Dim GrdTag_Price As Integer = 5
    Dim GrdTag_Amt As Integer = 6
    Dim GrdTag_DueDate As Integer = 7
    Dim GrdTag_Process As Integer = 8
    Dim GrdTag_JobCardNo As Integer = 9
    Dim GrdTag_Param1 As Integer = 10
    Dim GrdTag_Param2 As Integer = 11
    Dim GrdTag_Param3 As Integer = 12
    Dim GrdTag_Param4 As Integer = 13
    Dim GrdTag_Param5 As Integer = 14
    Dim GrdTag_BCN As Integer = 15
    Dim GrdTag_LotNo As Integer = 16
    Dim GrdTag_TrackId As Integer = 17
    Dim GrdTag_AQ As Integer = 18
    Dim GrdTag_SQ As Integer = 19
    Dim GrdTag_Party As Integer = 20
    Dim Item_ConFAU As Integer = 21
    Dim Item_ConFTypeAU As Integer = 22
    Dim Item_ConFSU As Integer = 23
    Dim Item_ConFTypeSU As Integer = 24
    Dim Item_ConType As Integer = 25
    Dim GrdTag_RefCode As Integer = 26
    Dim GrdTag_ItemGrp As Integer = 27
    Dim GrdTag_MU As Integer = 28
    Dim GrdTag_AU As Integer = 29
    Dim GrdTag_SU As Integer = 30
    Dim GrdTag_EnbleParam As Integer = 31
    Dim GrdTag_ColmIndex As Integer = 32

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not on the finalizer path where
            ' disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base form is always disposed even if releasing components
            ' throws.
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
        Me.lblType2 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDate1 = New CybeVia.KPText
        Me.txtType2 = New CybeVia.KPListDefault
        Me.txtParty = New CybeVia.KPListBox
        Me.txtDate = New CybeVia.KPText
        Me.txtVchNo = New CybeVia.KPTextBox
        Me.txtMainQty = New CybeVia.KPTextBox
        Me.txtProcess = New CybeVia.KPListBox
        Me.txtItem = New CybeVia.KPListBox
        Me.txtBin = New CybeVia.KPListBox
        Me.txtMC = New CybeVia.KPListBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblType2
        '
        Me.lblType2.AutoSize = True
        Me.lblType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType2.Location = New System.Drawing.Point(32, 47)
        Me.lblType2.Name = "lblType2"
        Me.lblType2.Size = New System.Drawing.Size(84, 16)
        Me.lblType2.TabIndex = 15568
        Me.lblType2.Text = "Job Card No"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(537, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 15571
        Me.Label2.Text = "Select Party"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(452, 578)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 25)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(551, 578)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 5
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(329, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 16)
        Me.Label3.TabIndex = 15582
        Me.Label3.Text = "Job Card Date"
        '
        'txtDate1
        '
        Me.txtDate1.Location = New System.Drawing.Point(427, 44)
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Size = New System.Drawing.Size(101, 25)
        Me.txtDate1.TabIndex = 1
        Me.txtDate1.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDate1.TextControl = "01-Apr-2021"
        Me.txtDate1.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate1.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtDate1.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate1.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate1.TextDrCrBefore = "D"
        Me.txtDate1.TextEDecimalLen = 2
        Me.txtDate1.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDate1.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDate1.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDate1.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDate1.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDate1.TextYesNoBefore = "Y"
        '
        'txtType2
        '
        Me.txtType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtType2.Location = New System.Drawing.Point(119, 44)
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(186, 24)
        Me.txtType2.TabIndex = 0
        Me.txtType2.TextControl = ""
        Me.txtType2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtType2.TextListHeight = 114
        '
        'txtParty
        '
        Me.txtParty.BlockMasterType_CodeAllocate = 0
        Me.txtParty.ListBinMC_CodeAllocate = 201
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = -1
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(620, 44)
        Me.txtParty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(359, 22)
        Me.txtParty.TabIndex = 2
        Me.txtParty.TextControl = ""
        Me.txtParty.TextGridListName = ""
        Me.txtParty.TextListBefore = ""
        Me.txtParty.TextListHeight = 114
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(484, 132)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 3
        Me.txtDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-Apr-2021"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate.TextDrCrBefore = "D"
        Me.txtDate.TextEDecimalLen = 2
        Me.txtDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDate.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDate.TextYesNoBefore = "Y"
        Me.txtDate.Visible = False
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(485, 164)
        Me.txtVchNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(160, 22)
        Me.txtVchNo.TabIndex = 3
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 50
        Me.txtVchNo.TextPasswordChar = Nothing
        Me.txtVchNo.Visible = False
        '
        'txtMainQty
        '
        Me.txtMainQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMainQty.Location = New System.Drawing.Point(484, 195)
        Me.txtMainQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMainQty.Name = "txtMainQty"
        Me.txtMainQty.Size = New System.Drawing.Size(83, 22)
        Me.txtMainQty.TabIndex = 3
        Me.txtMainQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMainQty.TextControl = "0.00"
        Me.txtMainQty.TextDecimalLen = 2
        Me.txtMainQty.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtMainQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMainQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMainQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMainQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMainQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMainQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMainQty.TextMaxLength = 0
        Me.txtMainQty.TextPasswordChar = Nothing
        Me.txtMainQty.Visible = False
        '
        'txtProcess
        '
        Me.txtProcess.BlockMasterType_CodeAllocate = 0
        Me.txtProcess.ListBinMC_CodeAllocate = 201
        Me.txtProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcess.ListParameterGrpCode_CodeAllocate = -1
        Me.txtProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcess.Location = New System.Drawing.Point(242, 225)
        Me.txtProcess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProcess.Name = "txtProcess"
        Me.txtProcess.Size = New System.Drawing.Size(224, 22)
        Me.txtProcess.TabIndex = 3
        Me.txtProcess.TextControl = ""
        Me.txtProcess.TextGridListName = ""
        Me.txtProcess.TextListBefore = ""
        Me.txtProcess.TextListHeight = 114
        Me.txtProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtProcess.Visible = False
        '
        'txtItem
        '
        Me.txtItem.BlockMasterType_CodeAllocate = 0
        Me.txtItem.ListBinMC_CodeAllocate = 201
        Me.txtItem.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItem.ListParameterGrpCode_CodeAllocate = -1
        Me.txtItem.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItem.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItem.Location = New System.Drawing.Point(242, 195)
        Me.txtItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(224, 22)
        Me.txtItem.TabIndex = 3
        Me.txtItem.TextControl = ""
        Me.txtItem.TextGridListName = ""
        Me.txtItem.TextListBefore = ""
        Me.txtItem.TextListHeight = 114
        Me.txtItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItem.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtItem.Visible = False
        '
        'txtBin
        '
        Me.txtBin.BlockMasterType_CodeAllocate = 0
        Me.txtBin.ListBinMC_CodeAllocate = 201
        Me.txtBin.ListLoadType = CybeVia.ListLoadType.BinAllocateMC
        Me.txtBin.ListParameterGrpCode_CodeAllocate = -1
        Me.txtBin.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtBin.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtBin.Location = New System.Drawing.Point(242, 165)
        Me.txtBin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBin.Name = "txtBin"
        Me.txtBin.Size = New System.Drawing.Size(224, 22)
        Me.txtBin.TabIndex = 3
        Me.txtBin.TextControl = ""
        Me.txtBin.TextGridListName = ""
        Me.txtBin.TextListBefore = ""
        Me.txtBin.TextListHeight = 114
        Me.txtBin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBin.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtBin.Visible = False
        '
        'txtMC
        '
        Me.txtMC.BlockMasterType_CodeAllocate = 0
        Me.txtMC.ListBinMC_CodeAllocate = 201
        Me.txtMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMC.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMC.Location = New System.Drawing.Point(242, 135)
        Me.txtMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(224, 22)
        Me.txtMC.TabIndex = 3
        Me.txtMC.TextControl = ""
        Me.txtMC.TextGridListName = ""
        Me.txtMC.TextListBefore = ""
        Me.txtMC.TextListHeight = 114
        Me.txtMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMC.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtMC.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(28, 103)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1086, 334)
        Me.KpGridW1.TabIndex = 3
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 30)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1126, 598)
        Me.KpGroup1.TabIndex = 15569
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15044
        Me.KpBackScreen1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 16)
        Me.Label1.TabIndex = 15583
        Me.Label1.Text = "Job Card Date"
        '
        'FrmOpnJobCardOpenRef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1302, 667)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDate1)
        Me.Controls.Add(Me.txtType2)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtMainQty)
        Me.Controls.Add(Me.txtProcess)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.txtBin)
        Me.Controls.Add(Me.txtMC)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblType2)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmOpnJobCardOpenRef"
        Me.ShowInTaskbar = False
        Me.Text = "FrmOpnJobCardOpenRef"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtType2 As CybeVia.KPListDefault
    Friend WithEvents lblType2 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtParty As CybeVia.KPListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    ''' <summary>
    ''' These seven controls start with Visible set to False, unlike the header controls and the
    ''' grid.
    ''' </summary>
    Friend WithEvents txtMC As CybeVia.KPListBox
    Friend WithEvents txtBin As CybeVia.KPListBox
    Friend WithEvents txtItem As CybeVia.KPListBox
    Friend WithEvents txtProcess As CybeVia.KPListBox
    Friend WithEvents txtDate As CybeVia.KPText
    Friend WithEvents txtVchNo As CybeVia.KPTextBox
    Friend WithEvents txtMainQty As CybeVia.KPTextBox
    Friend WithEvents txtDate1 As CybeVia.KPText
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
