' Handles numeric entry for the job card parameter grid. An overlaid number box takes the value,
' writes it into the current cell with quantity or currency formatting, and then moves focus
' onward. On Enter, the key handler also loads the item's master record into the shared fields
' tmpConFAU, tmpConFSU, tmpSubContype and tmpAltContype before the grid recalculates.
' GridCellEditCalculate2 compares those unit labels to derive alt and sub quantities, rescales the
' row to one main unit, and recomputes price or amount from the edited column, so it depends on
' the labels already being set.
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form

#Region " Grid's Column Tags details "
    '*******************************************************************
    'Grid's Column TAGS are sets here,
    ' To avoid searching for Column's Tag Property
    'Added On:6.10.2008()
    '*******************************************************************
    '******************************************************************
#End Region

    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim i1, ColnI As Integer

        ' Escape jumps straight to the end, so the typed value is not written and the number box
        ' is left as it is.
        If e.KeyCode = Keys.Escape Then
            GoTo AAA

        End If

        ' ColnI starts as the current column and becomes the first visible column to its right; i1
        ' keeps that same index for the move below. Example: current column 3, column 4 hidden,
        ' column 5 visible gives ColnI = 5 and i1 = 5. If nothing to the right is visible, ColnI
        ' stays equal to the current column, and the test further down treats that as the end of
        ' the row.
        ColnI = KpGridW1.Grid.CurrentCell.ColumnIndex  'Added on:7.10.2008()
        For i1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i1).Visible = True Then
                ColnI = i1
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then

            ' Val returns 0 for empty or non-numeric text, so such input is stored as "0.00"
            ' before formatting.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"

            ' Each test stands alone, and only the one matching the current column writes.
            ' Quantity columns use their configured decimal settings, while MRP, the sale prices,
            ' price and amount use 2 places. Any other column gets nothing written here.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)

            Dim tmpStr As String = ""
            Dim tmpBool As Boolean = False
            Dim tmpNum As Long = 0
            Dim udtItemDet As New GALRAZO.NewMasterService.udtMasterItem

            ' The conversion factors are refreshed from the item master on every Enter. The unit
            ' labels below are filled only while they are still Nothing, so the first load decides
            ' them.
            udtItemDet = GlobalConstant.C_NMS.LoadItemMaster(ItemCode, tmpStr, tmpBool, tmpNum, 9, Nothing, 0)
            tmpConFAU = udtItemDet.AltConFact
            tmpConFSU = udtItemDet.SubConFact
            ' subConType 0 to 3 picks which two unit names form the "numerator/denominator"
            ' sub-unit label. For example, 2 with sub unit PCS and main unit BOX gives "PCS/BOX".
            ' Any other value leaves the label Nothing.
            If tmpSubContype = Nothing Then
                If udtItemDet.subConType = 0 Then
                    tmpSubContype = udtItemDet.SubUnitName & "/" & udtItemDet.AltUnitName
                End If
                If udtItemDet.subConType = 1 Then
                    tmpSubContype = udtItemDet.AltUnitName & "/" & udtItemDet.SubUnitName
                End If
                If udtItemDet.subConType = 2 Then
                    tmpSubContype = udtItemDet.SubUnitName & "/" & udtItemDet.MainUnitName
                End If
                If udtItemDet.subConType = 3 Then
                    tmpSubContype = udtItemDet.MainUnitName & "/" & udtItemDet.SubUnitName
                End If
            End If

            ' AltConType 0 gives "Alt/Main" and 1 gives "Main/Alt". Other values leave the label
            ' unset.
            If tmpAltContype = Nothing Then
                If udtItemDet.AltConType = 0 Then
                    tmpAltContype = udtItemDet.AltUnitName & "/" & udtItemDet.MainUnitName
                End If
                If udtItemDet.AltConType = 1 Then
                    tmpAltContype = udtItemDet.MainUnitName & "/" & udtItemDet.AltUnitName
                End If
            End If

            ' The cell edit is worked through first and the whole grid is recalculated afterwards,
            ' so totals see the new value.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Marking the key handled and suppressing it stops the grid from also acting on this
            ' Enter.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            txtNumber.Visible = False

            RecalculateGrid()

            ' And binds tighter than Or, so this reads (current <> ColnI And current <> 75) Or
            ' ColnI > 75. Example: current 10 with ColnI 12 moves to column 12 in the same row.
            ' When no visible column lies to the right, ColnI equals the current column and the
            ' else branch moves on to Save or to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColnI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColnI > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i1)
                KpGridW1.Focus()
            Else
                ' On the last row focus goes to Save. Otherwise the next row's GrdTag_Param1
                ' becomes current, and that is the cell checked just below.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                End If
                ' CDbl needs numeric text in lblMainQty. Save gets focus only when the cell now
                ' current is empty and the label total equals MainQty.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                Else

                End If
            End If

        Else
        End If
AAA:

    End Sub


    ''' <summary>
    ''' Rebuilds the current row from three raw quantities using the shared unit labels and
    ''' ListPriceAppliedOn. It then derives amount from price or price from amount, depending on
    ''' ColNumber, which it reads but never changes.
    ''' </summary>
    Private Sub GridCellEditCalculate2(ByRef ColNumber As Integer, ByVal MainQtyValue As Double, ByVal Altqty As Double, ByVal Subqty As Double)
        ' The alt quantity is the ratio in the direction of the label. Example: MainQtyValue 4 and
        ' Altqty 12 give 3 when the label is AltUnit/MainUnit; otherwise they give 4/12. These are
        ' Double divisions, so a zero divisor yields Infinity or NaN instead of an exception.
        If ColNumber = GrdTag_MainQty Then
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(Altqty / MainQtyValue), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(MainQtyValue / Altqty), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If

            ' The sub quantity follows the same idea across three label shapes. Any unmatched
            ' label falls back to Subqty / MainQtyValue, the same as the first branch.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(Subqty / MainQtyValue), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                If tmpSubContype = AltUnit & "/" & SubUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(Altqty / Subqty), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    If tmpSubContype = MainUnit & "/" & SubUnit Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(MainQtyValue / Subqty), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(Subqty / MainQtyValue), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                End If
            End If
            ' Dividing the main quantity by itself stores 1 for any nonzero value, so the row ends
            ' up expressed per single main unit.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(MainQtyValue / MainQtyValue), GlobalConstant.ConfInventoryVij.QtyDecimal)
        End If

        ' Amount is first set to price times main quantity. The ListPriceAppliedOn branches then
        ' overwrite it and also set Amount. Cell values are Objects multiplied through late
        ' binding, so each must hold a number or numeric text.
        If ColNumber = GrdTag_MainQty Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

            ' 0, 1 and 2 price on the main, alt and sub quantity respectively. Example: price 50
            ' with AltQty 3 and setting 1 gives 150.00 in both amount cells. Any other setting
            ' keeps price times main quantity in GrdAmount and leaves Amount untouched.
            If ListPriceAppliedOn = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            End If

        End If

        ' Editing the price recomputes the amounts the same way, but without the unit rescaling
        ' done for the quantity column.
        If ColNumber = GrdTag_GrdPrice Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            If ListPriceAppliedOn = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            End If
        End If

        ' Editing the amount back-computes the price per main unit. Example: amount 150 over main
        ' quantity 4 gives 37.50.
        If ColNumber = GrdTag_GrdAmount Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If
    End Sub

End Class
