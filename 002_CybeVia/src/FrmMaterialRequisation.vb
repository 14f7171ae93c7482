' Runs a material requisition screen built around one grid, whose column positions are fixed by
' the GrdTag_ indices declared here. Load sizes the form from the screen, sets the grid's column
' count and then runs the grid settings routine. Typing into the work-order quantity or
' requisition quantity column places the floating txtNumber box over that cell to take the entry.
' Closing with Escape or the quit button first deletes every MRPProduction row.
Imports GALRAZO.AllStructures
Imports Grid.KPGridW
Partial Public Class FrmMaterialRequisation
    ''' <summary>
    ''' Grid column indices run 0 to 21 in order and are used directly as cell positions, so
    ''' inserting a column means shifting every later index.
    ''' </summary>
    Private GrdTag_Item As Integer = 0
    Private GrdTag_BOM As Integer = 1
    Private GrdTag_Qty As Integer = 2
    Private GrdTag_ItemUnit As Integer = 3
    Private GrdTag_RawMaterial As Integer = 4
    Private GrdTag_ReqQty As Integer = 5
    Private GrdTag_RawMaterialUnit As Integer = 6
    Private GrdTag_AvailQty As Integer = 7
    Private GrdTag_Defeciency As Integer = 8
    Private GrdTag_PendingPO As Integer = 9
    Private GrdTag_PONo As Integer = 10
    Private GrdTag_FinalDefeciency As Integer = 11
    Private GrdTag_RequizitionQty As Integer = 12
    Private GrdTag_QtyBooked As Integer = 13
    Private GrdTag_KitReady As Integer = 14
    Private GrdTag_WOQty As Integer = 15
    Private GrdTag_QtyPerPcs As Integer = 16
    Private GrdTag_QtyBookedTemp As Integer = 17
    Private GrdTag_tmpItemCode As Integer = 18
    Private GrdTag_ItemParamEnable As Integer = 19
    Private GrdTag_ItemParamValueInsert As Integer = 20
    Private GrdTag_ItemType As Integer = 21
    ''' <summary>
    ''' Column total, one past the last index; Load assigns it to Grid.ColumnCount, so it must rise
    ''' whenever an index is added.
    ''' </summary>
    Private GrdTagColumn As Integer = 22
    Private firstactive As Boolean
    Private P_Bool As Boolean
    Private vchData As MasterStuctures.TranSaleVchHeaderDetails
    Private MCCode As Long, MCName As String
    Private BinCode As Long
    Public ReportFilters As New System.Collections.ArrayList
    Public ReportId As String

    Public Sub New()
        InitializeComponent()
        ' Events are wired with AddHandler rather than Handles, so deleting one of these lines
        ' disconnects that event without a compile error.
        AddHandler Me.Activated, AddressOf FrmMaterialRequisation_Activated
        AddHandler txtNumber.Text_KeyDown, AddressOf txtNumber_Text_KeyDown
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
        AddHandler Timer1.Tick, AddressOf Timer1_Tick
        AddHandler Timer2.Tick, AddressOf Timer2_Tick
        AddHandler btnShow.Click, AddressOf btnShow_Click
    End Sub

    Private Sub FrmMaterialRequisation_KeyDown(sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' The delete has no Where clause, so every MRPProduction row is removed before the
            ' form closes.
            C_EQ.RunTmpSqlQueryExecute("Delete From MRPProduction ", 1)
            Me.Close()
        End If
        ' Ctrl+S, Alt+S, F4 and F2 all reach the save handler, but only while cmdSave is enabled,
        ' so disabling the button also blocks these keys.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F4 Or e.KeyCode = Keys.F2 Then
            If Not cmdSave.Enabled Then Exit Sub
            cmdSave_Click(sender, e)
        Else
        End If
    End Sub
    Private getBal As GALRAZO.MasterService.udtStkBalance
    Private Sub FrmMaterialRequisation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub
    Private Sub FrmMaterialRequisation_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form fills the screen width and the height less 112 pixels, placed 22 pixels down; a
        ' 1080-pixel screen gives a 968-pixel form.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        lblCaption.BackColor = Color.FromArgb(235, 235, 250)
        ' The column count is set before the grid settings routine runs, so the GrdTag_ indices
        ' exist as columns when that routine uses them.
        KpGridW1.Grid.ColumnCount = GrdTagColumn
        loadMakeToOrder_GridSetting()
        firstactive = True
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As System.EventArgs) Handles cmdQuit.Click
        C_EQ.RunTmpSqlQueryExecute("Delete From MRPProduction ", 1)
        Me.Dispose()
    End Sub

    Private Function GetItemUnit(ItemCode As String) As String
        Dim Rs As ADODB.Recordset
        ' The inner query reads V1 from the item's master row (MasterType 6), and the outer query
        ' returns the Name of the master whose Code equals that V1. Val then CLng turn non-numeric
        ' text into 0.
        Rs = C_EQ.RunSqlQueryReturn("Select  Name From Master1  Where Code In (  Select V1 From Master1  Where MasterType=6 and Code=" & CLng(Val(ItemCode)) & " )", 1)

        Dim Unit As String = ""
        Try
            If Not Rs.EOF Then Unit = Rs.Fields("Name").Value.ToString
        Finally
            ' Closing in Finally releases the recordset even if reading the field throws; with no
            ' matching row the unit comes back blank.
            If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.Close()
        End Try
        Return Unit
    End Function
    Private Function IsParamEnabled(P_ItemName) As Boolean
        Dim Itm = GALRAZO.NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(P_ItemName, 6, 0), P_ItemName, True, 0, 9, DateTime.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)
        ' True only when both the inventory ParameterDetails setting and the loaded item's
        ' ParameterDet flag are set.
        If ConfInventoryVij.ParameterDetails And Itm.ParameterDet Then Return True
        Return False
    End Function
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        ' While P_Bool is True, the number box stays visible after it loses focus.
        If P_Bool = True Then Exit Sub
        txtNumber.Visible = False
    End Sub
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        lblCaption.Text = KpGridW1.Grid.CurrentCell.Value
        ' The editor opens only when the row already has a quantity; And evaluates both sides, so
        ' CurrentRow is read even when the column check fails.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_WOQty And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value <> Nothing Then
            txtNumber.TextBox1.SelectionStart = 1
            ' Each position is taken from the cell's display rectangle plus the grid's own offset
            ' on the form, so the box sits exactly over the cell.
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            ' The typed key becomes the box's first character and the caret goes after it, so that
            ' keystroke is kept; EnterKey_NotValid is then raised.
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RequizitionQty And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RawMaterial).Value <> Nothing Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        Else

        End If

    End Sub
    Private Sub KpGridW1_Load(sender As Object, e As System.EventArgs) Handles KpGridW1.Load
    End Sub

    Private pRefcode As String
    Private sqlMCString As String
    Dim MRP_Type_Direct As Boolean = False

    Private Sub KpBackScreen1_Load(sender As Object, e As System.EventArgs) Handles KpBackScreen1.Load
    End Sub

    ''' <summary>
    ''' Both progress properties set the same progress bar value; a value outside the bar's Minimum
    ''' to Maximum range makes the ProgressBar throw.
    ''' </summary>
    Private WriteOnly Property ProgressValue As Integer
        Set(value As Integer)
            KpBackScreen1.ProgBar.Value = value
        End Set
    End Property

    Private WriteOnly Property ProgressPosition As Integer
        Set(value As Integer)
            KpBackScreen1.ProgBar.Value = value
        End Set
    End Property
End Class
