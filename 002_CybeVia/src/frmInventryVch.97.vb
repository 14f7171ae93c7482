' Part of the inventory voucher form. It covers two jobs: expanding a bill of materials into rows
' of the consumed-items grid, with a matching VchBinItem row written per item, and handling the
' Enter key in the main item grid. In the BOM path, each row is first filled through
' F4Setting_Consumed and UpdateRowSetting_Consumed, and only then are its quantity and amount
' cells read for the SQL insert, so that order must be kept. Both paths share form state: vchData
' (Party, MatCent, GridInfoConsumed), FormID, txtNumber and the WaitAsyncEnterResponse flag.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.MastersUDT
Imports Microsoft.VisualBasic
Imports GALRAZO
Imports System.Data.SqlClient
Imports System.Data
Imports System.Linq
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one consumed-grid row per BOM raw-material line, starting at tmpRow. tmpRow is ByRef
    ''' and is advanced once per line, so the caller ends up with the row just after the last one
    ''' written. F4MainQty is the quantity being made, and the BOM's own Qty is the batch size its
    ''' lines are written for.
    ''' </summary>
    Private Sub F4BomSetting_consumed(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1)
        Dim g_BomMaster As MasterConfig.udtMasterBOM
        ' The BOM is looked up by name, so the name must resolve to a BOM master code.
        g_BomMaster = GlobalConstant.C_MConfig.LoadBOMMaster(GlobalConstant.C_MS.MasterName2Code(tmpBomName, ConstMasters.BillOfMaterail))
        Dim rowF4 As Integer
        ' Visits indices 0 through UBound-1 of the detail array.
        For rowF4 = 0 To UBound(g_BomMaster.udtMasterBOMRawConsumedDetails) - 1
            ' A zero MasterCode ends the expansion, and the rest of the sub (including the tmpRow
            ' step) is skipped for that and later lines.
            If g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).MasterCode = 0 Then Exit Sub
            KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).MasterCode)
            ' The name is copied into the consumed list box and the cursor is put on the name cell
            ' before F4Setting_Consumed runs, which keeps the grid cell, list box and current cell
            ' in step.
            ListMastersConsumed.TextBox1.Text = CStr(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value)
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            ' Scales the line to the quantity being made. For example, F4MainQty 10, line Qty 4
            ' and BOM Qty 2 give 10 * 4 / 2 = 20.
            F4Setting_Consumed(F4MainQty * g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Qty / g_BomMaster.Qty)
            If g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).SubBom > 0 Then
                ' A line that is itself a sub-BOM has that BOM's name put into the Alias cell.
                KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_Alias).Value = GlobalConstant.C_MS.MasterCode2Name(g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).SubBom)
            End If
            ' Recalculates the row from its unit, which fills the quantity, free and amount cells
            ' read by the inserts below.
            UpdateRowSetting_Consumed(tmpRow, GrdTag_Unit)
            ' For voucher types 8 and 6, stock moves from vchData.Party's bin into the material
            ' centre's bin. All other types move from the material centre's own bin.
            If InventryVchtype = 8 Or InventryVchtype = 6 Then
                ' GridSrNo is 1000 + tmpRow + 1, so grid row 0 maps to 1001. The delete first
                ' leaves one bin row per grid row when a row is filled again.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + tmpRow + 1 & " ", 1)
                If Not txtMatCent2.Visible Then
                    ' Each quantity column is the row's quantity plus its free quantity for that
                    ' unit (main, alt, sub), and the net amount fills all three amount columns.
                    ' The source bin is Party's default bin and the target is MatCent's.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + tmpRow + 1 & ", 1 ," & vchData.GridInfoConsumed(tmpRow).ItemCode & " ," & vchData.Party & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' When the second store box is shown, its code overwrites vchData.Party. Later
                    ' rows and the code after this loop see the new value. The source bin then
                    ' comes from that store and the target bin from the material centre.
                    vchData.Party = GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, ConstMasters.Location)
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + tmpRow + 1 & ", 1 ," & vchData.GridInfoConsumed(tmpRow).ItemCode & " ," & vchData.Party & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
                ' Lines not marked for parameters skip the parameter step but still go on to the
                ' next row through the label.
                If g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).ParamYesNo = False Then GoTo GoToNextRow
                ' Passes Party as the source, MatCent as the target, Party's default bin, the same
                ' GridSrNo and the same free-inclusive quantities as the insert, plus the line's
                ' five parameter values.
                F4Bom_ParameterSetting(g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).MasterCode, vchData.Party, vchData.MatCent, GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party), 1000 + tmpRow + 1, CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value), CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value), CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value), g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param1, g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param2, g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param3, g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param4, g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param5)
            Else
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + tmpRow + 1 & " ", 1)
                ' Without the second store box, both source and target bins are the material
                ' centre's default bin.
                If Not txtMatCent2.Visible Then
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + tmpRow + 1 & ", 1 ," & vchData.GridInfoConsumed(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' As in the branch above, Party is overwritten with the second store's code,
                    ' and that value stays in vchData after this sub.
                    vchData.Party = GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, ConstMasters.Location)
                    ' The source is the material centre's bin and the target is the second store's
                    ' default bin.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + tmpRow + 1 & ", 1 ," & vchData.GridInfoConsumed(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
                If g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).ParamYesNo = False Then GoTo GoToNextRow
                ' The source and target are swapped compared with the 8/6 branch: MatCent first,
                ' with MatCent's default bin.
                F4Bom_ParameterSetting(g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).MasterCode, vchData.MatCent, vchData.Party, GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent), 1000 + tmpRow + 1, CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value), CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value), CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value), g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param1, g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param2, g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param3, g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param4, g_BomMaster.udtMasterBOMRawConsumedDetails(rowF4).Param5)
            End If
