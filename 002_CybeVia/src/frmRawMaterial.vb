' Borderless, centred WinForms dialog for the raw material needed on a job. InitializeComponent
' builds a job ID box, a due-date box and a grid. It also adds a hidden process list, several
' hidden editor and list controls, and a label under the grid that RecalculateGrid fills with the
' formatted total of the quantity column. The public fields hold party, voucher, item and job
' values as plain state open to other code, and the private GrdTag_ constants fix column positions
' in the grid. KeyPreview is on, so the form sees keystrokes before its controls do, and the
' constructor must run InitializeComponent before any member touches a control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRawMaterial
    Inherits System.Windows.Forms.Form

    Public FormID As String
    Public tmpTotalAmt As Double = 0.0
    Public Rectype As Long
    Public PartyCode As Long
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public ItemCode As Long
    Public ItemSrno As Integer
    Public MainQty As Double
    Public ItemName As String
    Public MainUnitName As String
    Public JobId As String
    Public MCCode As Long
    Public Dated As Date


    ''' <summary>
    ''' Column positions run from 0 to 22 in this order with no gaps; keep each number unique, so
    ''' inserting a column means shifting every later tag by one.
    ''' </summary>
    Dim GrdTag_ItmName As Integer = 0      'tag no of item name coloum in grid
    Dim GrdTag_Qty As Integer = 1          'tag no of qty coloum in grid
    Dim GrdTag_Unit As Integer = 2         'tag no of unit coloum in grid
    Dim GrdTag_MainQty As Integer = 3      'tag no of main qty coloum in grid
    Dim GrdTag_MainUnit As Integer = 4     'tag no of main unit coloum in grid
    Dim GrdTag_ListPriceMU As Integer = 5  'tag no of main unit price in grid
    Dim GrdTag_ConFAU As Integer = 6       'tag no of conversion 1 qty coloum in grid 
    Dim GrdTag_ConFTypeAU As Integer = 7   'tag no of conversion 1 coloum in grid 
    Dim GrdTag_AltQty As Integer = 8       'tag no of alt unit qty coloum in grid
    Dim GrdTag_AltUnit As Integer = 9      'tag no of alt unit  coloum in grid
    Dim GrdTag_ListPriceAU As Integer = 10 'tag no of alt unit price in grid
    Dim GrdTag_ConFSU As Integer = 11      'tag no of conversion 2 qty coloum in grid
    Dim GrdTag_ConFTypeSU As Integer = 12  'tag no of conversion 2 coloum in grid 
    Dim GrdTag_ListPriceSU As Integer = 13 'tag no of sub unit price in grid
    Dim GrdTag_SubQty As Integer = 14      'tag no of sub unit qty coloum in grid
    Dim GrdTag_SubUnit As Integer = 15     'tag no of sub unit coloum in grid
    Dim GrdTag_RefCode As Integer = 16
    Dim GrdTag_EnablePara As Integer = 17  'tag no of main enableparameter unit coloum in grid
    Dim GrdTag_Par1 As Integer = 18        'tag no of main parameter 1 value coloum in grid
    Dim GrdTag_Par2 As Integer = 19        'tag no of main parameter 2 value coloum in grid
    Dim GrdTag_Par3 As Integer = 20        'tag no of main parameter 3 value coloum in grid
    Dim GrdTag_Par4 As Integer = 21        'tag no of main parameter 4 value coloum in grid
    Dim GrdTag_Par5 As Integer = 22        'tag no of main parameter 5 value coloum in grid
    ''' <summary>
    ''' Holds 23, one past GrdTag_Par5, which is the highest column tag.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 23

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Runs only on an explicit Dispose (disposing is True) and only when a component
            ' container was created; if this throws, the Finally still lets the base form release
            ' its handle and child controls.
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
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbltitleQty = New System.Windows.Forms.Label()
        Me.lblJobID = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDefItem = New System.Windows.Forms.Button()
        Me.txtDueDate = New CybeVia.KPText()
        Me.txtProcessMaster = New CybeVia.KPListBox()
        Me.txtJobID = New CybeVia.KPTextBox()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.txtUnit = New CybeVia.KPListDefault()
        Me.txtGrid1Qty = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.lblAltSubTotal = New System.Windows.Forms.Label()
        Me.lblTotalAmt = New System.Windows.Forms.Label()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 318)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(689, 21)
        Me.PictureBottom.TabIndex = 15399
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(689, 21)
        Me.lblp.TabIndex = 15400
        Me.lblp.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(664, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15402
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(281, 17)
        Me.lblTitle.TabIndex = 15403
        Me.lblTitle.Text = "Raw Material Required For Job Work"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(284, 244)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(0, 318)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(682, 19)
        Me.lblBottom.TabIndex = 15404
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save     Alt+B ==> Pick BOM  "
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(267, 217)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 16)
        Me.Label9.TabIndex = 15411
        Me.Label9.Text = "0.00"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(689, 339)
        Me.PictureBox1.TabIndex = 15413
        Me.PictureBox1.TabStop = False
        '
        'lbltitleQty
        '
        Me.lbltitleQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltitleQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbltitleQty.Location = New System.Drawing.Point(12, 24)
        Me.lbltitleQty.Name = "lbltitleQty"
        Me.lbltitleQty.Size = New System.Drawing.Size(665, 22)
        Me.lbltitleQty.TabIndex = 15415
        Me.lbltitleQty.Text = "Main Qty."
        Me.lbltitleQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJobID
        '
        Me.lblJobID.AutoSize = True
        Me.lblJobID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobID.Location = New System.Drawing.Point(10, 49)
        Me.lblJobID.Name = "lblJobID"
        Me.lblJobID.Size = New System.Drawing.Size(47, 16)
        Me.lblJobID.TabIndex = 15417
        Me.lblJobID.Text = "Job ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(209, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 15419
        Me.Label2.Text = "Due Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(383, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 16)
        Me.Label1.TabIndex = 15421
        Me.Label1.Text = "Process"
        '
        'cmdDefItem
        '
        Me.cmdDefItem.Location = New System.Drawing.Point(15, 244)
        Me.cmdDefItem.Name = "cmdDefItem"
        Me.cmdDefItem.Size = New System.Drawing.Size(172, 23)
        Me.cmdDefItem.TabIndex = 15422
        Me.cmdDefItem.Text = "Default Item (Alt + D)"
        Me.cmdDefItem.UseVisualStyleBackColor = True
        Me.cmdDefItem.Visible = False
        '
        'txtDueDate
        '
        Me.txtDueDate.Location = New System.Drawing.Point(280, 49)
        Me.txtDueDate.Name = "txtDueDate"
        Me.txtDueDate.Size = New System.Drawing.Size(97, 24)
        Me.txtDueDate.TabIndex = 1
        Me.txtDueDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDueDate.TextControl = "01-04-2020"
        Me.txtDueDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDueDate.TextDateDemo = New Date(2021, 4, 10, 11, 59, 1, 364)
        Me.txtDueDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDueDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDueDate.TextDrCrBefore = "D"
        Me.txtDueDate.TextEDecimalLen = 2
        Me.txtDueDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDueDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDueDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDueDate.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDueDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDueDate.TextYesNoBefore = "Y"
        '
        'txtProcessMaster
        '
        Me.txtProcessMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtProcessMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcessMaster.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcessMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtProcessMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcessMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcessMaster.Location = New System.Drawing.Point(447, 49)
        Me.txtProcessMaster.Name = "txtProcessMaster"
        Me.txtProcessMaster.Size = New System.Drawing.Size(153, 23)
        Me.txtProcessMaster.TabIndex = 2
        Me.txtProcessMaster.TextControl = ""
        Me.txtProcessMaster.TextGridListName = ""
        Me.txtProcessMaster.TextListBefore = ""
        Me.txtProcessMaster.TextListHeight = 114
        Me.txtProcessMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtProcessMaster.Visible = False
        '
        'txtJobID
        '
        Me.txtJobID.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtJobID.Location = New System.Drawing.Point(63, 49)
        Me.txtJobID.Name = "txtJobID"
        Me.txtJobID.Size = New System.Drawing.Size(146, 25)
        Me.txtJobID.TabIndex = 0
        Me.txtJobID.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtJobID.TextControl = ""
        Me.txtJobID.TextDecimalLen = 2
        Me.txtJobID.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtJobID.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJobID.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtJobID.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtJobID.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtJobID.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtJobID.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtJobID.TextMaxLength = 25
        Me.txtJobID.TextPasswordChar = Nothing
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(324, 86)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(153, 23)
        Me.ListMaster.TabIndex = 3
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
        Me.txtUnit.Location = New System.Drawing.Point(240, 142)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(137, 22)
        Me.txtUnit.TabIndex = 3
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.Visible = False
        '
        'txtGrid1Qty
        '
        Me.txtGrid1Qty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGrid1Qty.Location = New System.Drawing.Point(196, 114)
        Me.txtGrid1Qty.Name = "txtGrid1Qty"
        Me.txtGrid1Qty.Size = New System.Drawing.Size(65, 22)
        Me.txtGrid1Qty.TabIndex = 3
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
        Me.KpGridW1.Location = New System.Drawing.Point(12, 80)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(670, 134)
        Me.KpGridW1.TabIndex = 3
        '
        'lblAltSubTotal
        '
        Me.lblAltSubTotal.AutoSize = True
        Me.lblAltSubTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltSubTotal.Location = New System.Drawing.Point(374, 217)
        Me.lblAltSubTotal.Name = "lblAltSubTotal"
        Me.lblAltSubTotal.Size = New System.Drawing.Size(32, 16)
        Me.lblAltSubTotal.TabIndex = 15423
        Me.lblAltSubTotal.Text = "0.00"
        Me.lblAltSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalAmt
        '
        Me.lblTotalAmt.AutoSize = True
        Me.lblTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmt.Location = New System.Drawing.Point(488, 247)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(32, 16)
        Me.lblTotalAmt.TabIndex = 15424
        Me.lblTotalAmt.Text = "0.00"
        Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTotalAmt.Visible = False
        '
        'frmRawMaterial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 339)
        Me.Controls.Add(Me.lblTotalAmt)
        Me.Controls.Add(Me.lblAltSubTotal)
        Me.Controls.Add(Me.cmdDefItem)
        Me.Controls.Add(Me.txtDueDate)
        Me.Controls.Add(Me.txtProcessMaster)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtJobID)
        Me.Controls.Add(Me.lblJobID)
        Me.Controls.Add(Me.lbltitleQty)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtGrid1Qty)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmRawMaterial"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRawMaterial"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Grid is the data that RecalculateGrid totals; the grid sits directly above Label9 and
    ''' lblAltSubTotal.
    ''' </summary>
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtGrid1Qty As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtUnit As CybeVia.KPListDefault
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents lbltitleQty As System.Windows.Forms.Label
    Friend WithEvents txtJobID As CybeVia.KPTextBox
    Friend WithEvents lblJobID As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtProcessMaster As CybeVia.KPListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDueDate As CybeVia.KPText
    Friend WithEvents cmdDefItem As System.Windows.Forms.Button
    Friend WithEvents lblAltSubTotal As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label
    ' Total of the quantity column shown under the grid.
    Private Sub RecalculateGrid()
        ' Reads the column at index GrdTag_Qty (1) of KpGridW1's grid and passes the result with
        ' ConfInventoryVij.QtyDecimal to KPQuantityFormat. The text overwrites Label9, which
        ' InitializeComponent starts as "0.00". Changing GrdTag_Qty moves the total to a different
        ' column, so call this again after any quantity edit.
        Label9.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Qty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class
