' Defines a borderless 1147 by 380 form titled for material consumed in job work, built around the
' KpGridW1 grid whose columns are addressed through the GrdTag_ index fields. The Public fields
' hold voucher, item, unit, conversion factor and quantity values. The grid-side editors
' (txtGrid1Qty, txtUnit, ListMaster, txtRemarks), txtRefList and RefList all start hidden.
' RecalculateGrid reads the grid through the same column indexes and writes quantity and amount
' totals into the four labels under it. KeyPreview is set, so the form receives key presses before
' the focused control does.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMatConInJobWork
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    ''' <summary>
    ''' Grid cells are located by the GrdTag_ column numbers declared below, so the grid's column
    ''' order must match those numbers.
    ''' </summary>
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents lblSubTitle As System.Windows.Forms.Label
    Friend WithEvents lblWastageQty As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents lblWastageAmt As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ListMaster, txtUnit, txtGrid1Qty and txtRemarks are created with Visible set to False and
    ''' sit over the grid area.
    ''' </summary>
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents txtUnit As CybeVia.KPListDefault
    Friend WithEvents txtGrid1Qty As CybeVia.KPTextBox
    Friend WithEvents txtRemarks As CybeVia.KPTextBox
    Friend WithEvents lblParDetails As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' RefList is a Details-view list with full-row select, placed just below the hidden txtRefList
    ''' box at the same left edge.
    ''' </summary>
    Friend WithEvents RefList As System.Windows.Forms.ListView

    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Public temprefcode As String
    ''' <summary>
    ''' A VB bound of 10000 gives 10001 slots, indexes 0 through 10000.
    ''' </summary>
    Dim tmpRef(10000) As String


    ''Normal Data Declaration
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    Public Dated As Date
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public PartyCode As Long
    Public ItemOpnValue As Double
    Public VchSalePriceOption As Integer
    Public tmpVchCode As Long
    Public ItemCode As Long
    Public ItemGridSrno As Integer
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public ItemMasterCode As Long
    Public ItemGrpCode As Long
    Public SupplierCode As Long
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Integer
    Public MCCode As Long
    Public BinSrno As Integer
    Public BinCode As Long
    Public tmpMasterSalePrice As Double
    Public tmpMasterPurPrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public VchBatchType As Boolean
    Public tmpAltContype As String          'At this time i have no idea
    Public tmpSubContype As String          'At this time i have no idea
    Public ItemName As String
    'Grid Value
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
    Public tmpItemGrdAmt As Double
    Public tmpItemListPrice As Double
    Public Rectype As Long
    Public AdjRectype As Long

    'Grid Propty Tag Declaration
    Dim GrdTag_ItmName As Integer = 0
    Dim GrdTag_JobID As Integer = 1
    Dim GrdTag_Unit As Integer = 2
    Dim GrdTag_PendingQty As Integer = 3
    Dim GrdTag_ConsumedQty As Integer = 4
    Dim GrdTag_TotalAmt As Integer = 5
    Dim GrdTag_WastagePer As Integer = 6
    Dim GrdTag_WastageQty As Integer = 7
    Dim GrdTag_WastageAmt As Integer = 8
    Dim GrdTag_Remarks As Integer = 9
    Dim GrdTag_Refcode As Integer = 10
    Dim GrdTag_MainQty As Integer = 11
    Dim GrdTag_MainUnit As Integer = 12
    Dim GrdTag_ListPriceMU As Integer = 13
    Dim GrdTag_ConFAU As Integer = 14
    Dim GrdTag_ConFTypeAU As Integer = 15
    Dim GrdTag_AltQty As Integer = 16
    Dim GrdTag_AltUnit As Integer = 17
    Dim GrdTag_ListPriceAU As Integer = 18
    Dim GrdTag_ConFSU As Integer = 19
    Dim GrdTag_ConFTypeSU As Integer = 20
    Dim GrdTag_SubQty As Integer = 21
    Dim GrdTag_SubUnit As Integer = 22
    Dim GrdTag_Date As Integer = 23
    Dim GrdTag_ProcessID As Integer = 24
    Dim GrdTag_Rectype As Integer = 25
    Dim GrdTag_ListPriceSU As Integer = 26
    Dim GrdTag_Par1 As Integer = 27
    Dim GrdTag_Par2 As Integer = 28
    Dim GrdTag_Par3 As Integer = 29
    Dim GrdTag_Par4 As Integer = 30
    Dim GrdTag_Par5 As Integer = 31
    Dim GrdTag_TrackingId As Integer = 32

    ''' <summary>
    ''' Holds 33, one past the last tag (GrdTag_TrackingId = 32), which equals the number of tagged
    ''' columns 0 to 32.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 33

    ''' <summary>
    ''' InitializeComponent must run first, because every control field above is Nothing until it
    ''' does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose run even if disposing the component
        ' container throws.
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
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblSubTitle = New System.Windows.Forms.Label()
        Me.lblWastageQty = New System.Windows.Forms.Label()
        Me.lblTotalAmt = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.lblWastageAmt = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.lblParDetails = New System.Windows.Forms.Label()
        Me.txtRemarks = New CybeVia.KPTextBox()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.txtUnit = New CybeVia.KPListDefault()
        Me.txtGrid1Qty = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.RefList = New System.Windows.Forms.ListView()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1147, 380)
        Me.PictureBox1.TabIndex = 15386
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 359)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(1147, 21)
        Me.PictureBottom.TabIndex = 15391
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(1147, 21)
        Me.lblp.TabIndex = 15392
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1092, 19)
        Me.lblTitle.TabIndex = 15396
        Me.lblTitle.Text = "Material Consumed In Job Work"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(12, 361)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(1123, 19)
        Me.lblBottom.TabIndex = 15397
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(559, 320)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Cancel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(460, 320)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblSubTitle
        '
        Me.lblSubTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTitle.ForeColor = System.Drawing.Color.Purple
        Me.lblSubTitle.Location = New System.Drawing.Point(15, 26)
        Me.lblSubTitle.Name = "lblSubTitle"
        Me.lblSubTitle.Size = New System.Drawing.Size(1120, 19)
        Me.lblSubTitle.TabIndex = 15401
        Me.lblSubTitle.Text = "Item Name Qty Unit"
        Me.lblSubTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWastageQty
        '
        Me.lblWastageQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblWastageQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWastageQty.Location = New System.Drawing.Point(581, 298)
        Me.lblWastageQty.Name = "lblWastageQty"
        Me.lblWastageQty.Size = New System.Drawing.Size(36, 16)
        Me.lblWastageQty.TabIndex = 15404
        Me.lblWastageQty.Text = "0.00"
        Me.lblWastageQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalAmt
        '
        Me.lblTotalAmt.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmt.Location = New System.Drawing.Point(639, 298)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(36, 16)
        Me.lblTotalAmt.TabIndex = 15405
        Me.lblTotalAmt.Text = "0.00"
        Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(691, 298)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15406
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWastageAmt
        '
        Me.lblWastageAmt.BackColor = System.Drawing.SystemColors.Control
        Me.lblWastageAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWastageAmt.Location = New System.Drawing.Point(733, 298)
        Me.lblWastageAmt.Name = "lblWastageAmt"
        Me.lblWastageAmt.Size = New System.Drawing.Size(36, 16)
        Me.lblWastageAmt.TabIndex = 15407
        Me.lblWastageAmt.Text = "0.00"
        Me.lblWastageAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(1129, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 18)
        Me.Label6.TabIndex = 15408
        Me.Label6.Text = "X"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(15, 329)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(153, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Load Pending Refences"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(501, 138)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 0
        Me.txtRefList.Visible = False
        '
        'lblParDetails
        '
        Me.lblParDetails.AutoSize = True
        Me.lblParDetails.BackColor = System.Drawing.Color.Transparent
        Me.lblParDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParDetails.ForeColor = System.Drawing.Color.Magenta
        Me.lblParDetails.Location = New System.Drawing.Point(15, 298)
        Me.lblParDetails.Name = "lblParDetails"
        Me.lblParDetails.Size = New System.Drawing.Size(27, 16)
        Me.lblParDetails.TabIndex = 15439
        Me.lblParDetails.Text = "P1:"
        '
        'txtRemarks
        '
        Me.txtRemarks.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemarks.Location = New System.Drawing.Point(694, 122)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(146, 25)
        Me.txtRemarks.TabIndex = 15409
        Me.txtRemarks.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemarks.TextControl = ""
        Me.txtRemarks.TextDecimalLen = 2
        Me.txtRemarks.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtRemarks.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemarks.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemarks.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemarks.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemarks.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRemarks.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemarks.TextMaxLength = 25
        Me.txtRemarks.TextPasswordChar = Nothing
        Me.txtRemarks.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = 0
        Me.ListMaster.ListBinMC_CodeAllocate = 201
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = -1
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(325, 113)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(153, 23)
        Me.ListMaster.TabIndex = 0
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'txtUnit
        '
        Me.txtUnit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtUnit.Location = New System.Drawing.Point(241, 169)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(137, 22)
        Me.txtUnit.TabIndex = 0
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.Visible = False
        '
        'txtGrid1Qty
        '
        Me.txtGrid1Qty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGrid1Qty.Location = New System.Drawing.Point(197, 141)
        Me.txtGrid1Qty.Name = "txtGrid1Qty"
        Me.txtGrid1Qty.Size = New System.Drawing.Size(65, 22)
        Me.txtGrid1Qty.TabIndex = 0
        Me.txtGrid1Qty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGrid1Qty.TextControl = "0"
        Me.txtGrid1Qty.TextDecimalLen = 2
        Me.txtGrid1Qty.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtGrid1Qty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrid1Qty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGrid1Qty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGrid1Qty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGrid1Qty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtGrid1Qty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGrid1Qty.TextMaxLength = 0
        Me.txtGrid1Qty.TextPasswordChar = Nothing
        Me.txtGrid1Qty.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(18, 69)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1106, 226)
        Me.KpGridW1.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(174, 330)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(153, 23)
        Me.Button3.TabIndex = 15440
        Me.Button3.Text = "Load Pending Job Id"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'RefList
        '
        Me.RefList.BackColor = System.Drawing.Color.White
        Me.RefList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.ForeColor = System.Drawing.Color.Black
        Me.RefList.FullRowSelect = True
        Me.RefList.GridLines = True
        Me.RefList.Location = New System.Drawing.Point(501, 159)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(146, 145)
        Me.RefList.TabIndex = 15516
        Me.RefList.UseCompatibleStateImageBehavior = False
        Me.RefList.View = System.Windows.Forms.View.Details
        Me.RefList.Visible = False
        '
        'frmMatConInJobWork
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1147, 380)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.lblParDetails)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtGrid1Qty)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblWastageAmt)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.lblTotalAmt)
        Me.Controls.Add(Me.lblWastageQty)
        Me.Controls.Add(Me.lblSubTitle)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMatConInJobWork"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMatConInJobWork"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' The main-quantity total comes from column 11 (GrdTag_MainQty), not from the
        ' consumed-quantity column 4. It is shown with the configured quantity decimal count.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        ' Amount totals are passed a fixed 2 decimals, unlike the quantity labels, which follow
        ' ConfInventoryVij.QtyDecimal.
        lblTotalAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_TotalAmt), 2)
        lblWastageAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_WastageAmt), 2)
        ' All four labels are rewritten on each call, so RecalculateGrid can run again after any
        ' grid change without leaving an older total in place.
        lblWastageQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_WastageQty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class
