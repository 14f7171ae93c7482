' Edits a purchase grid row through the overlaid txtName text box: on Enter the typed text is
' written into the grid's current cell and passed to SetBatchInfo. If that row has no main
' quantity yet, default quantities, dates, prices and supplier name are filled in, then the row is
' recalculated. Focus then moves to the next visible column in the same row, or down to the next
' row. On the last row it goes to the save button instead. Losing focus hides the text box, so it
' is only visible while a cell is being edited.
Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' Escape is deliberately a no-op; only Enter triggers any work.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            Dim I As Integer
            Dim OldColIndex As Integer

            ' Suppressing the key stops Enter from also reaching the form or grid, which would
            ' move the selection a second time.
            e.SuppressKeyPress = True : e.Handled = True
            EnterKey_NotValid = True
            OldColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    OldColIndex = I : Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            SetBatchInfo(KpGridW1.Grid.CurrentRow.Index, txtName.TextBox1.Text)
            ' Defaults are filled only when the row's main quantity cell is empty, so rows that
            ' already hold a quantity keep their values.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' Each quantity is the form's total less the value shown in the matching label,
                ' e.g. MainQty 10 and lblMainQty "4" give 6, formatted with the configured decimal
                ' places.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(AltQty - CDbl(lblAltQty.Text)), ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(SubQty - CDbl(lblSubQty.Text)), ConfInventoryVij.SubUnitDecimal)

                If KpGridW1.Grid.CurrentRow.Index > 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch Then
                    PickLastLineQty(KpGridW1.Grid.CurrentRow.Index)
                End If
                ' BatchManufactureFormat 0 writes the expiry and manufacture dates as
                ' day-month-year; any other value writes abbreviated month and year only.
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(ExpDated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(ExpDated, "MMM-yyyy")
                End If

                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Dated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Dated, "MMM-yyyy")
                End If
                ' Prices start from the master values, with discount and markup at zero and a zero
                ' amount until GridCellEditCalculate runs.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                ' On rows after the first, the previous row's prices, dates and supplier name
                ' overwrite the master defaults just written, so a new batch line inherits the
                ' line above.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ExpDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                End If
                ' Runs only after the defaults are in place, so the calculation sees a complete
                ' row.
                Call GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentRow.Index)
            End If
            ' RecalculateGrid runs on every Enter, whether or not defaults were filled.
            Call RecalculateGrid()
            ' Example: current column 3, column 4 hidden and column 5 visible gives OldColIndex 5.
            ' Because 3 differs from 5, the cell moves to column 5 in the same row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> OldColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or OldColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
            ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
            ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        ' Hiding the text box on focus loss means it only shows while a cell is being edited.
        txtName.Visible = False
    End Sub

End Class
