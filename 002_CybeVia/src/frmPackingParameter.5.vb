' Edits numeric cells of the packing parameter grid through the txtNumber overlay editor. Escape
' leaves at once, and other keys change nothing. On Enter, the typed value is formatted into the
' current cell according to its column and the grid is recalculated. The cursor then moves right
' to the next visible column, or down to the next row.
Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtNumber_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim I As Integer
        Dim DtTmpInt1 As Integer

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        ' DtTmpInt1 starts at the current column and becomes the first visible column to its
        ' right. If there is none, it stays at the current column. For example, from column 5 with
        ' 6 hidden and 7 visible, the target is 7.
        DtTmpInt1 = KpGridW1.Grid.CurrentCell.ColumnIndex
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                DtTmpInt1 = I
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' Val gives 0 for empty or non-numeric text, so such input is replaced with "0.00" and
            ' the CDbl calls below get a parseable string.
            If Val(txtNumber.TextBox1.Text) = 0.0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If

            ' Quantity columns use their configured decimal places, while the price-like columns
            ' below always use 2.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPrice Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            ' This runs after the new value is written, so the column-specific calculation sees
            ' the edited value.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Marking the key handled and suppressed stops the Enter key from being processed
            ' further after the edit.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            ' The cursor moves right when a later visible column exists and the current column is
            ' not 75, or when the target is past 75. From 75 with 76 visible, DtTmpInt1 is 76 >
            ' 75, so it moves right. From 75 with nothing visible to the right, it goes to the
            ' next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> DtTmpInt1 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or DtTmpInt1 > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(DtTmpInt1)
                KpGridW1.Focus()
            Else
                ' The next row is entered at the manual barcode column when that column is shown,
                ' otherwise at Param1.
                If KpGridW1.Grid.CurrentRow.Index + 1 >= KpGridW1.Grid.RowCount Then
                    ' The last row has no row below it, so the cursor stays where it is.
                ElseIf KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                End If
                KpGridW1.Focus()
            End If
            ' The editor is hidden before the grid-wide recalculation.
            txtNumber.Visible = False

            RecalculateGrid()
            Exit Sub
        End If

    End Sub
End Class
