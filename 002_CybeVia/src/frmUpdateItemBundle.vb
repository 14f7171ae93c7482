' Lets a user pick an item, a category (MC) and a bin, then edits one grid row per opening unit of
' that stock, each row carrying a lot or bundle UID, an MRP and up to three sale prices kept in
' BundleUID. cmdDown_Click resolves the three names to codes, reads the item's master prices and
' the opening quantities from masterbinitem, sizes the grid to the main quantity and calls
' GetAutomaticLotUID, which first pulls stored rows through LoadGridModify and then fills defaults
' and generated UIDs into the rest. Typing in a cell opens a floating editor over it, and each
' editor's Enter handler writes the value back and moves to the next visible cell. Saving deletes
' the stored opening rows for the same item, category and bin and reinserts the grid, so the codes
' and quantities set in cmdDown_Click must be in place before any other step runs.
Imports CybeVia.MasterStuctures
Imports GALRAZO
Imports GALRAZO.NewMasterService
Imports CybeVia.GlobalConstant
Public Class frmUpdateItemBundle
    ''' <summary>
    ''' Escape closes without saving; F2 runs the same save path as the Save button, including its
    ''' early return when the save fails.
    ''' </summary>
    Private Sub frmUpdateItemBundle_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Highest LotAutoNo handed out so far. GetAutomaticLotUID resets it to 0 on each call, reads
    ''' Max(LotAutoNo) from the whole BundleUID table before the first generated UID, then raises it
    ''' by one for each row it numbers.
    ''' </summary>
    Private TempMaxID As Int64
    ''' <summary>
    ''' Set by InsertGridChanges only on its error path and read by cmdSave_Click to decide whether
    ''' to close.
    ''' </summary>
    Private SaveFailed As Boolean
    Private ConfigMisc2 As MasterStuctures.udtConfigMisc2
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3

    Private ItmAlt As Double
    Private ItmSub As Double
    Private SalePrice1 As Double
    Private SalePrice2 As Double
    Private SalePrice3 As Double
    Private tmpMasterAltQty As Double
    Private tmpMasterSubQty As Double
    ''' <summary>
    ''' Default sale price and MRP for rows that have none yet, chosen in cmdDown_Click from the
    ''' item's main, alt or sub prices according to PurPriceAppON. The same sale price goes into all
    ''' three sale-price columns.
    ''' </summary>
    Private tmpMasterSalePrice As Double
    Private tmpMasterMrp As Double

    ''' <summary>
    ''' Item, category and bin codes resolved in cmdDown_Click. Together with vchtype 0 and vchcode
    ''' 0 they select the BundleUID rows this form reads, numbers and replaces.
    ''' </summary>
    Private ItemCode As Int64
    Private MCCode As Int64
    Private BINCode As Int64
    Private WarrantyMonth As Integer
    Private ItemAlias As String
    Private ItemGrpCode As Int64
    Private AltConfactorValue As Double
    Private SubConFactorValue As Double
    Private PartyCode As Int64
    Private Dated As Date
    Private ItemOpnValue As Double
    Private ItemOpnAmount As Double
    Private VchMasterType As Boolean
    Private VchType As Integer
    Private tmpVchCode As Int64

    Private ItemGridSrno As Integer

    Private tmpConFAU As Double
    Private tmpConFSU As Double
    Private tmpAltContype As String
    Private tmpSubContype As String

    Private MCSrno As Integer
    Private GridSrNo As Integer
    Private ItemName As String
    ''' <summary>
    ''' Opening quantities read from masterbinitem (v1, v2, v3). MainQty sets the row count, and
    ''' each new row gets MainQty 1 with AltQty and SubQty divided by MainQty, so 5 main units
    ''' holding 60 alt units give 12 alt units per row. With MainQty 0 the grid has no rows, so
    ''' those divisions are never reached.
    ''' </summary>
    Private MainQty As Double
    Private AltQty As Double
    Private SubQty As Double
    Private MainAmount As Double
    Private MainUnit As String
    Private AltUnit As String
    Private SubUnit As String


    Private tmpItemMainQty As Double
    Private tmpItemAltQty As Double
    Private tmpItemSubQty As Double
    Private tmpItemAmount As Double


    ''' <summary>
    ''' Column positions in KpGridW1; the Load handler sets ColumnCount to Grdtag_Index (11), so
    ''' these values 0 to 10 are the only columns. LotNo_Manual and LotNo hold the same UID: the
    ''' Load handler shows at most one of them depending on the bundle mode, LoadGridModify fills
    ''' both, and InsertGridChanges copies the manual value into LotNo when LotNo is hidden.
    ''' </summary>
    Private Grdtag_LotNo_Manual As Integer = 0
    Private Grdtag_LotNo As Integer = 1

    Private Grdtag_MRP As Integer = 2
    Private Grdtag_SalePrice1 As Integer = 3
    Private Grdtag_SalePrice2 As Integer = 4
    Private Grdtag_SalePrice3 As Integer = 5
    Private Grdtag_Remarks As Integer = 6

    ''' <summary>
    ''' LotAutoNo and the three quantity columns below are hidden by the Load handler; they carry
    ''' the sequence number behind a generated UID and each row's share of the opening quantity, and
    ''' all four are written to BundleUID on save.
    ''' </summary>
    Private Grdtag_LotAutoNo As Integer = 7


    Private Grdtag_MainQty As Integer = 8
    Private Grdtag_AltQty As Integer = 9
    Private Grdtag_SubQty As Integer = 10
    Private Grdtag_Index As Integer = 11


    ''' <summary>
    ''' Copies the stored opening BundleUID rows for the current item, category and bin into the
    ''' grid in Srno order, starting at row 0. Prices are formatted to two decimals and quantities
    ''' to the configured decimal places for main, alt and sub units.
    ''' </summary>
    Private Sub LoadGridModify()
        Dim I As Integer
        Dim CatSQL As String
        Dim AmtSQL As String
        Dim RS_List As New ADODB.Recordset
        Dim DiscGRSQL As String = ""
        CatSQL = "SELECT *  FROM BundleUID  where  vchtype = 0 and MasterCode1 = " & ItemCode & " and MasterCode2 = " & MCCode & " and  vchcode = 0" & _
            " and  bincode = " & BINCode & " order by Srno "

        I = 0
        RS_List = C_EQ.RunSqlQueryExecute(CatSQL, 1, 0, "")

        ' The loop stops at whichever ends first, the recordset or the grid, so stored rows beyond
        ' the grid's row count are not shown, and grid rows past the stored ones keep whatever
        ' they already held.
        Do While Not RS_List.EOF AndAlso I < KpGridW1.Grid.Rows.Count
            KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice1).Value = KPCurrencyFormat(RS_List.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice2).Value = KPCurrencyFormat(RS_List.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice3).Value = KPCurrencyFormat(RS_List.Fields("SalePrice3").Value, 2)

            KpGridW1.Grid.Rows(I).Cells(Grdtag_MainQty).Value = KPQuantityFormat(RS_List.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(I).Cells(Grdtag_AltQty).Value = KPQuantityFormat(RS_List.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(I).Cells(Grdtag_SubQty).Value = KPQuantityFormat(RS_List.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)


            ' The stored UID goes into both lot columns so it shows in whichever of them the
            ' current mode makes visible.
            KpGridW1.Grid.Rows(I).Cells(Grdtag_LotNo).Value = RS_List.Fields("LotUID").Value
            KpGridW1.Grid.Rows(I).Cells(Grdtag_LotNo_Manual).Value = RS_List.Fields("LotUID").Value

            KpGridW1.Grid.Rows(I).Cells(Grdtag_LotAutoNo).Value = RS_List.Fields("LotAutoNo").Value
            KpGridW1.Grid.Rows(I).Cells(Grdtag_Remarks).Value = RS_List.Fields("Narration").Value


            KpGridW1.Grid.Rows(I).Cells(Grdtag_MRP).Value = KPCurrencyFormat(RS_List.Fields("MRP").Value, 2)

            I = I + 1
            RS_List.MoveNext()
        Loop
        RS_List.Close()

    End Sub

    ''' <summary>
    ''' Hides the number and remark editors when focus lands on a cell, so an editor opened for one
    ''' cell does not stay over another, and shows the selection in silver until CellLostFocus sets
    ''' it back to white.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        txtNumber.Visible = False
        txtRemark.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ' DoEvents lets the hidden editors and the new selection colour repaint before the handler
        ' returns.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Opens a floating editor over the current cell when a printable key is typed into it; Tab and
    ''' Return fall into the empty branch so they only navigate. MRP and the three sale prices use
    ''' txtNumber, Remarks uses txtRemark and the manual lot column uses txtLotManual; other
    ''' columns, including the automatic LotNo, get no editor. The editor is placed on the cell's
    ''' display rectangle offset by the grid's own position, because both sit on the form, and it is
    ''' seeded with the typed character.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Return Then
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_MRP Then
                ' The caret is set again after the text is assigned; typing 7 leaves the editor
                ' showing 7 with the caret after it, so the next keys continue the number rather
                ' than replace it.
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
            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_SalePrice1 Then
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
            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_SalePrice2 Then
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
            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_SalePrice3 Then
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
            ' Remarks get their own editor, txtRemark, whose text is written back unformatted.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_Remarks Then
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
            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_LotNo_Manual Then
                txtLotManual.TextBox1.SelectionStart = 1
                txtLotManual.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtLotManual.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtLotManual.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtLotManual.Visible = True
                txtLotManual.Focus()
                txtLotManual.TextBox1.Text = e.KeyChar
                txtLotManual.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True

            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' F9 recalculates the grid. Enter moves to the next visible cell in the current row; when none
    ''' is left, it moves to the first lot column of the next row, or to the Save button from the
    ''' last row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim I As Integer
        Dim tmpgridIndex As Integer
        Dim tmpColIndexValue As Integer
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
        End If

        If e.KeyCode = 13 Then
            tmpgridIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            tmpColIndexValue = tmpgridIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    tmpgridIndex = I
                    Exit For
                End If
            Next
            ' Parsed as (moved and not column 75) or target above 75, since And binds tighter than
            ' Or. A found target moves within the row using I; otherwise the Else branch wraps to
            ' the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpgridIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpgridIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            Else
                If KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                ' Column 0 is the manual lot column; when it is hidden the next row starts at
                ' column 1 instead.
                If KpGridW1.Grid.Columns(Grdtag_LotNo_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                End If
            End If
        End If

    End Sub

    Private Sub GetAutomaticLotUID()
        LoadGridModify()

        Dim RS_List As New ADODB.Recordset
        Dim I As Integer = 0
        Dim J As Integer
        Dim tmpInstr As String
        Dim LotPrefix As String
        Dim LotNumber As String
        Dim PadChar As String
        Dim LotSerial As Long
        Dim LotSuffix As String
        Dim PadLength As Integer
        Dim Instr As String
        TempMaxID = 0
        RS_List = C_EQ.RunSqlQueryReturn("Select Max(Srno) as v  from BundleUID where vchtype = 0 and MasterCode1 = " & ItemCode & " and MasterCode2 = " & MCCode & " and  vchcode = 0" & _
            " and  bincode = " & BINCode & "", 1)
        If RS_List.RecordCount > 0 Then
            If Not IsDBNull(RS_List.Fields("v").Value) Then I = RS_List.Fields("v").Value
        End If

        For J = I To KpGridW1.Grid.Rows.Count - 1
            ' Defaults apply only where SalePrice1 is empty: the master sale price in all three
            ' price columns, the master MRP, MainQty 1, and the per-unit share of the alt and sub
            ' quantities.
            If KpGridW1.Grid.Rows(J).Cells(Grdtag_SalePrice1).Value = Nothing Then
                KpGridW1.Grid.Rows(J).Cells(Grdtag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(J).Cells(Grdtag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(J).Cells(Grdtag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)

                KpGridW1.Grid.Rows(J).Cells(Grdtag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)

                KpGridW1.Grid.Rows(J).Cells(Grdtag_MainQty).Value = 1
                KpGridW1.Grid.Rows(J).Cells(Grdtag_AltQty).Value = AltQty / MainQty
                KpGridW1.Grid.Rows(J).Cells(Grdtag_SubQty).Value = SubQty / MainQty
            End If
            If KpGridW1.Grid.Rows(J).Cells(Grdtag_LotNo).Value = Nothing Then
                ' The table-wide maximum is read once per call, at the first row that needs a UID;
                ' the query has no filter, so LotAutoNo values run in one sequence across all
                ' items, categories and bins.
                If TempMaxID = 0 Then

                    RS_List = C_EQ.RunSqlQueryReturn("Select Max(LotAutoNo) as v  from BundleUID ", 1)
                    If RS_List.RecordCount > 0 Then
                        If Not IsDBNull(RS_List.Fields("v").Value) Then
                            TempMaxID = Val(RS_List.Fields("v").Value)
                        Else
                            TempMaxID = 0
                        End If
                    End If
                End If
                ' When UIDs are not maintained, LotNo and LotAutoNo are left empty for new rows.
                If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                    LotPrefix = GlobalConstant.ConfInventoryVij.udtInvBundleDet.Prefix
                    ' The serial is StartNo plus the current maximum. With prefix B, StartNo 1000,
                    ' TempMaxID 41, fixed length 6 and padding 0, the number 1041 pads to 001041
                    ' and the UID is B001041. Without fixed length, PadLength 0 leaves the number
                    ' as it is, and PadLeft never truncates a number longer than TotalLength.
                    LotSerial = GlobalConstant.ConfInventoryVij.udtInvBundleDet.StartNo + TempMaxID
                    LotNumber = LotSerial.ToString
                    LotSuffix = GlobalConstant.ConfInventoryVij.udtInvBundleDet.Suffix
                    PadChar = ""
                    PadLength = 0

                    If GlobalConstant.ConfInventoryVij.udtInvBundleDet.FixLength = True Then
                        PadChar = GlobalConstant.ConfInventoryVij.udtInvBundleDet.PaddingChr
                        PadLength = GlobalConstant.ConfInventoryVij.udtInvBundleDet.TotalLength
                    End If

                    ' Trim strips spaces from both ends of the joined prefix, number and suffix.
                    KpGridW1.Grid.Rows(J).Cells(Grdtag_LotNo).Value = Trim(LotPrefix & LotNumber.PadLeft(PadLength, PadChar) & LotSuffix)

                    ' LotAutoNo is always one above the TempMaxID used for the serial, so serial
                    ' equals StartNo plus LotAutoNo minus 1 in both branches. From an empty table
                    ' the first row gets serial StartNo and LotAutoNo 1; after a maximum of 41 the
                    ' next row gets StartNo plus 41 and LotAutoNo 42, and TempMaxID follows so the
                    ' next row continues from there.
                    If TempMaxID = 0 Then
                        TempMaxID = 1
                        KpGridW1.Grid.Rows(J).Cells(Grdtag_LotAutoNo).Value = 1
                    Else
                        KpGridW1.Grid.Rows(J).Cells(Grdtag_LotAutoNo).Value = TempMaxID + 1
                        TempMaxID = TempMaxID + 1
                    End If
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Commits txtNumber on Enter: the typed value is formatted to two decimals into the current
    ''' cell (MRP or one of the sale prices), the grid is recalculated, and focus moves to the next
    ''' visible cell in the row or to column 0 of the next row.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim tmpgridIndex As Integer
        Dim tmpColIndexValue As Integer
        Dim I As Integer
        If e.KeyCode = Keys.Enter Then
            tmpgridIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    tmpgridIndex = I
                    Exit For
                End If
            Next

            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' Stops the Enter from also reaching the text box as a key press.
            e.SuppressKeyPress = True
            txtNumber.Visible = False


            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                ' Typing an MRP into a row that has no sale price yet fills the row's other
                ' defaults while keeping the MRP as typed. If the automatic LotNo column is
                ' showing, GetAutomaticLotUID then reloads stored rows and generates any missing
                ' UIDs.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SalePrice1).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_MainQty).Value = 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_AltQty).Value = AltQty / MainQty
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SubQty).Value = SubQty / MainQty
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_LotNo).Visible Then
                        GetAutomaticLotUID()
                    End If

                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_SalePrice2 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grdtag_SalePrice3 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)

            End If
            RecalculateGrid()
            txtNumber.Visible = False
            KpGridW1.Focus()
            ' Same navigation rule as RowColEnter; when no visible cell follows, focus goes
            ' straight to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpgridIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpgridIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Commits the manual lot number on Enter. The text is stored as typed, with no formatting;
    ''' single quotes in it are doubled only when InsertGridChanges builds its SQL.
    ''' </summary>
    Private Sub txtLotManual_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotManual.Text_KeyDown
        Dim tmpgridIndex As Integer
        Dim tmpColIndexValue As Integer
        Dim I As Integer

        If e.KeyCode = Keys.Enter Then

            tmpgridIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    tmpgridIndex = I
                    Exit For
                End If
            Next

            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtLotManual.Visible = False

            ' A row still without a sale price gets the full set of defaults here, including the
            ' master MRP, so a row numbered by hand has the MRP that InsertGridChanges needs to
            ' save it.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SalePrice1).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_MainQty).Value = 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_AltQty).Value = AltQty / MainQty
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grdtag_SubQty).Value = SubQty / MainQty
            End If

            KpGridW1.Grid.CurrentCell.Value = txtLotManual.TextBox1.Text

            txtLotManual.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpgridIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpgridIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Commits the remark on Enter and moves on by the same rule as RowColEnter, including sending
    ''' focus to the Save button from the last row.
    ''' </summary>
    Private Sub txtRemark_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.Text_KeyDown
        Dim tmpgridIndex As Integer
        Dim tmpColIndexValue As Integer
        Dim I As Integer

        If e.KeyCode = Keys.Enter Then

            tmpgridIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    tmpgridIndex = I
                    Exit For
                End If
            Next

            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtRemark.Visible = False

            ' Stored as typed; InsertGridChanges doubles any single quotes when it builds the
            ' insert.
            KpGridW1.Grid.CurrentCell.Value = txtRemark.TextBox1.Text

            txtLotManual.Visible = False
            KpGridW1.Focus()

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpgridIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpgridIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If


                If KpGridW1.Grid.Columns(Grdtag_LotNo_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                End If
                KpGridW1.Focus()
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub


    Private Sub InsertGridChanges()
        ' Any runtime error jumps to errGrd, which shows the error and marks the save as failed.
        ' Rows inserted before the error remain, and cmdSave_Click keeps the form open.
        SaveFailed = False
        On Error GoTo errGrd
        Dim I As Integer
        Dim TmpSrNo As Integer
        Dim RS_List As New ADODB.Recordset
        Dim CatSQL As String
        Dim AmtSQL As String
        Dim DiscGRSQL As String = ""
        Dim SpValue As String

        ' Removes the opening BundleUID rows (vchtype 0, vchcode 0) for this item, MC and bin
        ' before the grid is written back in full. Because the delete runs first, any row the loop
        ' below does not reach is gone from the table.
        RS_List = C_EQ.RunSqlQueryExecute("Delete from  BundleUID where vchtype = 0 and vchcode = 0 and mastercode1 = " & ItemCode & " and mastercode2 = " & MCCode & "" & _
            "  and  bincode  = " & BINCode & "", 1, 0, "")
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            ' A row whose MRP cell is empty ends the method through Exit Sub, not the error path,
            ' so SaveFailed stays False.
            If KpGridW1.Grid.Rows(I).Cells(Grdtag_MRP).Value = Nothing Then
                Exit Sub
            Else
                ' Val returns 0 for empty or non-numeric text, so such prices become 0.00 here and
                ' the CDbl calls in the insert get a number; text like abc is saved as 0.
                If Val(KpGridW1.Grid.Rows(I).Cells(Grdtag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(I).Cells(Grdtag_MRP).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice1).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice2).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice3).Value = "0.00"

                ' When LotNo is hidden, the manual column is the visible one, so its value is
                ' copied over and the insert only ever reads LotNo.
                If KpGridW1.Grid.Rows(I).Cells(Grdtag_LotNo).Visible = False Then
                    KpGridW1.Grid.Rows(I).Cells(Grdtag_LotNo).Value = KpGridW1.Grid.Rows(I).Cells(Grdtag_LotNo_Manual).Value
                End If

                ' Positional VALUES list, so its order must match BundleUID's columns: four fixed
                ' leading values, the CompanyInfoIxdatix.FYBegin date between # marks, the item,
                ' category and bin codes, the constant 1, the 1-based row number as Srno, the
                ' three quantities, MRP, the three sale prices, the remark and lot UID with single
                ' quotes doubled, and LotAutoNo, which Val turns into 0 when empty. The Srno
                ' written here is what GetAutomaticLotUID reads back through Max(Srno).
                SpValue = "Insert into  BundleUID VALUES ( 0,0,0,'',#" & Format(CompanyInfoIxdatix.FYBegin, "dd-MMM-yyyy") & "#,  " & ItemCode & " ," & MCCode & "," & _
                    BINCode & ",1 , " & I + 1 & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(Grdtag_MainQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(Grdtag_AltQty).Value) & _
                    "  , " & CDbl(KpGridW1.Grid.Rows(I).Cells(Grdtag_SubQty).Value) & ", " & _
                    CDbl(KpGridW1.Grid.Rows(I).Cells(Grdtag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(Grdtag_SalePrice3).Value) & ", '" & _
                    Replace(System.Convert.ToString(KpGridW1.Grid.Rows(I).Cells(Grdtag_Remarks).Value), "'", "''") & "' , '" & Replace(System.Convert.ToString(KpGridW1.Grid.Rows(I).Cells(Grdtag_LotNo).Value), "'", "''") & "', " & Val(KpGridW1.Grid.Rows(I).Cells(Grdtag_LotAutoNo).Value) & "  ) "
                RS_List = C_EQ.RunSqlQueryExecute(SpValue, 1, 0, "")

            End If
        Next I

        Exit Sub
errGrd:
        SaveFailed = True
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Closes the form unless InsertGridChanges hit an error; it still closes when the save stopped early.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        InsertGridChanges()
        If SaveFailed Then Exit Sub
        YesNoClick = 1
        YesNoClick = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sizes the form to the screen, builds the eleven grid columns and sets their visibility from
    ''' the bundle configuration: manual mode shows only LotNo_Manual, automatic and semi-automatic
    ''' show only LotNo, and both stay hidden when UIDs are not maintained. MRP is hidden when the
    ''' configuration does not keep it, and BundlePriceFld 1 or 2 leaves that many sale-price
    ''' columns showing; any other value keeps all three.
    ''' </summary>
    Private Sub frmUpdateItemBundle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TempMaxID = 0
        ConfigMisc2 = LoadConfigMiscInfo2(6)
        ConfigMisc3 = LoadConfigMiscInfo3(7)

        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)

        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Update Item Bundle/Lot Numbering"
        ' Grdtag_Index is a count, not a column: it creates columns 0 to 10, matching the Grdtag
        ' positions above.
        KpGridW1.Grid.ColumnCount = Grdtag_Index
        KpGridW1.Grid.Columns(Grdtag_LotNo_Manual).Name = "LOT No"

        KpGridW1.Grid.Columns(Grdtag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(Grdtag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName1
        KpGridW1.Grid.Columns(Grdtag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName2
        KpGridW1.Grid.Columns(Grdtag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName3

        KpGridW1.Grid.Columns(Grdtag_Remarks).Name = "Remarks"

        KpGridW1.Grid.Columns(Grdtag_MainQty).Name = "GrdTag_MainQty"
        KpGridW1.Grid.Columns(Grdtag_AltQty).Name = "GrdTag_AltQty"
        KpGridW1.Grid.Columns(Grdtag_SubQty).Name = "GrdTag_SubQty"
        KpGridW1.Grid.Columns(Grdtag_LotNo).Name = "LOT No"
        KpGridW1.Grid.Columns(Grdtag_LotAutoNo).Name = "GrdTag_LotAutoNo"

        KpGridW1.Grid.Columns(Grdtag_LotNo_Manual).Width = 100
        KpGridW1.Grid.Columns(Grdtag_LotNo).Width = 100


        KpGridW1.Grid.Columns(Grdtag_MRP).Width = 100
        KpGridW1.Grid.Columns(Grdtag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(Grdtag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(Grdtag_SalePrice3).Width = 100

        KpGridW1.Grid.Columns(Grdtag_Remarks).Width = 240

        KpGridW1.Grid.Columns(Grdtag_MainQty).Visible = False
        KpGridW1.Grid.Columns(Grdtag_AltQty).Visible = False
        KpGridW1.Grid.Columns(Grdtag_SubQty).Visible = False

        KpGridW1.Grid.Columns(Grdtag_LotNo).Visible = False
        KpGridW1.Grid.Columns(Grdtag_LotAutoNo).Visible = False


        KpGridW1.Grid.Columns(Grdtag_LotNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(Grdtag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(Grdtag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(Grdtag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(Grdtag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(Grdtag_Remarks).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID Then
            If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvBundleDet.ModeOfBundle Then
                KpGridW1.Grid.Columns(Grdtag_LotNo_Manual).Visible = True
                KpGridW1.Grid.Columns(Grdtag_LotNo).Visible = False

            ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvBundleDet.ModeOfBundle Then
                KpGridW1.Grid.Columns(Grdtag_LotNo_Manual).Visible = False
                KpGridW1.Grid.Columns(Grdtag_LotNo).Visible = True

            ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvBundleDet.ModeOfBundle Then
                KpGridW1.Grid.Columns(Grdtag_LotNo_Manual).Visible = False
                KpGridW1.Grid.Columns(Grdtag_LotNo).Visible = True
            End If

        Else
            KpGridW1.Grid.Columns(Grdtag_LotNo_Manual).Visible = False
            KpGridW1.Grid.Columns(Grdtag_LotNo).Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP = False Then
            KpGridW1.Grid.Columns(Grdtag_MRP).Visible = False
            KpGridW1.Grid.Columns(Grdtag_MRP).Visible = False
        End If


        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
            KpGridW1.Grid.Columns(Grdtag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns(Grdtag_SalePrice3).Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then

            KpGridW1.Grid.Columns(Grdtag_SalePrice3).Visible = False
        End If



    End Sub

    ''' <summary>
    ''' Loads the chosen item, category and bin for editing. Names are resolved to codes, the master
    ''' sale price and MRP are taken at the unit level PurPriceAppON selects (0 main, 1 alt, 2 sub),
    ''' and the opening row in masterbinitem supplies the quantities. When that row exists the
    ''' selectors are locked, Up replaces Down, and the grid gets one row per main unit before
    ''' GetAutomaticLotUID fills it; otherwise the selectors stay open and the grid is left as it
    ''' was.
    ''' </summary>
    Private Sub cmdDown_Click(sender As System.Object, e As System.EventArgs) Handles cmdDown.Click
        Dim udtMasterItem As NewMasterService.udtMasterItem
        Dim RS_List As New ADODB.Recordset
        Dim GetSQL As String
        ItemCode = C_MS.MasterName2Code(txtItemName.TextBox1.Text, ListLoadType.Item, 0)
        ItemGrpCode = C_MS.MasterCode2ParGrpCode(ItemCode)
        MCCode = C_MS.MasterName2Code(txtMC.TextBox1.Text, ListLoadType.AccCategory, 0)
        BINCode = C_MS.MasterName2Code(txtBin.TextBox1.Text, ListLoadType.Bin, 0)

        udtMasterItem = LoadItemInfo_Vch(ItemCode, "", False, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)

        If udtMasterItem.TypeOfItem = 4 Then
        End If
        ' Any other PurPriceAppON value leaves the defaults from the previous selection in place.
        If udtMasterItem.PurPriceAppON = 0 Then
            tmpMasterSalePrice = udtMasterItem.MainSalePrice
            tmpMasterMrp = udtMasterItem.MainMRPPrice
        ElseIf udtMasterItem.PurPriceAppON = 1 Then
            tmpMasterSalePrice = udtMasterItem.AltSalePrice
            tmpMasterMrp = udtMasterItem.AltMRPPrice
        ElseIf udtMasterItem.PurPriceAppON = 2 Then
            tmpMasterSalePrice = udtMasterItem.SubSalePrice
            tmpMasterMrp = udtMasterItem.SubMRPPrice
        End If
        MainUnit = udtMasterItem.MainUnit
        AltUnit = udtMasterItem.AltUnit
        SubUnit = udtMasterItem.SubUnit
        Dated = CompanyInfoIxdatix.FYBegin
        VchType = 0
        tmpVchCode = 0
        GetSQL = "select v1,v2,v3 from masterbinitem where mastercode=" & ItemCode & " and mastercode1=" & MCCode & " and mastercode2=" & BINCode & " and vchcode=0"
        RS_List = C_EQ.RunSqlQueryReturn(GetSQL, 1)
        If RS_List.RecordCount > 0 Then
            Dim CatSQL As String
            Dim I As Integer = 0
            Dim J As Integer = 0
            Dim K As Integer = 1
            Dim M As Integer
            Dim N As Integer
            Dim O As Integer
            Dim P As Integer
            txtItemName.Enabled = False
            txtMC.Enabled = False
            txtBin.Enabled = False
            cmdDown.Visible = False
            cmdUp.Visible = True

            ' If more than one row matches, the label and the quantities end up holding the last
            ' row's values.
            Do While Not RS_List.EOF
                ' The label names only the distinct units: all three the same shows the main
                ' quantity alone; alt equal to sub but not to main adds the alt quantity in
                ' brackets; alt different from sub adds both the alt and sub quantities.
                If udtMasterItem.MainUnit = udtMasterItem.AltUnit And udtMasterItem.MainUnit = udtMasterItem.SubUnit Then
                    Label2.Text = "Main Qty : " & RS_List.Fields("v1").Value & " " & C_MS.MasterCode2Name(udtMasterItem.MainUnit)

                ElseIf udtMasterItem.MainUnit <> udtMasterItem.AltUnit And udtMasterItem.AltUnit = udtMasterItem.SubUnit Then
                    Label2.Text = "Main Qty : " & RS_List.Fields("v1").Value & " " & C_MS.MasterCode2Name(udtMasterItem.MainUnit) & " (" & RS_List.Fields("v2").Value & " " & C_MS.MasterCode2Name(udtMasterItem.AltUnit) & ")"
                ElseIf udtMasterItem.AltUnit <> udtMasterItem.SubUnit Then
                    Label2.Text = "Main Qty : " & RS_List.Fields("v1").Value & " " & C_MS.MasterCode2Name(udtMasterItem.MainUnit) & " (" & RS_List.Fields("v2").Value & " " & C_MS.MasterCode2Name(udtMasterItem.AltUnit) & ")" & " (" & RS_List.Fields("v3").Value & " " & C_MS.MasterCode2Name(udtMasterItem.SubUnit) & ") "

                End If

                MainQty = RS_List.Fields("v1").Value
                AltQty = RS_List.Fields("v2").Value
                SubQty = RS_List.Fields("v3").Value

                ItemOpnValue = RS_List.Fields("v1").Value
                RS_List.MoveNext()
            Loop
            ' The Double quantity is converted to a row count by rounding, so a whole quantity of
            ' 5 gives five rows, one per main unit.
            KpGridW1.Grid.RowCount = MainQty
            For Each r As DataGridViewRow In KpGridW1.Grid.Rows
                ' Row headers are 1-based, matching the Srno each row is saved under.
                r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
            Next
            GetAutomaticLotUID()
            KpGridW1.Focus()
        Else
            txtItemName.Enabled = True
            txtMC.Enabled = True
            txtBin.Enabled = True
            cmdDown.Visible = True
            cmdUp.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Unlocks the selectors and clears the grid without saving, so the next Down starts again from
    ''' the stored rows.
    ''' </summary>
    Private Sub cmdUp_Click(sender As System.Object, e As System.EventArgs) Handles cmdUp.Click
        txtItemName.Enabled = True
        txtMC.Enabled = True
        txtBin.Enabled = True
        cmdDown.Visible = True
        cmdUp.Visible = False
        KpGridW1.Grid.RowCount = 0
        txtItemName.Focus()
    End Sub

    Private Sub txtMC_Load(sender As Object, e As System.EventArgs) Handles txtMC.Load

    End Sub

    Private Sub txtItemName_Load(sender As Object, e As System.EventArgs) Handles txtItemName.Load

    End Sub

    Private Sub txtItemName_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtItemName.Text_Change

    End Sub

    ''' <summary>
    ''' On Enter, takes the highlighted list entry as the item and fills the category list with the
    ''' distinct categories that have an opening (vchcode 0) masterbinitem row for that item, sorted
    ''' by name. The list is cleared first so entries from an earlier item do not remain.
    ''' </summary>
    Private Sub txtItemName_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtItemName.Text_KeyDown
        Dim RS_Party As New ADODB.Recordset
        If e.KeyCode = Keys.Enter Then
            txtMC.ListBox1.Items.Clear()
            txtItemName.TextBox1.Text = txtItemName.ListBox1.Text
            RS_Party.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            RS_Party = C_EQ.RunSqlQueryReturn("select distinct * from (select MasterCode1,(select name from master1 where code =masterbinitem.MasterCode1) as mcname from masterbinitem where mastercode=" & C_MS.MasterName2Code(txtItemName.TextBox1.Text, ListLoadType.Item, 0) & " and vchcode=0) as v order by  mcname", 1)
            If RS_Party.RecordCount > 0 Then
                Do While Not RS_Party.EOF
                    txtMC.ListBox1.Items.Add(RS_Party.Fields("mcname").Value)
                    RS_Party.MoveNext()
                Loop
            End If
        End If
    End Sub

    Private Sub txtMC_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtMC.Text_Change

    End Sub

    ''' <summary>
    ''' Same pattern one level down: confirms the item and category from their lists, then lists in
    ''' txtBin the bins that have an opening masterbinitem row for both, sorted by name, after
    ''' clearing the old entries.
    ''' </summary>
    Private Sub txtMC_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMC.Text_KeyDown
        Dim RS_Party As New ADODB.Recordset
        If e.KeyCode = Keys.Enter Then
            txtBin.ListBox1.Items.Clear()
            txtItemName.TextBox1.Text = txtItemName.ListBox1.Text
            txtMC.TextBox1.Text = txtMC.ListBox1.Text

            RS_Party.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            RS_Party = C_EQ.RunSqlQueryReturn("select distinct * from (select MasterCode2,(select name from master1 where code =masterbinitem.MasterCode2) as binname from masterbinitem where mastercode=" & C_MS.MasterName2Code(txtItemName.TextBox1.Text, ListLoadType.Item, 0) & " and mastercode1=" & C_MS.MasterName2Code(txtMC.TextBox1.Text, ListLoadType.AccCategory, 0) & " and vchcode=0) as v order by  binname", 1)
            If RS_Party.RecordCount > 0 Then
                Do While Not RS_Party.EOF
                    txtBin.ListBox1.Items.Add(RS_Party.Fields("binname").Value)
                    RS_Party.MoveNext()
                Loop
            End If
        End If
    End Sub
End Class
