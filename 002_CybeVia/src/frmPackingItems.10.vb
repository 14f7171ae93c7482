' Recalculates the dependent cells of the current row in the packing-items grid KpGridW1 after one
' cell is edited, and handles keys in the narration pop-up editor for that grid.
' GridCellEditCalculate takes the edited column, looks up the row's item to get its alternate and
' sub-unit conversion factors, and then rewrites quantities, prices and amounts from that single
' edit. The factors are stored in the form-level fields tmpConFAU and tmpConFSU, which are
' overwritten on each call. The narration handler writes the editor text back into the current
' cell on Enter, then moves to the next visible cell or to the next row.
Imports System.Drawing.Printing
Imports System.Math
Imports System.Data.OleDb
Imports CybeVia.CompInfo
Partial Public Class frmPackingItems
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only on the grid's current row. Each If block below matches one edited column, and
    ''' ColNumber is only read, never changed. Every result passes through KPQuantityFormat or
    ''' KPCurrencyFormat with a decimal count, so each written value is already rounded.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        Dim NewMasterService As GALRAZO.NewMasterService = GlobalConstant.C_NMS
        Dim MasterService As GALRAZO.MasterService = GlobalConstant.C_MS
        Dim LineName As String = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value
        ' The row's Name cell is turned into an item code, and the item master for that code
        ' supplies the two conversion factors used below.
        Dim ItemID As Long = MasterService.MasterName2Code(LineName, 6, 0)
        Dim ItemMaster As GALRAZO.NewMasterService.udtMasterItem = NewMasterService.LoadItemMaster(ItemID, "", False, 0, 9, Date.MinValue, 0)
        tmpConFAU = ItemMaster.AltConFact
        tmpConFSU = ItemMaster.SubConFact


        ' The direction depends on whether ConFTypeAU reads "AltUnit/MainUnit". With factor 12 and
        ' MainQty 2, a match gives AltQty 24; otherwise it gives 2 / 12, about 0.1667, rounded to
        ' AltQtyDecimal.
        If ColNumber = GrdTag_MainQty Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If
            ' The four cases compare ConFTypeSU with "Sub/Main", "Alt/Sub" and "Main/Sub" built
            ' from this row's unit cells, with a last fallback of factor times AltQty. Two of the
            ' cases read AltQty, which was just rewritten above, so this block must stay after the
            ' AltQty update.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If

        ' Editing AltQty leaves MainQty unchanged and only rederives SubQty, using the same four
        ' cases as the MainQty edit.
        If ColNumber = GrdTag_AltQty Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If

        ' Amount follows MainPrice times MainQty to 2 decimals, so editing either the quantity or
        ' the price refreshes it.
        If ColNumber = GrdTag_MainQty Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If
        If ColNumber = GrdTag_MainPrice Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If
        ' Back-solves the price from the amount. Val turns a blank or non-numeric quantity into 0,
        ' which skips the division and leaves MainPrice as it was.
        If ColNumber = GrdTag_Amount Then
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            End If
        End If
        ' GrdPrice and GrdAmount form a second price/amount pair. They are kept in step with
        ' MainQty the same way as MainPrice and Amount.
        If ColNumber = GrdTag_MainQty Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If
        If ColNumber = GrdTag_GrdPrice Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If
        ' The list price is copied into GrdPrice as it is, without the discount or markup cells.
        ' The new GrdAmount uses that plain price.
        If ColNumber = GrdTag_ListPriceMU Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        If ColNumber = GrdTag_Discount Then
            ' Val returns 0 for blank or non-numeric text, so an empty discount skips the discount.
            ' In that case GrdPrice is reset to ListPriceMU, and the markup applies to that.
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value - CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value / 100)), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            End If
            ' Markup is applied to the already discounted GrdPrice. For example, list 200 with
            ' discount 10 gives 180, markup 5 then gives 189, and with MainQty 3 GrdAmount becomes
            ' 567.
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value / 100)), 2)
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        ' Repeats the discount branch step for step. Editing either percentage always restarts
        ' from ListPriceMU, so repeated edits do not compound onto an earlier GrdPrice.
        If ColNumber = GrdTag_Markup Then
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value - CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value / 100)), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            End If
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value / 100)), 2)
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        ' Back-solves GrdPrice from GrdAmount. It is guarded by the same Val check on MainQty as
        ' the Amount case.
        If ColNumber = GrdTag_GrdAmount Then
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            End If
        End If
    End Sub

    Private Sub txtNumber_Load(sender As Object, e As EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtTab1MRP_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub lblMrp1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtTab1SalePrice_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub lblMainPrice1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtNarration_Load(sender As Object, e As EventArgs) Handles txtNarration.Load

    End Sub

    ''' <summary>
    ''' Runs for keys typed in the narration editor while a grid cell is being edited. Only Enter
    ''' commits; other keys only run the column scan below.
    ''' </summary>
    Private Sub txtNarration_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNarration.Text_KeyDown
        ' Escape returns before anything else, leaving the cell value and the editor's visibility
        ' untouched.
        If e.KeyCode = Keys.Escape Then Exit Sub

        Dim l_GRCol As Integer
        Dim l_GRCol_Current As Integer

        ' Finds the first visible cell to the right in the current row. If none exists, or the
        ' current column is the last one, l_GRCol_Current stays equal to the current column, which
        ' sends Enter to the next row.
        l_GRCol_Current = KpGridW1.Grid.CurrentCell.ColumnIndex
        For l_GRCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(l_GRCol).Visible = True Then
                l_GRCol_Current = l_GRCol
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' The text is stored in the cell before the current cell moves, so it lands in the
            ' cell that was being edited. The key is then marked handled so the grid does not also
            ' act on this Enter.
            KpGridW1.Grid.CurrentCell.Value = txtNarration.TextBox1.Text
            txtNarration.Visible = False
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            ' This reads as next visible cell found And (current column is not 75 Or next
            ' column is past 75). From column 75 itself, Enter goes to
            ' the next row.
            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = l_GRCol_Current) And (Not KpGridW1.Grid.CurrentCell.ColumnIndex = 75 Or l_GRCol_Current > 75) Then
                ' After Exit For, l_GRCol holds the same index as l_GRCol_Current, so this selects
                ' the visible cell found by the scan.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(l_GRCol)
                KpGridW1.Focus()
            Else
                ' Moves to column 0 of the row below the current one and returns focus to the
                ' grid.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

End Class
