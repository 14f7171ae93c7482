''' <summary>
''' Lets the user split one sale line's main quantity into lot rows, one grid row per unit, each
''' with its own lot UID, MRP, up to three sale prices, remarks and per-row alternate and sub
''' quantities. On load, the grid's columns are shaped from the inventory bundle settings, rows are
''' created from MainQty, and rows already saved in BundleUID for this form, item line and bin are
''' read back into them. Overlay editors and a lookup list are placed over the current cell. Enter
''' in each one commits its value and moves to the next visible column, filling price and quantity
''' defaults and generating automatic lot numbers along the way. Save replaces the saved BundleUID
''' rows with the grid's rows, storing quantities negated, and signals the caller through
''' YesNoClick.
''' </summary>
Public Class frmLotNoConfigSale
    ''' <summary>
    ''' Key of the calling form. Together with ItemGridSrno and BINCode, it selects the BundleUID
    ''' rows that are loaded and the ones replaced on save.
    ''' </summary>
    Public FormID As String
    ''' <summary>
    ''' True only while the left button is held on the title label, and the mouse-move handler moves
    ''' the form only then.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's left and top edges, taken at mouse-down so the form keeps the
    ''' same grip point while it is dragged.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer
    Public ListPriceMU As Double
    Public ListPriceAU As Double
    Public ListPriceSU As Double
    ''' <summary>
    ''' Highest LotAutoNo read from BundleUID, then advanced once per generated lot. Zero means it
    ''' has not been read yet, so the database is queried only for the first lot generated while the
    ''' form is open.
    ''' </summary>
    Dim TempMaxID As Long
    Private ConfigMisc2 As MasterStuctures.udtConfigMisc2
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Private ItmAlt As Double, ItmSub As Double, SalePrice1 As Double, SalePrice2 As Double, SalePrice3 As Double

    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    ''' <summary>
    ''' Master sale price and MRP. They are copied into every sale price column and into the MRP of
    ''' any row that is filled with defaults.
    ''' </summary>
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double
    ''' <summary>
    ''' Item, voucher and bin identifiers, together with VchType, are set by the caller before the
    ''' form is shown. They filter the saved rows that are loaded and are written into each inserted
    ''' row.
    ''' </summary>
    Public ItemCode As Long
    Public MCCode As Long
    Public BINCode As Long
    Public WarrantyMonth As Integer
    Public ItemAlias As String
    Public ItemGrpCode As Long
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public PartyCode As Long
    ''' <summary>
    ''' Voucher date, written into each inserted row as a dd-MMM-yyyy literal between # signs.
    ''' </summary>
    Public Dated As Date
    Public ItemOpnValue As Double
    Public ItemOpnAmount As Double
    Public VchMasterType As Boolean
    Public VchType As Integer
    Public tmpVchCode As Long
    Public ItemGridSrno As Integer
    ''' <summary>
    ''' Conversion factors and types of the item. They are copied into a row filled by SetLotUIDInfo
    ''' before the lot record's own values replace them.
    ''' </summary>
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public tmpAltContype As String
    Public tmpSubContype As String
    ''' <summary>
    ''' Passed to LoadGridModify at the end of load.
    ''' </summary>
    Public MCSrno As Integer
    Public GridSrNo As Integer
    Public ItemName As String
    ''' <summary>
    ''' Main quantity of the sale line. It sets the number of grid rows, one per unit, and divides
    ''' AltQty and SubQty to give each defaulted row its share: AltQty 10 with MainQty 5 gives 2 per
    ''' row.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    ''' <summary>
    ''' Unit names copied into a row filled by SetLotUIDInfo. Comparing them in the grid decides
    ''' whether Enter on Main Qty opens the other-unit dialog.
    ''' </summary>
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double

    Public Sub New()
        InitializeComponent()
        ' The lookup box's key-down handler is attached here. This must happen after
        ' InitializeComponent, which creates txtRefList.
        AddHandler txtRefList.KeyDown, AddressOf txtRefList_KeyDown
    End Sub

    ''' <summary>
    ''' Records where inside the form the title was grabbed. With the cursor at X 500 and the form's
    ''' Left at 420, it stores 80; moving the cursor to 600 then puts Left at 520.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Escape closes without saving, so YesNoClick keeps whatever value it had. F2 saves and closes
    ''' through the same path as the Save button.
    ''' </summary>
    Private Sub frmLotNoConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Windows.Forms.Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''
    Dim GrdTag_LotNo_Manual As Integer = 0, GrdTag_LotNo As Integer = 1, GrdTag_MainQty As Integer = 2
    ''' <summary>
    ''' Column indexes of the grid, continued from the line above. GrdTag_LotNo_Manual holds a typed
    ''' lot UID and GrdTag_LotNo a generated or looked-up one. The columns from GrdTag_ConFAU on are
    ''' hidden and carry data for saving and for the other-unit dialog. GrdTag_Index is one past the
    ''' last column and is used as the column count.
    ''' </summary>
    Dim GrdTag_AltQty As Integer = 3, GrdTag_SubQty As Integer = 4, GrdTag_MRP As Integer = 5, GrdTag_SalePrice1 As Integer = 6
    Dim GrdTag_SalePrice2 As Integer = 7, GrdTag_SalePrice3 As Integer = 8, GrdTag_Remarks As Integer = 9
    Dim GrdTag_ConFAU As Integer = 10, GrdTag_ConFSU As Integer = 11, GrdTag_ConFTypeAU As Integer = 12, GrdTag_ConFTypeSU As Integer = 13
    Dim GrdTag_ListPriceMU As Integer = 14, GrdTag_ListPriceAU As Integer = 15, GrdTag_ListPriceSU As Integer = 16
    Dim GrdTag_MainUnit As Integer = 17, GrdTag_AltUnit As Integer = 18, GrdTag_SubUnit As Integer = 19
    Dim GrdTag_MainAmt As Integer = 20, GrdTag_AltAmt As Integer = 21, GrdTag_SubAmt As Integer = 22
    Dim GrdTag_LotAutoNo As Integer = 23, GrdTag_Index As Integer = 24

    ''' <summary>
    ''' Order matters here. Columns are built and shaped first, then rows are created from MainQty
    ''' and numbered, and LoadGridModify runs last because it writes into rows that must already
    ''' exist.
    ''' </summary>
    Private Sub frmLotNoConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TempMaxID = 0
        ConfigMisc2 = LoadConfigMiscInfo2(6)
        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' With GrdTag_Index at 24, the grid has columns 0 to 23, so GrdTag_LotAutoNo (23) is the
        ' last column.
        KpGridW1.Grid.ColumnCount = GrdTag_Index
        KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Name = "LOT No"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = ConfInventoryVij.udtInvBundleDet.BundleSPName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = ConfInventoryVij.udtInvBundleDet.BundleSPName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = ConfInventoryVij.udtInvBundleDet.BundleSPName3
        KpGridW1.Grid.Columns(GrdTag_Remarks).Name = "Remarks"

        ' Sale price and MRP columns are hidden when the bundle settings do not keep them.
        ' BundlePriceFld narrows the visible sale prices further below.
        If Not ConfInventoryVij.udtInvBundleDet.BundleMaintainSP Then
            KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If
        If Not ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        End If

        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "GrdTag_AltQty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "GrdTag_SubQty"
        KpGridW1.Grid.Columns(GrdTag_LotNo).Name = "LOT No"

        KpGridW1.Grid.Columns(GrdTag_LotAutoNo).Name = "GrdTag_LotAutoNo"

        KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = "GrdTag_ConFAU"
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = "GrdTag_ConFSU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = "GrdTag_ConFTypeAU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = "GrdTag_ConFTypeSU"
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = "GrdTag_ListPriceMU"
        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Name = "GrdTag_ListPriceAU"
        KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Name = "GrdTag_ListPriceSU"
        KpGridW1.Grid.Columns(GrdTag_MainAmt).Name = "GrdTag_MainAmt"
        KpGridW1.Grid.Columns(GrdTag_AltAmt).Name = "GrdTag_AltAmt"
        KpGridW1.Grid.Columns(GrdTag_SubAmt).Name = "GrdTag_SubAmt"

        KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Width = 100
        KpGridW1.Grid.Columns(GrdTag_LotNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Remarks).Width = 240

        ' Of the three quantities, only Main Qty is shown. Alternate and sub quantities, units,
        ' factors, list prices and amounts stay hidden; they are changed through the other-unit
        ' dialog or filled by code.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotAutoNo).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MainAmt).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltAmt).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubAmt).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False

        KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = False

        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' One row per unit of the main quantity. MainQty is a Double, so a fractional value is
        ' rounded to even when assigned to the Integer row count: 5 gives five rows, and 2.5 gives
        ' 2.
        KpGridW1.Grid.RowCount = MainQty
        With KpGridW1.Grid
            .Columns(GrdTag_LotNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns(GrdTag_Remarks).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        Dim row As DataGridViewRow
        ' Row headers show 1-based numbers, so row index 0 shows 1.
        For Each row In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ' The bundle mode decides which lot column is shown. Manual mode shows the typed-UID
        ' column, automatic and semi-automatic show the generated or lookup column, and with UIDs
        ' not maintained both are hidden. The visible column also decides where Enter moves at the
        ' end of a row and which editor a keystroke opens.
        If ConfInventoryVij.udtInvBundleDet.MaintainUID Then
            If ModeBarcode_Manual = ConfInventoryVij.udtInvBundleDet.ModeOfBundle Then
                KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = True
                KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False
            ElseIf ModeBarcode_Automatic = ConfInventoryVij.udtInvBundleDet.ModeOfBundle Then

                KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = False
                KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = True

            ElseIf ModeBarcode_Semi_Automatic = ConfInventoryVij.udtInvBundleDet.ModeOfBundle Then
                KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = False
                KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = True
            End If
        Else
            KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = False
            KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False
        End If
        If Not ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        End If
        ' BundlePriceFld 1 leaves only the first sale price visible, and 2 leaves the first two.
        ' Any other value changes nothing here.
        If ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
            KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If
        If ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If

        LoadGridModify(MCSrno)
    End Sub
    ''' <summary>
    ''' Reads back rows saved earlier for this form, item line, voucher type, item, voucher and bin,
    ''' in Srno order, writing them into grid rows 0, 1, 2 and so on.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim I As Integer, rsTmp As New ADODB.Recordset, SqlString As String
        SqlString = "SELECT *  FROM BundleUID  where  " & _
          " FormID = '" & Replace(FormID, "'", "''") & "' and   " & _
          " ItemSrno = " & ItemGridSrno & " and vchtype = " & VchType & " and MasterCode1 = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode = " & BINCode & " order by Srno "
        I = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(SqlString, 1)
        Do While Not rsTmp.EOF
            KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo_Manual).Value = rsTmp.Fields("LotUID").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = KPCurrencyFormat(rsTmp.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)

            ' Save stores quantities negated, so a negative MainQty is turned back to positive for
            ' display, with AltQty and SubQty flipped the same way. Stored values of -1, -2 and
            ' -0.5 show as 1, 2 and 0.5. The sign of MainQty alone decides for all three.
            If rsTmp.Fields("MainQty").Value < 0 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat((rsTmp.Fields("MainQty").Value * (-1)), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = KPQuantityFormat((rsTmp.Fields("AltQty").Value * (-1)), ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = KPQuantityFormat((rsTmp.Fields("SubQty").Value * (-1)), ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsTmp.Fields("MainQty").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsTmp.Fields("AltQty").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsTmp.Fields("SubQty").Value, ConfInventoryVij.SubUnitDecimal)
            End If
            ' The UID goes into both lot columns so that whichever one is visible shows it.
            ' LotAutoNo is kept in its hidden column.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = rsTmp.Fields("LotUID").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo_Manual).Value = rsTmp.Fields("LotUID").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_LotAutoNo).Value = rsTmp.Fields("LotAutoNo").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Remarks).Value = rsTmp.Fields("Narration").Value
            I = I + 1
            rsTmp.MoveNext()
        Loop
        rsTmp.Close()
    End Sub

    ''' <summary>
    ''' Hides the overlay editors whenever a grid cell gets focus, so an editor opened over another
    ''' cell is not left showing. The selection is shown in silver, and losing focus turns it white.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        txtNumber.Visible = False
        txtRemark.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Application.DoEvents()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' A printable key typed on a cell opens the matching overlay editor over that cell and seeds
    ''' it with the key, so the edit starts at once. Tab (9) and Enter (13) return immediately;
    ''' Enter on the grid is handled in KpGridW1_RowColEnter.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then Exit Sub

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
            txtNumber.TextBox1.SelectionStart = 1
            ' The cell's display rectangle is relative to the grid, so the grid's own Left and Top
            ' are added to place the editor over the cell in form coordinates.
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            ' The typed character becomes the editor's whole text, and the caret is set after it
            ' so that further keys append.
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        ' Remarks use the text editor txtRemark, positioned and seeded the same way as the numeric
        ' editor.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Remarks Then
            txtRemark.TextBox1.SelectionStart = 1
            txtRemark.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRemark.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRemark.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtRemark.Visible = True
            txtRemark.Focus()
            txtRemark.TextBox1.Text = e.KeyChar
            txtRemark.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        ' On the typed lot column, the keystroke opens the free-text editor txtLotManual. Its
        ' Enter handler writes the text into the cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo_Manual Then
            txtLotManual.TextBox1.SelectionStart = 1
            txtLotManual.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtLotManual.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtLotManual.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotManual.Visible = True
            txtLotManual.Focus()
            txtLotManual.TextBox1.Text = e.KeyChar
            txtLotManual.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo_Manual Then
            Dim Guid As String
            Dim row As DataGridViewRow
            Guid = "'-99999','-99999'"

            For Each row In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_LotNo_Manual).Value = Nothing Then
                    Exit For
                Else
                    Guid = Guid & ",'" & Replace(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_LotNo_Manual).Value & "", "'", "''") & "'"
                End If
            Next
            LoadAdjustBundle(RefList, ItemCode, tmpVchCode, Guid, MCCode, BINCode)

            txtRefList.SelectionStart = 1
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtRefList.Visible = True
            txtRefList.Focus()
            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1
            EnterKey_NotValid = True
            RefList.Left = KpGridW1.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo Then
            Dim Guid As String
            Dim row As DataGridViewRow
            ' Lots already in the grid are collected as a comma-separated list of quoted SQL
            ' strings. That list is passed to LoadAdjustBundle with the item, voucher, MC and bin
            ' codes to fill RefList. The list starts with two fixed entries so each lot can be
            ' appended after a comma. Collection stops at the first row without a lot: lots A,
            ' empty, B yield the fixed entries plus 'A' only.
            Guid = "'-99999','-99999'"


            For Each row In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_LotNo).Value = Nothing Then
                    Exit For
                Else
                    Guid = Guid & ",'" & Replace(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_LotNo).Value & "", "'", "''") & "'"
                End If
            Next
            LoadAdjustBundle(RefList, ItemCode, tmpVchCode, Guid, MCCode, BINCode)

            txtRefList.SelectionStart = 1
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtRefList.Visible = True
            txtRefList.Focus()
            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1
            EnterKey_NotValid = True
            RefList.Left = KpGridW1.Left
            ' The list is placed 5 pixels below the text box.
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width

        End If

    End Sub

    ''' <summary>
    ''' Incremental search in RefList. A key is accepted only if the text with that key appended is
    ''' the start of a list item, and that item is then selected. With items LT1001 and LT1002,
    ''' typing LT10 selects LT1001; a following 9 finds no match, so the key is swallowed by setting
    ''' it to Chr(0). Enter passes through unchanged.
    ''' </summary>
    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        If Asc(e.KeyChar) = 13 Then Exit Sub
        ' With the caret at the start, the old text is cleared, so typing there begins a new
        ' search instead of inserting before the old text.
        If txtRefList.SelectionStart = 0 Then txtRefList.Text = ""
        If e.KeyChar <> vbBack Then
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text & e.KeyChar)
            If RefList.SelectedIndex = -1 Then
                e.KeyChar = Chr(0)
            End If
        Else
            ' Backspace searches again with the text as it was before the deletion, because
            ' KeyPress runs before the box's text changes.
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
        End If
    End Sub
    ''' <summary>
    ''' Fills a grid row from a BundleUID record whose LotUID matches; with no match, the row is
    ''' left unchanged. Unit names and conversion data are first copied from the form's public
    ''' fields. The conversion factors, types and list prices are then overwritten from the record,
    ''' so the record's values win. Quantities and prices are formatted with the configured
    ''' decimals.
    ''' </summary>
    Private Sub SetLotUIDInfo(ByVal rowIndex As Integer, ByVal LotUID As String)
        Dim rsTmp As New ADODB.Recordset, SqlString As String

        ' LotUID is searched across all forms and vouchers. Top 1 keeps a single record, and which
        ' one is not fixed because there is no ORDER BY.
        SqlString = " select top 1 * from BundleUID where  LotUID='" & Replace(LotUID, "'", "''") & "' "
        rsTmp = C_EQ.RunSqlQueryReturn(SqlString, 1)
        If rsTmp.RecordCount > 0 Then
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainUnit).Value = MainUnit
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltUnit).Value = AltUnit
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubUnit).Value = SubUnit
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ConFTypeAU).Value = tmpAltContype
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ConFTypeSU).Value = tmpSubContype
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ConFAU).Value = tmpConFAU
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ConFSU).Value = tmpConFSU


            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(rsTmp.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsTmp.Fields("MainQty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsTmp.Fields("AltQty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsTmp.Fields("SubQty").Value, ConfInventoryVij.SubUnitDecimal)

            ' These lines replace the conversion values set from the form fields a few lines
            ' above.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(rsTmp.Fields("ConFAU").Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(rsTmp.Fields("ConFSU").Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ConFTypeAU).Value = KPQuantityFormat(rsTmp.Fields("ConFTypeAU").Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ConFTypeSU).Value = KPQuantityFormat(rsTmp.Fields("ConFTypeSU").Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPQuantityFormat(rsTmp.Fields("ListPriceMU").Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceAU).Value = KPQuantityFormat(rsTmp.Fields("ListPriceAU").Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceSU).Value = KPQuantityFormat(rsTmp.Fields("ListPriceSU").Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Remarks).Value = rsTmp.Fields("Narration").Value

        End If


    End Sub
    ''' <summary>
    ''' F9 recalculates the amounts. Enter on an empty lot cell opens the lot lookup and stays on
    ''' the cell, and Enter on Main Qty may open the other-unit dialog. After that, Enter moves to
    ''' the next visible column in the row; at the row's end it goes to the next row's lot column,
    ''' and from the last row it goes to the Save button.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim i As Integer, TColIndex As Integer, tmpGridColIndex As Integer
        If e.KeyCode = Windows.Forms.Keys.F9 Then
            RecalculateGrid()
        End If
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' TColIndex keeps the current column unless a later visible column is found, so an
            ' unchanged value means no visible column lies to the right. After Exit For, i holds
            ' that column's index, which is used for the move further down.
            TColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            tmpGridColIndex = TColIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    TColIndex = i
                    Exit For
                End If
            Next

            ' Only an empty lot cell opens the lookup; if the cell already has a value, Enter just
            ' moves on. The lookup text starts empty and takes the current cell's size.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo_Manual And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_LotNo_Manual).Value) = 0 Then
                Dim Guid As String
                Dim row As DataGridViewRow
                Guid = "'-99999','-99999'"
                For Each row In KpGridW1.Grid.Rows
                    If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_LotNo_Manual).Value = Nothing Then
                        Exit For
                    Else
                        Guid = Guid & ",'" & Replace(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_LotNo_Manual).Value & "", "'", "''") & "'"
                    End If
                Next

                LoadAdjustBundle(RefList, ItemCode, tmpVchCode, Guid, MCCode, BINCode)
                txtRefList.Text = ""
                txtRefList.SelectionStart = 1
                txtRefList.Visible = True
                txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefList.Focus()

                RefList.Left = KpGridW1.Left
                RefList.Top = txtRefList.Top + txtRefList.Height + 5
                RefList.Visible = True
                RefList.Width = KpGridW1.Width
                ' Returns without moving, so focus stays in the lookup box.
                Exit Sub

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_LotNo).Value) = 0 Then


                Dim Guid As String
                Dim row As DataGridViewRow
                Guid = "'-99999','-99999'"
                For Each row In KpGridW1.Grid.Rows
                    If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_LotNo).Value = Nothing Then
                        Exit For
                    Else
                        Guid = Guid & ",'" & Replace(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_LotNo).Value & "", "'", "''") & "'"
                    End If
                Next

                LoadAdjustBundle(RefList, ItemCode, tmpVchCode, Guid, MCCode, BINCode)
                txtRefList.Text = ""
                txtRefList.SelectionStart = 1
                txtRefList.Visible = True
                txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefList.Focus()

                RefList.Left = KpGridW1.Left
                RefList.Top = txtRefList.Top + txtRefList.Height + 5
                RefList.Visible = True
                RefList.Width = KpGridW1.Width
                Exit Sub
            End If
            ' The outer test passes when the main unit differs from either the alternate or the
            ' sub unit. The dialog opens only when the main unit differs from the sub unit: units
            ' Box, Box, Pcs for main, alt and sub open it, while Box, Pcs, Box do not.
            If ((KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty) And ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value))) Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' YesNoClick is cleared before the dialog, so a value of 1 after it closes can
                    ' only have been set during the dialog.
                    YesNoClick = 0
                    ' The alternate unit is offered in the dialog when the Alt Qty cell is hidden
                    ' and its unit differs from the main unit. It is withheld when the units
                    ' match, or when the cell is visible and the units differ.
                    If Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible Then
                        frmQtyOtherUnit.ShowAltUnit = True
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)) Then
                        frmQtyOtherUnit.ShowAltUnit = False

                    End If
                    ' The sub unit is offered when the Sub Qty cell and the sub-unit cell are both
                    ' hidden. It is withheld when the units match, or when Sub Qty is hidden but
                    ' the sub-unit cell is visible. Any other case leaves ShowSubUnit as it was.
                    If Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible Then
                        frmQtyOtherUnit.ShowSubUnit = True
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or (Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)) Then
                        frmQtyOtherUnit.ShowSubUnit = False

                    End If
                    ' The row's quantities, conversion factors, list prices, units and conversion
                    ' types are handed to the dialog through its default instance. The vertical
                    ' position places the dialog 50 pixels below the top of the current cell.
                    frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.txtAltConFact.TextBox1.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                    frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                    frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.txtSubConvFact.TextBox1.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, 2)
                    frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                    frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.GrdTag_MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    frmQtyOtherUnit.GrdTag_MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    frmQtyOtherUnit.GrdTag_AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    frmQtyOtherUnit.GrdTag_SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                    frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                    frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                    frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
                    frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal
                    ' tmpNegativeQty follows the sign of the row's main quantity.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                        frmQtyOtherUnit.tmpNegativeQty = True
                    Else
                        frmQtyOtherUnit.tmpNegativeQty = False
                    End If
                    ' The dialog is modal. After it closes, its default instance is disposed, so
                    ' the next use of frmQtyOtherUnit creates a fresh form. Its results come back
                    ' through tmpAltConFact, tmpAltQty, tmpAltPrice, tmpSubConvFact, tmpSubQty and
                    ' tmpSubPrice.
                    frmQtyOtherUnit.ShowDialog(Me)
                    frmQtyOtherUnit.Dispose()
                    If YesNoClick = 1 Then

                        ' With YesNoClick at 1, the dialog's factors, quantities and unit prices
                        ' replace the row's alternate and sub values. The main quantity is not
                        ' changed here.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpSubPrice, 2)

                    End If
                End If

            End If
            ' If the search found a later visible column, focus moves to it in the same row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> TColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or TColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            Else
                ' On the last row, Enter past the final visible column moves to the Save button
                ' instead of another row.
                If KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                ' Otherwise the next row starts at whichever lot column is in use: 0 for a typed
                ' UID, 1 for a generated one.
                If KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Walks every row. A row with no first sale price gets defaults, and a row with no generated
    ''' lot number gets the next one, built from the bundle settings' prefix, number and suffix.
    ''' Rows that already hold a lot number keep it, so numbering continues only through the empty
    ''' rows.
    ''' </summary>
    Private Sub GetAutomaticLotUID()
        Dim I As Integer, SqlString As String, rsTmp As ADODB.Recordset, NewLotNo As Long, strPre As String, strSu As String
        Dim mPadd As String, PaddLen As Integer
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Defaults are set as follows. All three sale prices come from the master sale price
            ' and the MRP from the master MRP. Each row gets one main unit and its share of the
            ' alternate and sub quantities, so SubQty 12 over MainQty 4 gives 3.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = Nothing Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = 1
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = AltQty / MainQty
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = SubQty / MainQty
            End If
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = Nothing Then
                ' Max(LotAutoNo) is read only once. If the table is empty or the maximum is null,
                ' TempMaxID stays 0.
                If TempMaxID = 0 Then
                    rsTmp = New ADODB.Recordset
                    rsTmp = C_EQ.RunSqlQueryReturn("Select Max(LotAutoNo) as v  from BundleUID ", 1)
                    If rsTmp.RecordCount > 0 Then
                        If Not IsDBNull(rsTmp.Fields("v").Value) Then
                            TempMaxID = Val(rsTmp.Fields("v").Value)
                        End If
                    Else
                        TempMaxID = 0
                    End If
                End If
                ' Numbers are produced only when UIDs are maintained; otherwise the lot cell stays
                ' empty.
                If ConfInventoryVij.udtInvBundleDet.MaintainUID Then
                    strPre = ConfInventoryVij.udtInvBundleDet.Prefix
                    ' The number is StartNo plus TempMaxID, and TempMaxID rises by one for each
                    ' lot produced. StartNo 1000 with TempMaxID 0 gives 1000, then 1001 and 1002
                    ' for the next empty rows.
                    NewLotNo = ConfInventoryVij.udtInvBundleDet.StartNo + TempMaxID
                    SqlString = NewLotNo.ToString
                    strSu = ConfInventoryVij.udtInvBundleDet.Suffix
                    mPadd = ""
                    PaddLen = 0

                    ' With FixLength on, the number is padded on the left with PaddingChr up to
                    ' TotalLength characters; with it off, PaddLen 0 leaves the number as is.
                    ' Prefix LT, number 1000, padding 0 to length 6 and suffix A give LT001000A. A
                    ' number longer than TotalLength is not cut, and Trim drops spaces at either
                    ' end.
                    If ConfInventoryVij.udtInvBundleDet.FixLength Then
                        mPadd = ConfInventoryVij.udtInvBundleDet.PaddingChr
                        PaddLen = ConfInventoryVij.udtInvBundleDet.TotalLength
                    End If

                    KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = Trim(strPre & (SqlString.PadLeft(PaddLen, mPadd) & strSu))
                    If TempMaxID = 0 Then
                        TempMaxID = 1
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_LotAutoNo).Value = 1
                    Else
                        TempMaxID = TempMaxID + 1
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_LotAutoNo).Value = TempMaxID + 1
                    End If
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Enter in the numeric editor writes its text, formatted with two decimals, into the MRP or
    ''' sale price cell. It then recalculates the amounts and moves to the next visible column, or
    ''' to column 0 of the next row when none is left.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim i As Integer, TColIndex As Integer
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            TColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    TColIndex = i
                    Exit For
                End If
            Next

            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' SuppressKeyPress stops the Enter from being passed on as a key press after this
            ' handler.
            e.SuppressKeyPress = True
            txtNumber.Visible = False
            ' Entering an MRP on a row with no first sale price also fills that row's sale price
            ' and quantity defaults, keeping the MRP just typed. When the generated lot column is
            ' shown, every row without a lot is numbered too.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = AltQty / MainQty
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = SubQty / MainQty
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Visible Then
                        GetAutomaticLotUID()
                    End If
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            ' Amounts are recalculated for all rows after each numeric entry, so the hidden amount
            ' columns match the values shown.
            RecalculateGrid()
            txtNumber.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> TColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or TColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            Application.DoEvents()
        End If
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtLotAndRemark_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemark.Load

    End Sub

    Private Sub txtLotManual_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotManual.Load

    End Sub

    ''' <summary>
    ''' Enter in the typed-lot editor first fills the row's defaults, including the master MRP, if
    ''' its first sale price is empty. It then stores the typed text as the lot UID and moves on the
    ''' same way as the numeric editor.
    ''' </summary>
    Private Sub txtLotManual_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotManual.Text_KeyDown
        Dim i As Integer, TColIndex As Integer
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            TColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    TColIndex = i
                    Exit For
                End If
            Next

            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtLotManual.Visible = False
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = AltQty / MainQty
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = SubQty / MainQty
            End If
            KpGridW1.Grid.CurrentCell.Value = txtLotManual.TextBox1.Text

            txtLotManual.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> TColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or TColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the remark editor stores the text and moves to the next visible column. At the
    ''' row's end it moves to the next row's lot column in use: 0 for typed, 1 for generated.
    ''' </summary>
    Private Sub txtRemark_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.Text_KeyDown
        Dim i As Integer, TColIndex As Integer
        If e.KeyCode = Windows.Forms.Keys.Enter Then

            TColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    TColIndex = i
                    Exit For
                End If
            Next

            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtRemark.Visible = False
            KpGridW1.Grid.CurrentCell.Value = txtRemark.TextBox1.Text
            txtLotManual.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> TColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or TColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                End If
                KpGridW1.Focus()
            End If
            Application.DoEvents()
        End If

    End Sub
    ''' <summary>
    ''' Replaces the saved lots. Every BundleUID row for this form, item line and bin is deleted,
    ''' then one row is inserted per grid row in grid order, with Srno 1, 2, 3 and so on. Insertion
    ''' stops at the first grid row with no MRP. Any run-time error sends control to ErrPart, which
    ''' ends the method, and rows written before the error remain.
    ''' </summary>
    Private Sub InsertGridChanges()
        On Error GoTo ErrPart
        Dim i As Integer, rsTmp As New ADODB.Recordset, SqlString As String
        ' The delete matches FormID, ItemSrno and bincode only, not the voucher code or type that
        ' LoadGridModify also filters on.
        SqlString = "Delete from  BundleUID where  " & _
         " FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & ItemGridSrno & " and  bincode  = " & BINCode
        rsTmp = C_EQ.RunTmpSqlQueryExecute(SqlString, 1)
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = Nothing Then Exit Sub
            ' Prices that read as zero, including empty ones, are set to 0.00 so that CDbl below
            ' receives a number.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = "0.00"

            ' When the generated lot column is hidden, the typed UID is copied into it, so the
            ' LotUID written always comes from GrdTag_LotNo.
            If Not KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo).Visible Then KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo_Manual).Value
            ' Values follow the table's column order. Main, alt and sub quantities are negated, so
            ' a row with Main Qty 1 and Alt Qty 2 is stored as -1 and -2, and LoadGridModify flips
            ' them back. Amounts come from the hidden columns filled by RecalculateGrid.
            SqlString = "Insert into  BundleUID VALUES ( '" & Replace(FormID, "'", "''") & "' ," & (tmpVchCode) & "," & (VchType) & ",0,'',#" & Format(Dated, "dd-MMM-yyyy") & "#,  " & (ItemCode) & " ," & (MCCode) & "," & BINCode & "," & (ItemGridSrno) & " , " & (i + 1) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value * (-1)) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value * (-1)) & "  , " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value * (-1)) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) & ", '" & Replace(KpGridW1.Grid.Rows(i).Cells(GrdTag_Remarks).Value & "", "'", "''") & "' , '" & Replace(KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo).Value & "", "'", "''") & "', 0 , " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value) & ", " & (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value)) & " , " & (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value)) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainAmt).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltAmt).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubAmt).Value) & " ,'','' ) "
            rsTmp = C_EQ.RunTmpSqlQueryExecute(SqlString, 1)
        Next
        Exit Sub