GoToNextRow:
            ' Lets the form repaint and handle messages between BOM lines.
            Application.DoEvents()
            tmpRow = tmpRow + 1
        Next
    End Sub
#If False Then
    Private Async Function DeleteGridRowAsync(sender As Object) As Task(Of Boolean)
        Dim rowOK As Boolean
        For Each r As DataGridViewRow In KpGridW1.Grid.SelectedRows()
            If FormSetting_RowChnageWhileSelected(r.Index, 1) Then Exit Function
        Next
        FormSetting_RowChnageWhileSelected(KpGridW1.Grid.CurrentCell.RowIndex, -1)
    End Function
    Private Async Function CvsetLoadDataFromInsertGridAsync() As Task(Of Boolean)
        TransferQty.Row.Value = Nothing
    End Function
    Private Async Function RepeatGridRowAsync(sender As Object) As Task(Of Boolean)
        Dim rowOK As Boolean
        For Each r As DataGridViewRow In KpGridW1.Grid.SelectedRows.OfType(Of DataGridViewRow)().OrderByDescending(Function(selRow) selRow.Index)
            FormSetting_RowChnageWhileSelected(r.Index, 0)
        Next
        FormSetting_RowChnageWhileSelected(KpGridW1.Grid.CurrentCell.RowIndex, -1)
    End Function
    Private Async Function RepeatGridConsumedRowAsync(sender As Object) As Task(Of Boolean)
        Dim rowOK As Boolean
        For Each r As DataGridViewRow In KpGridConsumed.Grid.SelectedRows.OfType(Of DataGridViewRow)().OrderByDescending(Function(selRow) selRow.Index)
            FormSetting_RowChangeConsumedWhileSelected(r.Index, 0)
        Next
        FormSetting_RowChangeConsumedWhileSelected(KpGridConsumed.Grid.CurrentCell.RowIndex)
    End Function
