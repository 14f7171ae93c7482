' Handles the Enter key for two floating editors laid over the batch grid KpGridW1: txtName for
' text cells and txtNumber for numeric cells. Each handler writes the edited value into the
' current cell, moves focus to the next visible column, the next row or the save button, and then
' calls RecalculateGrid. When a name is entered on a row whose main quantity is still empty, the
' name handler first fills that row with defaults. The defaults come from form-level values
' (MainQty, Dated, tmpMasterSalePrice and the rest) and, for rows after the first, from the row
' above. Both handlers set the shared CompInfo.EnterKey_NotValid flag on Enter.
#Region "Imports"

Imports GALRAZO.MasterService
Imports GALRAZO.TransactionService

#End Region


Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commits the text typed in txtName to the current grid cell on Enter, seeds a new row with
    ''' defaults, and advances focus; every other key except Escape passes through untouched.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim i, fld As Integer
        Dim tmpStockList As udtStkBalance
        If e.KeyCode = Keys.Escape Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the grid or form from also acting on this Enter once the
            ' handler has done its own navigation.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True

            fld = KpGridW1.Grid.CurrentCell.ColumnIndex


            ' Finds the first visible column to the right of the current one in this row. If there
            ' is none, fld keeps the current column index and i finishes the loop equal to
            ' ColumnCount.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    fld = i : Exit For
                End If
            Next

            ' The typed name is stored before the defaults and stored again once they are in place,
            ' so it is never overwritten by the copy from the row above.
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

            ' An empty main quantity is how a row not yet filled is recognised; a row that already
            ' has one only gets its name cell updated and skips all the defaults below.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' Each default quantity is the form total less the number shown in the matching
                ' label, converted implicitly from the label text, e.g. MainQty 100 with
                ' lblMainQty showing 60 gives 40, formatted to the configured decimals for that
                ' unit.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DateWise).Value = Format(Dated, "dd-MM-yyyy")

                ' ExpiryDateType 0 gives a full day-month-year date and any other value a
                ' month-year date. Expiry is seeded from Dated, the same value used for the
                ' date-wise column.
                If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Dated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Dated, "MMM-yyyy")
                End If

                If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(ManufDated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(ManufDated, "MMM-yyyy")
                End If


                ' All three sale prices start from the single master sale price; each price is
                ' formatted to two decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterListPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = C_MS.MasterCode2Name(ManufactureCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)

                ' Every row after the first inherits prices, MRP, dates, narration, licence
                ' fields, manufacturer, supplier and the twenty description fields from the row
                ' above, overwriting the master defaults just written. ListPrice is not copied, so
                ' it keeps the master list price.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DateWise).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DateWise).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ExpDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narr).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Narr).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DrugLic1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DrugLic1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DrugLic2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DrugLic2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufactureName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc4).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc4).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc5).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc5).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc6).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc6).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc7).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc7).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc8).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc8).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc9).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc9).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc10).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc10).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc11).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc11).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc12).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc12).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc13).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc13).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc14).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc14).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc15).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc15).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc16).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc16).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc17).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc17).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc18).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc18).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc19).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc19).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc20).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc20).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                End If

                ' Discount and markup start at zero and the grid price starts at ListPrice, so the
                ' opening amount is list price times main quantity, e.g. 12.50 × 4 = 50.00.
                ' GrdAmount starts equal to Amount.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value

                KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

                ' Runs only after the row is fully seeded and the name is back in place, and
                ' receives the row index.
                AlreadyBatchInfo(KpGridW1.Grid.CurrentRow.Index)
            End If
            ' Recalculation runs on every Enter, whether or not defaults were written.
            RecalculateGrid()

            ' And binds tighter than Or, so this reads as (current column differs from fld and is
            ' not 85) or fld is past 85. Example: at column 10 with column 12 the next visible
            ' one, fld is 12 and focus moves to cell 12 of the same row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> fld And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or fld > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' With no visible column to the right, fld equals the current column, so the last
                ' row hands focus to cmdSave and any other row moves to column 0 of the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the name editor whenever it loses focus, so leaving with Escape or a click discards
    ''' the typed text without writing it to the grid.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub

    ''' <summary>
    ''' Commits the number typed in txtNumber to the current grid cell on Enter, applies the
    ''' column's formatting and recalculation, and advances focus the same way as the name editor.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim i, fld As Integer
        If e.KeyCode = Keys.Escape Then Exit Sub

        ' The next visible column is found for every key, including keys other than Enter, before
        ' the Enter check below.
        fld = KpGridW1.Grid.CurrentCell.ColumnIndex


        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                fld = i : Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' Text that Val reads as zero, such as a blank box, is replaced with 0.00, so the CDbl
            ' conversion in the currency branch receives a number.
            If Val(txtNumber.TextBox1.Text) = 0.0 Then txtNumber.TextBox1.Text = "0.00"

            ' The three quantity columns use their own configured decimal counts; every other
            ' column is treated as a currency value with two decimals.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If

            ' Recalculates the row for the column just edited, before the sale-price copy and
            ' before focus moves away from this column.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            e.Handled = True
            e.SuppressKeyPress = True
            CompInfo.EnterKey_NotValid = True

            'Execute Codes

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                ' Entering SalePrice1 overwrites SalePrice2 and SalePrice3 with the same value;
                ' editing SalePrice2 or SalePrice3 directly leaves the other prices alone.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
            End If


            ' Same navigation rule as the name editor, but with 75 as the column limit: focus
            ' moves to the next visible column to the right, or otherwise to column 0 of the next
            ' row or to cmdSave on the last row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> fld And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or fld > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If

            ' The editor is hidden only after focus has moved. The grid is recalculated last,
            ' after the cell value and any sale-price copies are in place.
            txtNumber.Visible = False
            RecalculateGrid()
        End If
    End Sub

End Class