ErrPart:
    End Sub
    ''' <summary>
    ''' Saves, then sets YesNoClick to 1. Only this path sets it; Escape and the close label leave
    ''' it unchanged.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        InsertGridChanges()
        YesNoClick = 1
        YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub
    ' Each lot row's amounts from its quantities and unit list prices (main, alt, sub), so the
    ' saved amounts follow the quantities shown.
    Private Sub RecalculateGrid()
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' Rows with an empty Main Qty are skipped and keep their previous amounts.
            If Not R.IsNewRow AndAlso CStr(R.Cells(GrdTag_MainQty).Value & "") <> "" Then
                ' Each amount is quantity times unit list price: Main Qty 2 at 150 gives 300.00,
                ' and Alt Qty 24 at 12.5 also gives 300.00. Val reads an empty price as 0, giving
                ' 0.00.
                R.Cells(GrdTag_MainAmt).Value = KPCurrencyFormat(Val(R.Cells(GrdTag_MainQty).Value & "") * Val(R.Cells(GrdTag_ListPriceMU).Value & ""), 2)
                R.Cells(GrdTag_AltAmt).Value = KPCurrencyFormat(Val(R.Cells(GrdTag_AltQty).Value & "") * Val(R.Cells(GrdTag_ListPriceAU).Value & ""), 2)
                R.Cells(GrdTag_SubAmt).Value = KPCurrencyFormat(Val(R.Cells(GrdTag_SubQty).Value & "") * Val(R.Cells(GrdTag_ListPriceSU).Value & ""), 2)
            End If
        Next
    End Sub
End Class
