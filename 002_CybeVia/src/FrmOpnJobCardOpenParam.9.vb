' Lets a date editor overlaid on the grid commit its text into the current cell when Enter is
' pressed. On commit, a row whose main-quantity cell is still empty is filled with default
' quantities, sale prices, MRP and date taken from form-level values, and then RecalculateGrid
' runs. Focus then moves to the next visible column in the row, or from column 85 to the first
' cell of the next row.
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form

    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim indx, aa, i As Integer

        ' aa ends as the first visible column to the right of the current one. If none is visible,
        ' it stays at the current column, which the navigation at the end uses to stop moving.
        aa = KpGridW1.Grid.CurrentCell.ColumnIndex
        indx = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        For i = indx To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                aa = i
                Exit For
            End If
        Next i

        If e.KeyCode = Keys.Return Then
            CompInfo.EnterKey_NotValid = True
            ' The editor's raw text is written into the cell before focus returns to the grid.
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            ' DoEvents lets pending messages from hiding the editor and refocusing the grid be
            ' handled before the row is filled in.
            Application.DoEvents()
            ' Defaults are applied only when the main-quantity cell is empty, so an already filled
            ' row keeps its quantities and prices.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Else
                    ' The quantity is the master quantity less the label's value, e.g. MainQty 10
                    ' and lblMainQty "4" give 6. A master quantity of 0 gives 0 whatever the label
                    ' shows. The alternate and sub quantities below follow the same pattern with
                    ' their own decimal settings.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                ' All three sale prices take the same master price, formatted to two decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")

            End If

            RecalculateGrid()

            ' Example: from column 85 with column 86 visible, aa is 86, so the cell moves there.
            ' With no visible column after 85, aa stays 85 and the last branch moves to the next
            ' row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> aa And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or aa > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(aa)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = aa And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                ' With no visible column to the right, the cursor stays where it is.
                Exit Sub
            Else
                ' On the last row the current cell is left unchanged, and only focus returns to
                ' the grid.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
    End Sub
End Class
