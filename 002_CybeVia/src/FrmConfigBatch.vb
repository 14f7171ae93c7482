' A borderless, centred window that holds item and voucher details in public fields and shows
' batch rows in a grid. Named integer fields map each grid column to its index. The hidden editor
' controls (text boxes, lists and a date box) start invisible. InitializeComponent builds and
' places every control when the form is constructed. RecalculateGrid reads the grid's quantity and
' amount columns and writes their totals, formatted by the inventory decimal settings, into the
' labels under the grid.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' The upper bound is 20, so the array holds 21 slots, indexed 0 to 20.
    ''' </summary>
    Dim tmpDesSetting(20) As String
    ''' <summary>
    ''' Declared without a size, so it stays Nothing until it is assigned or ReDim'd.
    ''' </summary>
    Dim TB() As KPTextBox
    Public SupplierCode As Long
    Public ManufactureCode As Long
    Public PartyCode As Long
    Dim AutomaticSerial As Boolean

    Dim structureName_Code As Long
    Dim StartingNumber As String

    ''' <summary>
    ''' These fields are Public, so other code can set and read them directly; an unset Date stays
    ''' at its default of 1 January 0001.
    ''' </summary>
    Public ItemGrpCode As Long
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double
    Public ItemAlias As String
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public Dated As Date
    Public ManufDated As Date
    Public ManufacDays As Integer
    Public ItemMasterCode As Long
    Public BinCode As Long
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Integer
    Public MCCode As Long
    Public VchBatchType As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public ItemName As String
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double

    ''' <summary>
    ''' Grid column indexes run from 0 to 38 without gaps. They are Dim fields, not Const, so each
    ''' instance holds its own copy. Changing a value here changes which column RecalculateGrid
    ''' totals.
    ''' </summary>
    Dim GrdTag_Name As Integer = 0
    Dim GrdTag_ManufDate As Integer = 1
    Dim GrdTag_ExpDate As Integer = 2
    Dim GrdTag_MRP As Integer = 3
    Dim GrdTag_SalePrice1 As Integer = 4
    Dim GrdTag_SalePrice2 As Integer = 5
    Dim GrdTag_SalePrice3 As Integer = 6
    Dim GrdTag_MainQty As Integer = 7
    Dim GrdTag_AltQty As Integer = 8
    Dim GrdTag_SubQty As Integer = 9
    Dim GrdTag_Amount As Integer = 10
    Dim GrdTag_ManufactureName As Integer = 11
    Dim GrdTag_SupplierName As Integer = 12
    Dim GrdTag_Narr As Integer = 13
    Dim GrdTag_DateWise As Integer = 14
    Dim GrdTag_DrugLic1 As Integer = 15
    Dim GrdTag_DrugLic2 As Integer = 16
    Dim GrdTag_Desc1 As Integer = 17
    Dim GrdTag_Desc2 As Integer = 18
    Dim GrdTag_Desc3 As Integer = 19
    Dim GrdTag_Desc4 As Integer = 20
    Dim GrdTag_Desc5 As Integer = 21
    Dim GrdTag_Desc6 As Integer = 22
    Dim GrdTag_Desc7 As Integer = 23
    Dim GrdTag_Desc8 As Integer = 24
    Dim GrdTag_Desc9 As Integer = 25
    Dim GrdTag_Desc10 As Integer = 26
    Dim GrdTag_Desc11 As Integer = 27
    Dim GrdTag_Desc12 As Integer = 28
    Dim GrdTag_Desc13 As Integer = 29
    Dim GrdTag_Desc14 As Integer = 30
    Dim GrdTag_Desc15 As Integer = 31
    Dim GrdTag_Desc16 As Integer = 32
    Dim GrdTag_Desc17 As Integer = 33
    Dim GrdTag_Desc18 As Integer = 34
    Dim GrdTag_Desc19 As Integer = 35
    Dim GrdTag_Desc20 As Integer = 36
    Dim GrdTag_AutoNumber As Integer = 37
    Dim GrdTag_ColmIndex As Integer = 38

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because it creates every
    ''' control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblOpnStk = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.txtDescList = New CybeVia.KPListBox()
        Me.txtDesc = New CybeVia.KPTextBox()
        Me.ListManufac = New CybeVia.KPListBox()
        Me.ListSupplier = New CybeVia.KPListBox()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtDateB = New CybeVia.KPText()
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblp,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(901, 413)
        Me.PictureBox1.TabIndex = 15386
        Me.PictureBox1.TabStop = false
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblClose.Location = New System.Drawing.Point(883, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15399
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(793, 18)
        Me.lblTitle.TabIndex = 15398
        Me.lblTitle.Text = "Item Batch Details (Op. Bal.)"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(901, 21)
        Me.lblp.TabIndex = 15397
        Me.lblp.TabStop = false
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(425, 378)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 15410
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = true
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(13, 48)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(766, 22)
        Me.lblOpnStk.TabIndex = 15417
        Me.lblOpnStk.Text = "Main Qty : 500"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(12, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(768, 22)
        Me.lblItem.TabIndex = 15416
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(601, 331)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15420
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(527, 330)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15419
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(411, 330)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15418
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDescList
        '
        Me.txtDescList.BlockMasterType_CodeAllocate = 0L
        Me.txtDescList.ListBinMC_CodeAllocate = 201L
        Me.txtDescList.ListLoadType = CybeVia.ListLoadType.BatchDescription_1
        Me.txtDescList.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtDescList.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDescList.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDescList.Location = New System.Drawing.Point(151, 193)
        Me.txtDescList.Name = "txtDescList"
        Me.txtDescList.Size = New System.Drawing.Size(143, 24)
        Me.txtDescList.TabIndex = 0
        Me.txtDescList.TextControl = ""
        Me.txtDescList.TextGridListName = ""
        Me.txtDescList.TextListBefore = ""
        Me.txtDescList.TextListHeight = 114
        Me.txtDescList.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescList.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtDescList.Visible = false
        '
        'txtDesc
        '
        Me.txtDesc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDesc.Location = New System.Drawing.Point(151, 223)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(143, 22)
        Me.txtDesc.TabIndex = 0
        Me.txtDesc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDesc.TextControl = ""
        Me.txtDesc.TextDecimalLen = 2
        Me.txtDesc.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDesc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDesc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDesc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDesc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDesc.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDesc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDesc.TextMaxLength = 0
        Me.txtDesc.TextPasswordChar = Nothing
        '
        'ListManufac
        '
        Me.ListManufac.BlockMasterType_CodeAllocate = 0L
        Me.ListManufac.ListBinMC_CodeAllocate = 201L
        Me.ListManufac.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.ListManufac.ListParameterGrpCode_CodeAllocate = -1L
        Me.ListManufac.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListManufac.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListManufac.Location = New System.Drawing.Point(461, 147)
        Me.ListManufac.Name = "ListManufac"
        Me.ListManufac.Size = New System.Drawing.Size(153, 23)
        Me.ListManufac.TabIndex = 0
        Me.ListManufac.TextControl = ""
        Me.ListManufac.TextGridListName = ""
        Me.ListManufac.TextListBefore = ""
        Me.ListManufac.TextListHeight = 114
        Me.ListManufac.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListManufac.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListManufac.Visible = false
        '
        'ListSupplier
        '
        Me.ListSupplier.BlockMasterType_CodeAllocate = 0L
        Me.ListSupplier.ListBinMC_CodeAllocate = 201L
        Me.ListSupplier.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.ListSupplier.ListParameterGrpCode_CodeAllocate = -1L
        Me.ListSupplier.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListSupplier.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListSupplier.Location = New System.Drawing.Point(294, 147)
        Me.ListSupplier.Name = "ListSupplier"
        Me.ListSupplier.Size = New System.Drawing.Size(153, 23)
        Me.ListSupplier.TabIndex = 0
        Me.ListSupplier.TextControl = ""
        Me.ListSupplier.TextGridListName = ""
        Me.ListSupplier.TextListBefore = ""
        Me.ListSupplier.TextListHeight = 114
        Me.ListSupplier.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListSupplier.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListSupplier.Visible = false
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateNotAllow
        Me.txtDate.Location = New System.Drawing.Point(462, 275)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(143, 22)
        Me.txtDate.TabIndex = 0
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-04-2020"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        Me.txtDate.Visible = false
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(357, 236)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(143, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 40
        Me.txtName.TextPasswordChar = Nothing
        Me.txtName.Visible = false
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(403, 195)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 0
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = false
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 85)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(876, 242)
        Me.KpGridW1.TabIndex = 0
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblAmount.Location = New System.Drawing.Point(760, 331)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblAmount.TabIndex = 15421
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDateB
        '
        Me.txtDateB.Location = New System.Drawing.Point(604, 234)
        Me.txtDateB.Name = "txtDateB"
        Me.txtDateB.Size = New System.Drawing.Size(141, 24)
        Me.txtDateB.TabIndex = 15440
        Me.txtDateB.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDateB.TextControl = "01-04-2020"
        Me.txtDateB.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateB.TextDateDemo = New Date(2022, 4, 25, 11, 24, 0, 546)
        Me.txtDateB.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateB.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateB.TextDrCrBefore = "D"
        Me.txtDateB.TextEDecimalLen = 2
        Me.txtDateB.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDateB.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDateB.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDateB.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDateB.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDateB.TextYesNoBefore = "Y"
        Me.txtDateB.Visible = false
        '
        'FrmConfigBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(901, 413)
        Me.Controls.Add(Me.txtDateB)
        Me.Controls.Add(Me.txtDescList)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.ListManufac)
        Me.Controls.Add(Me.ListSupplier)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = true
        Me.Name = "FrmConfigBatch"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmConfigBatch"
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblp,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

    End Sub
    ''' <summary>
    ''' Each WithEvents field is assigned inside InitializeComponent, which lets Handles clauses
    ''' attach to its events.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblp As PictureBox
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents cmdSave As Button
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtDate As KPTextBox
    Friend WithEvents lblOpnStk As Label
    Friend WithEvents lblItem As Label
    Friend WithEvents lblSubQty As Label
    Friend WithEvents lblAltQty As Label
    Friend WithEvents lblMainQty As Label
    Friend WithEvents ListSupplier As KPListBox
    Friend WithEvents ListManufac As KPListBox
    Friend WithEvents txtDesc As KPTextBox
    Friend WithEvents txtDescList As KPListBox
    Friend WithEvents lblAmount As Label
    Friend WithEvents txtDateB As KPText
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each label gets the total of one column: main quantity from index 7, alternate from 8
        ' and sub from 9. Each uses its own decimal count from ConfInventoryVij, so 2.5 and 3 in
        ' column 7 show as 5.5 at that precision.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' The amount from column 10 always uses 2 decimals, not a configured setting.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
