' Handles Enter in the txtParaOpen box that edits a cell of the KpGridW1 grid. The typed text is
' stored in the current cell, and a row not yet filled is seeded with master prices, remaining
' quantities, date, supplier and lot. The grid is then recalculated and the row's five parameter
' cells are passed to ConfigSettingParameterPriceList. Focus then moves to the next visible
' column, to the first visible column of the next row, or to the Save button on the last row.
' Escape is accepted but does nothing.
Partial Public Class frmBundleSaleParameter
    Inherits Form

    Private Sub txtParaOpen_Text_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the text box from acting on Enter itself; all navigation
            ' below is done by hand.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim curCol, nextCol, totCol As Integer
            curCol = KpGridW1.Grid.CurrentCell.ColumnIndex

            ' Scans right from the next column for the first visible cell. If one is found, curCol
            ' and nextCol both hold it; otherwise nextCol ends at totCol + 1 and curCol stays on
            ' the current column. E.g. at column 5, with 6 hidden and 7 visible, both become 7.
            nextCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            totCol = KpGridW1.Grid.ColumnCount - 1
            For nextCol = nextCol To totCol
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextCol).Visible = True Then curCol = nextCol : Exit For
            Next
            ' The box's text is committed to the current cell whether or not the row is new.
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            ' An empty MainQty cell marks a row not yet filled. Defaults are seeded only then, so
            ' editing a filled row leaves its prices and quantities alone.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                ' Both voucher-type branches start pricing from the master sale price, with zero
                ' discount, markup and amount.
                If Vchtype = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0)
                End If

                ' Each quantity is what remains of MainQty, AltQty or SubQty after the number
                ' shown in the matching label, formatted to its configured decimals. E.g. MainQty
                ' 10 with lblMainQty showing 4 gives 6.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat((AltQty - lblAltQty.Text), ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat((SubQty - lblSubQty.Text), ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp)

                ' Stamps the row with the voucher date, the supplier name looked up from
                ' SupplierCode, and VchNo as lot number.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo

                ' From the second row on, MRP, date, supplier and grid price are copied from the
                ' row above, replacing the values just set; only row 0 keeps the master MRP and
                ' price.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value

                ' Recomputes the row as if MainQty had just been edited, so the amount follows the
                ' seeded quantity.
                Call GridCellEditCalculate(GrdTag_MainQty)
            End If
            ' Runs on every Enter, new row or not, so totals reflect the text just stored.
            RecalculateGrid()

            ' Called after the recalculation, so it receives the row's current parameter values
            ' along with the party, item, date and column.
            ConfigSettingParameterPriceList(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, PartyCode, ItemCode, Dated, KpGridW1.Grid.CurrentCell.ColumnIndex)

            ' And binds tighter than Or, so this reads (column moved and column is not 85) or
            ' (curCol is past 85 and a visible column lies to the right). If it holds, focus stays
            ' on this row at nextCol; otherwise it wraps to the next row or to Save.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> curCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or curCol > 85 And nextCol <= totCol Then
                ' When this branch is taken, nextCol is the visible column where the rightward
                ' scan stopped.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextCol)
                KpGridW1.Focus()
            Else
                ' On the last row there is no row to wrap to, so focus leaves the grid for the
                ' Save button.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Takes the first visible column, judged on the current row's cells, as the
                    ' entry column for the next row. If none is visible, curCol keeps its earlier
                    ' value.
                    For nextCol = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextCol).Visible = True Then
                            curCol = nextCol
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(curCol)
                    KpGridW1.Focus()
                End If
            End If

        End If

    End Sub

End Class
