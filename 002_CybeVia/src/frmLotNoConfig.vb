''' <summary>
''' Lets the user edit one lot per unit of a single item line: the grid gets one row per unit of
''' MainQty, and each row holds a lot number, quantities in main, alt and sub units, MRP, up to
''' three sale prices and remarks. Load shapes the columns from the bundle settings in
''' ConfInventoryVij, fills default values and generated lot numbers through GetAutomaticLotUID,
''' then overwrites the first rows with lots already stored in BundleUID through LoadGridModify.
''' Typing on an editable cell opens a floating editor (txtNumber, txtRemark or txtLotManual) over
''' that cell, and its Enter handler writes the value back and moves to the next visible column.
''' Save checks for duplicate and blank lot numbers, recomputes amounts, replaces the stored
''' BundleUID rows for this item line and sets YesNoClick to 1 before closing. The public fields
''' (FormID, ItemCode, BINCode, tmpVchCode, MainQty, units, prices and the rest) must be set before
''' the form is shown, because Load reads them at once.
''' </summary>
Public Class frmLotNoConfig


    ''' <summary>
    ''' drag is True only between MouseDown and MouseUp on the title label; mousex and mousey hold
    ''' the cursor's offset from the form's top-left corner at the moment of the press, so the form
    ''' keeps that offset while it follows the cursor.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Text key that, together with the numeric item, voucher and bin keys, selects this form's
    ''' rows in BundleUID; every query doubles its single quotes before placing it inside a quoted
    ''' SQL literal.
    ''' </summary>
    Public FormID As String

    ''' <summary>
    ''' Screen-based offsets are used instead of e.X and e.Y so the result is the same wherever on
    ''' the label the press lands. Example: with the form at Left 200 and the cursor at X 230,
    ''' mousex is 30; a later cursor position of X 400 puts the form at Left 370.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Without the drag check, simply moving the pointer over the title would drag the form.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    ''' <summary>
    ''' Ends the drag so later moves over the label leave the form in place.
    ''' </summary>
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes without saving anything, while F2 runs exactly the same validation and save
    ''' path as the Save button.
    ''' </summary>
    Private Sub frmLotNoConfig_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then

            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Highest LotAutoNo known so far. Zero means it has not yet been read from BundleUID, so
    ''' GetAutomaticLotUID reads the table maximum once and then counts up locally for each new row.
    ''' Load resets it, so every opening of the form reads the table again.
    ''' </summary>
    Private TempMaxID As Long
    Private ConfigMisc2 As udtConfigMisc2

    Private ConfigMisc3 As udtConfigMisc3

    ''' <summary>
    ''' The order of steps matters: the columns must exist before they are named, the row count must
    ''' be set before defaults are filled, and defaults plus generated lot numbers are written
    ''' before LoadGridModify so that stored lots overwrite them in the first rows.
    ''' </summary>
    Private Sub frmLotNoConfig_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        TempMaxID = 0
        ConfigMisc2 = LoadConfigMiscInfo2(6)
        ConfigMisc3 = LoadConfigMiscInfo3(7)
        ' GrdTag_Index is the column count (24), not a column, so valid column indexes run from 0
        ' to 23.
        KpGridW1.Grid.ColumnCount = GrdTag_Index
        ' The manual and the generated lot column both carry the header "LOT No"; the visibility
        ' rules further down show at most one of them.
        KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Name = "LOT No"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        ' The sale price headers use the names configured for bundles rather than fixed text.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = ConfInventoryVij.udtInvBundleDet.BundleSPName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = ConfInventoryVij.udtInvBundleDet.BundleSPName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = ConfInventoryVij.udtInvBundleDet.BundleSPName3
        KpGridW1.Grid.Columns(GrdTag_Remarks).Name = "Remarks"

        ' Price columns are hidden here when the bundle settings do not keep them; BundlePriceFld
        ' further down can hide more of them but never shows them again.
        If ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = False Then
            KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If
        If ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP = False Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        End If
        ' The remaining columns carry per-row data (units, conversion factors and types, list
        ' prices, amounts, generated lot number). They are hidden below but stay in the grid,
        ' because the unit dialog, the recalculation and the save read them row by row.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "MainQty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "AltQty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "SubQty"
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "MainUnit"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "AltUnit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "SubUnit"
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
        ' Of the three quantity columns only MainQty is visible; alt and sub quantities are edited
        ' through the frmQtyOtherUnit dialog that opens when Enter is pressed on MainQty.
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
        ' One row per unit of the item's main quantity. CInt rounds to the nearest even integer on
        ' ties, so 4.6 gives 5 rows and 2.5 gives 2; a MainQty of 0 gives an empty grid.
        KpGridW1.Grid.RowCount = CInt(MainQty)

        KpGridW1.Grid.Columns(GrdTag_LotNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Remarks).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Row headers show 1-based serial numbers, so row index 0 is labelled "1".
        For Each gridrow As System.Windows.Forms.DataGridViewRow In KpGridW1.Grid.Rows
            gridrow.HeaderCell.Value = String.Format("{0}", gridrow.Index + 1)
        Next


        ' Picks which lot column the user sees. Manual mode shows the typed column; automatic and
        ' semi-automatic show the generated one. With MaintainUID off, both are hidden. A mode
        ' that matches none of the three leaves the manual column at its default visibility and
        ' the generated column hidden, as set above.
        If ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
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

        If ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP = False Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        End If
        ' BundlePriceFld limits how many sale price columns are shown: 1 keeps only SalePrice1, 2
        ' keeps SalePrice1 and SalePrice2, and any other value leaves the three columns as set
        ' above.
        If ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
            KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If
        If ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If
        ' Fills every row that is still empty. It has to run before the stored rows are loaded, so
        ' loaded values win over these defaults.
        Call GetAutomaticLotUID()
        Call LoadGridModify(MCSrno)
    End Sub


    ''' <summary>
    ''' Copies the stored lots for this form, item line, voucher type, item, voucher and bin into
    ''' the grid in Srno order, writing record n to grid row n-1 and overwriting the defaults there.
    ''' If more records are stored than the grid has rows, Rows(j) raises an out-of-range error once
    ''' j reaches the row count.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim strSQl As String
        ' Only FormID is quoted as text; the other keys are numeric fields concatenated as bare
        ' numbers.
        strSQl = "SELECT *  FROM BundleUID  where  FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & ItemGridSrno & " and vchtype = " & VchType & " and MasterCode1 = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode = " & BINCode & " order by Srno "
        Dim j As Integer = 0
        rs = C_EQ.RunTmpSqlQueryExecute(strSQl, 1)
        While Not rs.EOF
            KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo_Manual).Value = rs("LotUID").Value
            ' Prices pass through CDbl and are then formatted to two decimals, so a stored 12.5
            ' shows as 12.50 in the grid.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MRP).Value = KPCurrencyFormat(CDbl(rs("MRP").Value), 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(CDbl(rs("SalePrice1").Value), 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(CDbl(rs("SalePrice2").Value), 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(CDbl(rs("SalePrice3").Value), 2)
            ' Each quantity is formatted with the decimal places configured for its own unit.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rs("MainQty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rs("AltQty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rs("SubQty").Value, ConfInventoryVij.SubUnitDecimal)
            ' LotUID goes into both lot columns so whichever one is visible shows it; on save, the
            ' manual value is copied into the generated column when the generated column is
            ' hidden, so the same field round-trips in either mode.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo).Value = rs("LotUID").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo_Manual).Value = rs("LotUID").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_LotAutoNo).Value = rs("LotAutoNo").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Remarks).Value = rs("Narration").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFAU).Value = rs("ConFAU").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFSU).Value = rs("ConFSU").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFTypeAU).Value = rs("ConFTypeAU").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFTypeSU).Value = rs("ConFTypeSU").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceMU).Value = rs("ListPriceMU").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceAU).Value = rs("ListPriceAU").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceSU).Value = rs("ListPriceSU").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MainAmt).Value = rs("AmountMU").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AltAmt).Value = rs("AmountAU").Value
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SubAmt).Value = rs("AmountSU").Value
            j = j + 1
            rs.MoveNext()
        End While
        rs.Close()
    End Sub

    ''' <summary>
    ''' Entering a cell hides the floating number and remark editors, so an editor left open does
    ''' not stay over a different cell. DoEvents lets the new selection colour paint right away.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        txtNumber.Visible = False
        txtRemark.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Selection turns white while the grid has no focused cell, so the silver highlight marks only
    ''' the active cell.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(sender As Object, e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    ''' <summary>
    ''' A printable key on an editable column opens that column's floating editor, seeded with the
    ''' typed character and with the caret placed after it, so the user's typing simply continues in
    ''' the editor. Tab (9) and Enter (13) return early, leaving navigation to RowColEnter. Columns
    ''' not listed below, such as MainQty, get no editor here.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If

        ' The editor is placed over the cell by adding the grid control's position on the form to
        ' the cell rectangle, which is measured inside the grid. Example: a cell at Left 120 in a
        ' grid at Left 10 puts the editor at Left 130.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            ' Setting Text replaces any earlier content with the single typed character, and
            ' SelectionStart 1 puts the caret after it.
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        ' The sale price columns share the MRP editor; the txtNumber Enter handler decides from
        ' the current column which cell receives the value.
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

        ' Remarks use their own text editor, so free text is written back as typed rather than
        ' formatted as a number.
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

        ' A manual lot number uses txtLotManual, whose Enter handler rejects duplicates before the
        ' value reaches the cell.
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
        End If

    End Sub
    ''' <summary>
    ''' F9 recomputes the row amounts. Enter looks for the next visible column to the right, opens
    ''' the unit dialog when leaving MainQty on a row whose units differ, and then moves the current
    ''' cell.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim GNextColIndex As Integer, GSaveColIndex As Integer
        Dim i As Integer
        If e.KeyCode = Windows.Forms.Keys.F9 Then
            Call RecalculateGrid()

        ElseIf e.KeyCode = Windows.Forms.Keys.Enter Then

            ' If no visible column lies to the right, GNextColIndex keeps the current index and
            ' the For loop ends with i equal to ColumnCount. Example: from Remarks (9), columns 10
            ' to 23 are all hidden, so GNextColIndex stays 9 and i ends at 24.
            GNextColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            GSaveColIndex = GNextColIndex

            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    GNextColIndex = i
                    Exit For
                End If
            Next i

            ' The dialog is only considered when leaving MainQty on a row whose main unit differs
            ' from its alt unit or its sub unit.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                ' Within that, the dialog opens only when the main unit differs from the sub unit;
                ' a row where only the alt unit differs moves on without it.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' YesNoClick is cleared first, so only a dialog that sets it to 1 causes its
                    ' values to be copied back below.
                    YesNoClick = 0

                    ' The dialog's alt-unit section is requested when the grid's AltQty column is
                    ' hidden and the alt unit differs from the main unit, and turned off when the
                    ' units match or the column is already visible.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False Then
                        frmQtyOtherUnit.ShowAltUnit = True

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                        frmQtyOtherUnit.ShowAltUnit = False
                    End If

                    ' The same choice is made for the sub-unit section, using the SubQty and
                    ' SubUnit column visibility and the main-to-sub unit comparison.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible = False Then
                        frmQtyOtherUnit.ShowSubUnit = True

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                        frmQtyOtherUnit.ShowSubUnit = False
                    End If

                    ' The current row's quantities, conversion factors, list prices and units are
                    ' handed to the dialog through its members; conversion factors are shown to
                    ' two decimals.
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
                    ' Places the dialog 50 pixels below the top of the current cell, measured on
                    ' this form.
                    frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
                    frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal
                    ' A negative main quantity is flagged to the dialog; the cell holds formatted
                    ' text, which the late-bound comparison converts to a number before testing
                    ' against 0.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                        frmQtyOtherUnit.tmpNegativeQty = True
                    Else
                        frmQtyOtherUnit.tmpNegativeQty = False
                    End If
                    ' frmQtyOtherUnit is used through the VB default form instance; disposing it
                    ' after the modal dialog means the next access builds a fresh instance with no
                    ' values carried over.
                    frmQtyOtherUnit.ShowDialog(Me)
                    frmQtyOtherUnit.Dispose()
                    ' After an accepted dialog, the results are read from tmpAltConFact,
                    ' tmpAltQty, tmpAltPrice, tmpSubConvFact, tmpSubQty and tmpSubPrice and
                    ' written into the row, formatted like the loaded values.
                    If YesNoClick = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpSubPrice, 2)
                        ' An empty or zero sale price (Val of empty text is 0) is filled with
                        ' SubQty times the sub-unit list price. Example: SubQty 12 and ListPriceSU
                        ' 2.50 give 30.00. A price already entered is left unchanged.
                        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value) = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, 2)
                        End If
                        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, 2)
                        End If
                        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, 2)
                        End If
                    End If
                End If
            End If

            ' And binds tighter than Or, so the test reads (current differs from next and current
            ' is not 75) or next is above 75. With 24 columns the index never reaches 75, so the
            ' cell moves within the row exactly when a visible column was found to the right, and
            ' i then equals that column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> GNextColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or GNextColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then

                Me.cmdSave.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
            End If

        End If
    End Sub

    ''' <summary>
    ''' tmpMasterSalePrice and tmpMasterMrp are the defaults written into new rows here and in the
    ''' editor handlers; all three sale price cells start from the same tmpMasterSalePrice.
    ''' </summary>
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double

    ''' <summary>
    ''' Makes one pass over all rows. A row with no SalePrice1 is treated as new and receives
    ''' default prices, a main quantity of 1, units, conversion data and list prices, with its alt
    ''' and sub quantities derived from them. Then any row without a generated lot number receives
    ''' the next one. Rows that already have values keep them, so the method can be called again
    ''' after edits and only fills the gaps.
    ''' </summary>
    Private Sub GetAutomaticLotUID()
        Dim i As Integer = 0
        Dim TmpLength As Integer
        Dim strPrefix As String
        Dim strNumber As String
        Dim strSuffix As String
        Dim strPadding As String
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Comparing the cell with Nothing is true both for an unset cell and for empty text,
            ' so either case counts as a new row.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = Nothing Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = MainUnit
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = AltUnit
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = SubUnit
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = tmpAltContype
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = tmpSubContype
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = tmpConFAU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = tmpConFSU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = ListPriceMU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = ListPriceAU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = ListPriceSU

                ' The alt quantity comes from the conversion type text. "Alt/Main" multiplies the
                ' main quantity by the factor, and "Main/Alt" divides it. Example: with AltUnit
                ' BOX, MainUnit PCS and a factor of 12, the type "BOX/PCS" gives 1 × 12 = 12,
                ' while "PCS/BOX" gives 1 ÷ 12, formatted to AltQtyDecimal. A type matching
                ' neither leaves AltQty empty.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                End If

                ' The sub quantity is derived from the alt quantity when the type pairs the sub
                ' unit with the alt unit, and from the main quantity when it pairs it with the
                ' main unit. The unit named first multiplies and the unit named second divides,
                ' and the first matching pattern wins.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                End If
            End If
            ' Only rows without a generated lot number get one, so numbers already shown are never
            ' renumbered on a later call.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo).Value = Nothing Then

                ' The database maximum is read only while TempMaxID is 0; after that, numbers
                ' continue locally within this form. A table with no LotAutoNo values returns
                ' NULL, which leaves the count at 0.
                If TempMaxID = 0 Then
                    Dim RS As New ADODB.Recordset
                    RS = C_EQ.RunSqlQueryReturn("Select Max(LotAutoNo) as v  from BundleUID ", 1)
                    If RS.RecordCount > 0 Then
                        If Not (IsDBNull(RS.Fields("v").Value)) Then
                            TempMaxID = Val(RS.Fields("v").Value)
                        Else
                            TempMaxID = 0
                        End If
                    End If
                End If
                ' With MaintainUID off, no lot text or LotAutoNo is produced and the row's
                ' generated lot cell stays empty.
                If ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                    strPrefix = ConfInventoryVij.udtInvBundleDet.Prefix
                    ' The numeric part is StartNo plus the count so far. Only when FixLength is
                    ' set is it left-padded with PaddingChr to TotalLength; otherwise the length
                    ' is 0 and PadLeft returns it unchanged. Example: prefix "L", StartNo 1, count
                    ' 41, TotalLength 5 and padding "0" give "L00042" followed by the suffix.
                    strNumber = (ConfInventoryVij.udtInvBundleDet.StartNo + TempMaxID).ToString
                    strSuffix = ConfInventoryVij.udtInvBundleDet.Suffix
                    strPadding = ""
                    TmpLength = 0
                    If ConfInventoryVij.udtInvBundleDet.FixLength = True Then
                        strPadding = ConfInventoryVij.udtInvBundleDet.PaddingChr
                        TmpLength = ConfInventoryVij.udtInvBundleDet.TotalLength
                    End If
                    ' Trim removes leading and trailing spaces, for instance when the prefix or
                    ' suffix is blank padded.
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo).Value = Trim(strPrefix & strNumber.PadLeft(TmpLength, strPadding) & strSuffix)
                    ' In both branches the row's LotAutoNo ends up equal to the new TempMaxID, and
                    ' the lot text uses StartNo + LotAutoNo - 1. Example: with a table maximum of
                    ' 41, the row shows StartNo+41 and stores 42, and the next row shows
                    ' StartNo+42 and stores 43; starting from 0, the first row shows StartNo and
                    ' stores 1.
                    If TempMaxID = 0 Then
                        TempMaxID = 1
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_LotAutoNo).Value = 1
                    Else
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_LotAutoNo).Value = TempMaxID + 1
                        TempMaxID = TempMaxID + 1
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' On Enter, the typed number is written to the current MRP or sale price cell as a two-decimal
    ''' currency value, new-row defaults are filled when the entry is an MRP, amounts are
    ''' recalculated, and the cursor moves to the next visible column or to the next row's first
    ''' column.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown

        Dim GNextColIndex As Integer
        Dim i As Integer
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            GNextColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' The next visible column is found before the editor is hidden and the cell is
            ' changed, so the move below uses the column layout as it was at the time of the key
            ' press.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    GNextColIndex = i
                    Exit For
                End If
            Next i

            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' SuppressKeyPress stops the Enter key from also reaching the text box or the grid as
            ' a keystroke.
            e.SuppressKeyPress = True
            txtNumber.Visible = False


            ' An MRP typed on a row that has no sale price yet fills that row's defaults. Its alt
            ' and sub quantities are the item totals divided by MainQty: for example, AltQty 24
            ' over MainQty 4 gives 6 per row. When the generated lot column is visible,
            ' GetAutomaticLotUID then runs over all rows, which numbers this row and fills any
            ' other gaps.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty / MainQty, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty / MainQty, ConfInventoryVij.SubUnitDecimal)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Visible = True Then
                        Call GetAutomaticLotUID()
                    End If
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If


            ' Amounts are recalculated after every numeric entry, so the hidden amount cells
            ' follow the edited prices and quantities.
            Call RecalculateGrid()
            txtNumber.Visible = False
            KpGridW1.Focus()
            ' Same column-move test as in RowColEnter. When no visible column remains, this editor
            ' moves to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> GNextColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or GNextColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtNumber_Load(sender As Object, e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtLotAndRemark_Load(sender As Object, e As System.EventArgs) Handles txtRemark.Load

    End Sub
    Private Sub txtLotManual_Load(sender As Object, e As System.EventArgs) Handles txtLotManual.Load

    End Sub
    ''' <summary>
    ''' A typed manual lot number is refused when CheckNew_LotNoDuplicate reports it for this
    ''' voucher and row, or when it equals the manual lot of any row above. A refusal shows a
    ''' message, keeps the editor open with focus, and leaves the cell unchanged.
    ''' </summary>
    Private Sub txtLotManual_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLotManual.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If CheckNew_LotNoDuplicate(txtLotManual.TextBox1.Text, tmpVchCode, KpGridW1.Grid.CurrentRow.Index) = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtLotManual.Focus()
                Exit Sub
            Else
                ' Only rows above the current one are compared, walking upwards from the previous
                ' row; rows below are not checked here.
                For j As Integer = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                    If txtLotManual.TextBox1.Text = KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo_Manual).Value Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        txtLotManual.Focus()
                        Exit Sub
                    End If
                Next
            End If
            Dim GNextColIndex As Integer
            Dim i As Integer
            GNextColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    GNextColIndex = i
                    Exit For
                End If
            Next i

            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtLotManual.Visible = False

            ' A lot number typed on a new row fills the same defaults as an MRP entry, and this
            ' time MRP is included, taken from tmpMasterMrp.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty / MainQty, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty / MainQty, ConfInventoryVij.SubUnitDecimal)
            End If

            ' The lot text is stored exactly as typed, without trimming or formatting.
            KpGridW1.Grid.CurrentCell.Value = txtLotManual.TextBox1.Text
            txtLotManual.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> GNextColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or GNextColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            System.Windows.Forms.Application.DoEvents()

        End If
    End Sub
    ''' <summary>
    ''' On Enter, the remark text is written to the cell as typed and the cursor moves to the next
    ''' visible column. With none left, it goes to Save on the last row, or to the start of the next
    ''' row using the same column 0 or 1 choice as RowColEnter.
    ''' </summary>
    Private Sub txtRemark_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.Text_KeyDown

        Dim GNextColIndex As Integer
        Dim i As Integer
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            GNextColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    GNextColIndex = i
                    Exit For
                End If
            Next i

            EnterKey_NotValid = True

            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtRemark.Visible = False
            KpGridW1.Grid.CurrentCell.Value = txtRemark.TextBox1.Text
            ' The lot editor is hidden as well, so no floating editor stays over the grid after
            ' the move.
            txtLotManual.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> GNextColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or GNextColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then

                    Me.cmdSave.Focus()
                    Exit Sub
                End If
                If KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                End If
                KpGridW1.Focus()
            End If
            System.Windows.Forms.Application.DoEvents()

        End If
    End Sub

    ''' <summary>
    ''' Replaces the stored lots for this form, item line and bin: the delete removes every row with
    ''' those three keys, and then one row is inserted per filled grid row, numbered 1, 2, 3 in grid
    ''' order. Any runtime error jumps to err_, which ends the method quietly; rows deleted or
    ''' inserted before the error stay as they are.
    ''' </summary>
    Private Sub InsertGridChanges()
        Dim rs As New ADODB.Recordset
        On Error GoTo err_

        rs = C_EQ.RunTmpSqlQueryExecute("Delete from  BundleUID where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & ItemGridSrno & " and  bincode  = " & BINCode, 1)
        Dim i As Integer
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Saving stops at the first row without an MRP, so that row and every row after it are
            ' not written.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = Nothing Then
                Exit For
            End If

            ' Empty or zero prices are set to "0.00" so that the CDbl calls in the insert get a
            ' number. CDbl cannot convert empty text, whereas Val reads it as 0.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = "0.00"
            End If
            ' When the generated lot column is hidden (manual mode, or lot numbers off), the
            ' manual text is copied into it, so the insert always reads the lot from one column.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo).Visible = False Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo_Manual).Value
            End If
            ' Values are positional and must follow BundleUID's column order: FormID, voucher code
            ' and type, a 0 and an empty text, the date as a #dd-MMM-yyyy# literal, item, MCCode,
            ' bin, item line, row number, three quantities, MRP, three prices, remark and lot text
            ' (both with doubled quotes), LotAutoNo, two factors, two conversion types, three list
            ' prices, three amounts and two empty texts. Val keeps only a leading number from the
            ' conversion type text.
            rs = C_EQ.RunTmpSqlQueryExecute("Insert into  BundleUID VALUES ( '" & Replace(FormID, "'", "''") & "' ," & tmpVchCode & "," & VchType & ",0,'',#" & Format(Dated, "dd-MMM-yyyy") & "#,  " & ItemCode & " ," & MCCode & "," & BINCode & "," & ItemGridSrno & " , " & i + 1 & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & "  , " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) & ", '" & Replace(Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_Remarks).Value), "'", "''") & "' , '" & Replace(Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo).Value), "'", "''") & "', " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_LotAutoNo).Value) & " , " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value) & ", " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value) & " , " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainAmt).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltAmt).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubAmt).Value) & ",'',''  ) ", 1)
        Next
        Exit Sub
err_:
    End Sub

    Private ItmAlt, ItmSub As Double
    Private SalePrice1 As Double
    Private SalePrice2 As Double
    Private SalePrice3 As Double
    ''' <summary>
    ''' List prices per unit, copied into new rows by GetAutomaticLotUID and multiplied by the row
    ''' quantities in RecalculateGrid.
    ''' </summary>
    Public ListPriceMU As Double
    Public ListPriceAU As Double
    Public ListPriceSU As Double


    ''' <summary>
    ''' ItemCode, MCCode and BINCode go into the insert; ItemCode and BINCode also select the stored
    ''' rows in LoadGridModify, and BINCode alone with FormID and ItemGridSrno scopes the delete.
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
    ''' Written into every inserted row as the date literal.
    ''' </summary>
    Public Dated As Date
    Public ItemOpnValue As Double
    Public ItemOpnAmount As Double
    Public VchMasterType As Boolean
    ''' <summary>
    ''' VchType and tmpVchCode select the stored rows on load and are written with each insert;
    ''' tmpVchCode is also passed to CheckNew_LotNoDuplicate.
    ''' </summary>
    Public VchType As Integer
    Public tmpVchCode As Long
    ''' <summary>
    ''' Item line number within the caller's grid; it scopes the load, the delete and the insert.
    ''' </summary>
    Public ItemGridSrno As Integer
    ''' <summary>
    ''' Conversion factors and types given to new rows; the type text must read "X/Y" in unit names
    ''' for the alt and sub quantity derivation to match.
    ''' </summary>
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public tmpAltContype As String
    Public tmpSubContype As String
    ''' <summary>
    ''' Passed to LoadGridModify by Load.
    ''' </summary>
    Public MCSrno As Integer
    Public GridSrNo As Integer

    Public ItemName As String
    ''' <summary>
    ''' MainQty sets the row count, and AltQty and SubQty are divided by it to give each new row its
    ''' share.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    ''' <summary>
    ''' Unit names copied into each new row; comparing them decides whether Enter on MainQty opens
    ''' the unit dialog.
    ''' </summary>
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    ''' <summary>
    ''' Grid column indexes, in display order; GrdTag_Index is the column count. Column 0 and column
    ''' 1 are also used as literals for next-row navigation and in cmdSave_Click, so reordering
    ''' these constants means changing those places too.
    ''' </summary>
    Private GrdTag_LotNo_Manual As Integer = 0
    Private GrdTag_LotNo As Integer = 1
    Private GrdTag_MainQty As Integer = 2
    Private GrdTag_AltQty As Integer = 3
    Private GrdTag_SubQty As Integer = 4
    Private GrdTag_MRP As Integer = 5
    Private GrdTag_SalePrice1 As Integer = 6
    Private GrdTag_SalePrice2 As Integer = 7
    Private GrdTag_SalePrice3 As Integer = 8
    Private GrdTag_Remarks As Integer = 9
    Private GrdTag_ConFAU As Integer = 10
    Private GrdTag_ConFSU As Integer = 11
    Private GrdTag_ConFTypeAU As Integer = 12
    Private GrdTag_ConFTypeSU As Integer = 13
    Private GrdTag_ListPriceMU As Integer = 14
    Private GrdTag_ListPriceAU As Integer = 15
    Private GrdTag_ListPriceSU As Integer = 16
    Private GrdTag_MainUnit As Integer = 17
    Private GrdTag_AltUnit As Integer = 18
    Private GrdTag_SubUnit As Integer = 19
    Private GrdTag_MainAmt As Integer = 20
    Private GrdTag_AltAmt As Integer = 21
    Private GrdTag_SubAmt As Integer = 22
    Private GrdTag_LotAutoNo As Integer = 23
    Private GrdTag_Index As Integer = 24

    ''' <summary>
    ''' Runs the checks in order (duplicate lot against rows above the current row, then blank
    ''' visible lot cells), and any failure shows a message and returns without saving. Otherwise it
    ''' recalculates, writes BundleUID and closes.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        For i = 1 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next i
        i = i - 1
        Dim j As Integer
        ' Only the current row is compared with the rows above it. A match in the manual lot, the
        ' generated lot or LotAutoNo is refused, but only for a column that is visible; LotAutoNo
        ' is hidden by Load, so its check applies only if that column is shown.
        For j = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo_Manual).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo_Manual).Value And KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo_Manual).Visible = True Then

                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Lot No"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo).Value And KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Lot No"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotAutoNo).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_LotAutoNo).Value And KpGridW1.Grid.Rows(j).Cells(GrdTag_LotAutoNo).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Lot No"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
        Next

        ' Rows are scanned up to the first one without a main quantity. A visible lot column with
        ' empty text (Len of Nothing is 0) stops the save and puts the current cell on the blank
        ' value.
        For j = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value = Nothing Then
                Exit For
            End If

            If Len(KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo_Manual).Value) = 0 And KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo_Manual).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Lot Number Value are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo_Manual)
                Exit Sub
            ElseIf Len(KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo).Value) = 0 And KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Lot Number Value are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNo)
                Exit Sub
            ElseIf Len(KpGridW1.Grid.Rows(j).Cells(GrdTag_LotAutoNo).Value) = 0 And KpGridW1.Grid.Rows(j).Cells(GrdTag_LotAutoNo).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Lot Number Value are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_LotAutoNo)
                Exit Sub
            End If
        Next

        ' Amounts are recomputed right before the insert so the stored amounts match the
        ' quantities and prices being saved.
        Call RecalculateGrid()
        Call InsertGridChanges()
        ' Only this save path sets YesNoClick to 1 in this form; closing by Escape or the close
        ' label leaves it unchanged.
        YesNoClick = 1
        YesNoClick = 1
        Me.Close()
    End Sub
    ' Each lot row's amounts from its quantities and unit list prices (main, alt, sub), so the
    ' saved amounts follow the quantities shown.
    Private Sub RecalculateGrid()
        ' New rows and rows with blank MainQty are skipped. Val reads empty cells as 0, so a
        ' missing price gives a zero amount rather than an error. Example: MainQty "2.000" and
        ' ListPriceMU 150 give a MainAmt of 300.00.
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Not R.IsNewRow AndAlso CStr(R.Cells(GrdTag_MainQty).Value & "") <> "" Then
                R.Cells(GrdTag_MainAmt).Value = KPCurrencyFormat(Val(R.Cells(GrdTag_MainQty).Value & "") * Val(R.Cells(GrdTag_ListPriceMU).Value & ""), 2)
                R.Cells(GrdTag_AltAmt).Value = KPCurrencyFormat(Val(R.Cells(GrdTag_AltQty).Value & "") * Val(R.Cells(GrdTag_ListPriceAU).Value & ""), 2)
                R.Cells(GrdTag_SubAmt).Value = KPCurrencyFormat(Val(R.Cells(GrdTag_SubQty).Value & "") * Val(R.Cells(GrdTag_ListPriceSU).Value & ""), 2)
            End If
        Next
    End Sub
End Class
