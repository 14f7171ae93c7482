' Recalculates the linked quantity and price cells in the current row of the bundle grid after one
' of its columns is edited, and handles keys typed into the narration editor, whose text is
' written into the current grid cell. GridCellEditCalculate looks up the row's item by name and
' loads its alternate and sub conversion factors into the form fields tmpConFAU and tmpConFSU. It
' then derives the alternate and sub quantities, the main amount or price, and the grid price and
' amount, depending on which column number it is given. The narration key handler commits the
' typed text on Enter and moves the current cell to the next visible column or to the start of the
' next row. Several empty Load and Click handlers are also bound to form controls here.
Imports GALRAZO

Partial Public Class frmItemBundleConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only on the grid's current row. ColNumber is compared with the GrdTag_ column indexes,
    ''' and each block below runs only for the column it names. A column that matches no block
    ''' changes nothing beyond refreshing the conversion factors. ColNumber is only read, never
    ''' assigned.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        Dim A As NewMasterService = C_NMS
        Dim G As MasterService = C_MS
        ' The item is identified by the text in the row's name cell, which is turned into a master
        ' code of the item master type before the full record is loaded.
        Dim tmpItem As String = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value
        Dim tmpCode As Long = G.MasterName2Code(tmpItem, CInt(NewMasterService.enuMasterCode.Item), 0)
        Dim _MasterItemStruture As NewMasterService.udtMasterItem

        ' The item master is reloaded on every call, so the conversion factors belong to the row
        ' being edited. tmpConFAU and tmpConFSU are class-level fields and keep these values after
        ' the method returns.
        _MasterItemStruture = A.LoadItemMaster(tmpCode, "", False, 0, CInt(NewMasterService.enuPortalOption.All), Nothing, 0)

        tmpConFAU = _MasterItemStruture.AltConFact
        tmpConFSU = _MasterItemStruture.SubConFact

        ' The alternate quantity is derived first because the Alt/Sub branch of the sub-quantity
        ' step divides the freshly written alternate quantity. The conversion type string picks
        ' the direction: when it reads alternate unit over main unit the factor multiplies,
        ' otherwise it divides. For example, factor 12 and main quantity 2 give 24 in the first
        ' case and 2/12 in the second, formatted with AltQtyDecimal decimals.
        If ColNumber = GrdTag_MainQty Then
            If tmpAltContype = AltUnit + "/" + MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU), ConfInventoryVij.AltQtyDecimal)
            End If

            ' The sub quantity comes from the main quantity for the Sub/Main and Main/Sub types,
            ' and from the alternate quantity for Alt/Sub and any other type. For example, with a
            ' factor of 4 and a main quantity of 8, Sub/Main gives 32 and Main/Sub gives 2.
            If tmpSubContype = SubUnit + "/" + MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit + "/" + SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit + "/" + SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), ConfInventoryVij.SubUnitDecimal)
            End If
        End If
        ' Editing the alternate quantity recomputes only the sub quantity, using the same four
        ' rules. The main quantity is not derived back from it, so Sub/Main and Main/Sub results
        ' still follow the existing main quantity.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit + "/" + MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit + "/" + SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit + "/" + SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), ConfInventoryVij.SubUnitDecimal)
            End If

        End If

        ' The main amount is main price times main quantity, so a change to either one refreshes
        ' it; price 12.5 and quantity 4 give 50.
        If ColNumber = GrdTag_MainQty Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
        End If

        If ColNumber = GrdTag_MainPrice Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
        End If

        ' Editing the amount back-solves the main price. Val treats an empty or non-numeric
        ' quantity as 0, and the check skips the division in that case, leaving the price as it
        ' was.
        If ColNumber = GrdTag_Amount AndAlso Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
        End If

        ' The grid price and amount pair follows the same rules as the main pair, again using the
        ' main quantity.
        If ColNumber = GrdTag_MainQty Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
        End If
        If ColNumber = GrdTag_GrdPrice Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
        End If
        ' A new list price is copied unchanged into the grid price, and the grid amount is rebuilt
        ' from it.
        If ColNumber = GrdTag_ListPriceMU Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
        End If
        ' The grid price is rebuilt from the list price on each discount edit, not from the
        ' previous grid price, so repeated edits do not compound; list 200 with a 10 percent
        ' discount gives 180. Because the test is Val > 0, a zero, negative or non-numeric
        ' discount leaves the list price as it is.
        If ColNumber = GrdTag_Discount Then
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value - CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value / 100))), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            End If
            ' The markup is applied to the grid price as it stands after the discount step. When
            ' there is no discount, that is the list price.
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value) > 0 Then
                ' Continuing the example, 180 with a 5 percent markup becomes 180 + 9 = 189.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value / 100))), 2)
            End If
            ' The grid amount is refreshed last so that it uses the final discounted and marked-up
            ' price.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
        End If

        ' Editing the markup runs the same discount-then-markup rebuild. The grid price therefore
        ' depends only on list price, discount and markup, whichever of those two columns was
        ' changed.
        If ColNumber = GrdTag_Markup Then
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value - CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value / 100))), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            End If
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value / 100))), 2)
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
        End If

        ' Editing the grid amount back-solves the grid price, and this is skipped when the main
        ' quantity is zero, as with the main amount; amount 189 over quantity 3 gives 63.
        If ColNumber = GrdTag_GrdAmount AndAlso Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
        End If
    End Sub

    Private Sub txtNumber_Load(sender As System.Object, e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtTab1MRP_Load(sender As System.Object, e As System.EventArgs) Handles txtMRP.Load

    End Sub

    Private Sub lblMrp1_Click(sender As System.Object, e As System.EventArgs) Handles lblMrp.Click

    End Sub

    Private Sub txtTab1SalePrice_Load(sender As System.Object, e As System.EventArgs) Handles txtSalePrice1.Load

    End Sub

    Private Sub lblMainPrice1_Click(sender As System.Object, e As System.EventArgs) Handles lblSalePrice1.Click

    End Sub

    Private Sub txtNarration_Load(sender As System.Object, e As System.EventArgs) Handles txtNarration.Load

    End Sub

    ''' <summary>
    ''' Escape returns before anything is read or written. Keys other than Escape and Enter only run
    ''' the column search and have no further effect.
    ''' </summary>
    Private Sub txtNarration_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.Text_KeyDown
        Dim i As Integer
        Dim tmpHotItemCol As Integer

        If e.KeyCode = Keys.Escape Then Exit Sub

        tmpHotItemCol = KpGridW1.Grid.CurrentCell.ColumnIndex


        ' Scans the current row to the right for the first visible cell. If none exists,
        ' tmpHotItemCol keeps the current column index.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                tmpHotItemCol = i
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            KpGridW1.Grid.CurrentCell.Value = txtNarration.TextBox1.Text
            txtNarration.Visible = False
            ' Marking the key handled and suppressing it keeps this Enter from also being
            ' processed as a normal keystroke, so the move below is the only navigation. The
            ' shared CompInfo.EnterKey_NotValid flag is also set.
            e.Handled = True
            e.SuppressKeyPress = True
            CompInfo.EnterKey_NotValid = True
            ' And binds tighter than Or, so this reads (current <> next visible And current <> 75)
            ' Or next visible > 75. The cell stays in the same row when a later visible column
            ' exists and the current column is not 75, or when the target is past 75; otherwise it
            ' jumps to column 0 of the next row. When no later column exists and the current
            ' column is past 75, the target is the current cell itself.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpHotItemCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpHotItemCol > 75 Then
                ' tmpHotItemCol is the next visible column, or the current one if none was found.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpHotItemCol)
                ' Focus is handed back to the grid after the narration box has been hidden, and
                ' likewise in the next-row branch.
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub
End Class