#End If
    ' Enter on an item cell (raised by the grid, or by txtNumber with the number typed over the cell): the number goes
    ' into the cell and the row is recalculated and stored, the column's worker runs, then the cursor moves on (a row
    ' down after the last input column). A price typed in either all-unit price column, or the one already there (the
    ' item's master price), is the row's price (Update_NetPriceAllUnit writes both, works out the amount and moves on itself).
    Private Async Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' The flag is set at the Qty column below. While it stays True, every Enter press is
        ' ignored here.
        If e.KeyCode <> Keys.Enter OrElse WaitAsyncEnterResponse OrElse KpGridW1.Grid.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = KpGridW1.Grid.CurrentRow.Index, c As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        ' A row without an item sends the cursor back to its item name cell, so the workers below
        ' never see an empty row.
        If Len(KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value) = 0 Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName) : Exit Sub
        SetParaCellTypes(r)
        ' The value checked is the number typed in txtNumber or, from the grid, the cell text.
        ' Appending "" turns Nothing into an empty string, which Val reads as 0. A True result
        ' stops all further handling.
        If SeriesZeroValue(c, Val(If(sender Is txtNumber, txtNumber.TextBox1.Text, KpGridW1.Grid.CurrentCell.Value & ""))) Then Exit Sub
        ' From the grid itself, the price already in the cell is copied to txtNumber, so the next
        ' line uses that price.
        If (c = GrdTag_NetPriceAllUnit Or c = GrdTag_ListPriceAllUnit) And sender IsNot txtNumber Then txtNumber.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
        ' Val reads only the leading number, so "12.5x" gives 12.5.
        If c = GrdTag_NetPriceAllUnit Or c = GrdTag_ListPriceAllUnit Then Update_NetPriceAllUnit(r, c, False, Val(txtNumber.TextBox1.Text)) : Exit Sub
        If sender Is txtNumber Then
            ' Qty and MainQty use the quantity decimals, AltQty and SubQty use their own, and any
            ' other column uses the item price decimals.
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, If(c = GrdTag_Qty Or c = GrdTag_MainQty, ConfInventoryVij.QtyDecimal, If(c = GrdTag_AltQty, ConfInventoryVij.AltQtyDecimal, If(c = GrdTag_SubQty, ConfInventoryVij.SubUnitDecimal, ConfInventoryVij.ItemPriceDecimal))))
            ' A quantity typed in Qty is also the quantity of the row's own unit (main, alt or sub), which the row works from.
            Dim u As Object = KpGridW1.Grid.Rows(r).Cells(GrdTag_Unit).Value, q As Integer = c
            ' The row's unit is compared with the main unit, then the alt unit. A unit matching
            ' neither is treated as the sub unit. For columns other than Qty, q stays the typed
            ' column.
            If c = GrdTag_Qty Then q = If(u = KpGridW1.Grid.Rows(r).Cells(GrdTag_MainUnit).Value, GrdTag_MainQty, If(u = KpGridW1.Grid.Rows(r).Cells(GrdTag_AltUnit).Value, GrdTag_AltQty, GrdTag_SubQty)) : KpGridW1.Grid.Rows(r).Cells(q).Value = KpGridW1.Grid.CurrentCell.Value
            ' A typed discount with no discount structure on the row gets the series' item
            ' discount structure before the discount values are recalculated.
            If c = GrdTag_Discount1 Or c = GrdTag_Discount2 Or c = GrdTag_Discount3 Or c = GrdTag_Discount4 Or c = GrdTag_Discount5 Then KpGridW1.Grid.Rows(r).Cells(GrdTag_DisStructure).Value = If(KpGridW1.Grid.Rows(r).Cells(GrdTag_DisStructure).Value = Nothing, VchSer.ItmDiscMaster, KpGridW1.Grid.Rows(r).Cells(GrdTag_DisStructure).Value) : Update_DiscountValues(r, c)
            ' The rate-per-unit column is not passed to Update_GridValues. It goes only to its own
            ' worker below.
            If c <> GrdTag_RatePerUnit Then Update_GridValues(r, q, True, True, True, False)
        End If
        ' The flag is raised before the Qty worker runs, so Enter presses made while it works are
        ' dropped by the first guard.
        If c = GrdTag_Qty Then WaitAsyncEnterResponse = True : EnterKeyGrdTag_Qty(r, c)
        ' Batch and serial entry open after the quantity has been handled.
        If c = GrdTag_Qty Then OpenItemBatch(r) : OpenItemSerial(r)
        If c = GrdTag_AltQty Then EnterKeyGrdTag_AltQty(r, c)
        If c = GrdTag_SubQty Then EnterKeyGrdTag_SubQty(r, c)
        If c = GrdTag_MC Then EnterKeyGrdTag_MC(r, c)
        If c = GrdTag_ListPriceMU Then EnterKeyGrdTag_ListPriceMU(r, c)
        If c = GrdTag_AfterDiscount Then EnterKeyGrdTag_AfterDiscount(r, c)
        If c = GrdTag_RatePerUnit Then EnterKeyGrdTag_RatePerUnit(r, c)
        If c = GrdTag_PerUnitSelection Then EnterKeyGrdTag_PerUnitSelection(r)
        If c = GrdTag_NetAmt Then EnterKeyGrdTag_NetAmt(r, c)
        ' The cursor moves only after the column's worker has finished. Focus then goes back to
        ' the grid so the next Enter reaches this handler.
        Await MoveToNextColumn()
        KpGridW1.Focus()
    End Sub
    ''' <summary>
    ''' Of the columns listed, only the main unit column does anything: it prints the item name in
    ''' row 0 to debug output. Every other listed column has an empty branch.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellValueChange(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles KpGridW1.Grid_CellValueChange
        If e.ColumnIndex = GrdTag_NetPriceAllUnit Then
        ElseIf e.ColumnIndex = GrdTag_TaxAmt Then
        ElseIf e.ColumnIndex = GrdTag_TaxType Then
        ElseIf e.ColumnIndex = GrdTag_NetAmt Then
        ElseIf e.ColumnIndex = GrdTag_AmtBeforTax Then
        ElseIf e.ColumnIndex = GrdTag_ListPriceSU Then
        ElseIf e.ColumnIndex = GrdTag_PerUnitSelection Then
        ElseIf e.ColumnIndex = GrdTag_ListPriceAU Then
        ElseIf e.ColumnIndex = GrdTag_ListPriceMU Then
        ElseIf e.ColumnIndex = GrdTag_RatePerUnit Then
        ElseIf e.ColumnIndex = GrdTag_NetPriceMU Then
        ElseIf e.ColumnIndex = GrdTag_NetPriceAU Then
        ElseIf e.ColumnIndex = GrdTag_NetPriceSU Then
        ElseIf e.ColumnIndex = GrdTag_AmtBeforTax Then
        ElseIf e.ColumnIndex = GrdTag_ListPriceAllUnit Then
        ElseIf e.ColumnIndex = GrdTag_Qty Then
        ElseIf e.ColumnIndex = GrdTag_MainQty Then
        ElseIf e.ColumnIndex = GrdTag_AltQty Then
        ElseIf e.ColumnIndex = GrdTag_SubQty Then
        ElseIf e.ColumnIndex = GrdTag_MarkAmt1 Then
        ElseIf e.ColumnIndex = GrdTag_Markup1 Then
        ElseIf e.ColumnIndex = GrdTag_Discount1 Then
        ElseIf e.ColumnIndex = GrdTag_DisStructure Then
        ElseIf e.ColumnIndex = GrdTag_MarkStructure Then
        ElseIf e.ColumnIndex = GrdTag_ItmName Then
        ElseIf e.ColumnIndex = GrdTag_Markup1 Then
        ElseIf e.ColumnIndex = GrdTag_MarkupAmt1 Then
        ElseIf e.ColumnIndex = GrdTag_MarkupAmt2 Then
        ElseIf e.ColumnIndex = GrdTag_TaxType Then
        ElseIf e.ColumnIndex = GrdTag_MainUnit Then
            Debug.Print(" Item : " & KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value)
        ElseIf e.ColumnIndex = GrdTag_Unit Then
        ElseIf e.ColumnIndex = GrdTag_MainUnit Then
        ElseIf e.ColumnIndex = GrdTag_Alias Then
        End If
    End Sub
End Class
