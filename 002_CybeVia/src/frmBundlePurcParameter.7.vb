' Handles the Enter key in the batch-name editor over the purchase-bundle grid. It writes the
' typed text into the current cell and passes it to SetBatchInfo. If the row's main-quantity cell
' is still empty, it first fills the row with remaining quantities, dates, prices and supplier,
' taking most of them from the row above when there is one. It then recalculates the grid and
' moves to the next visible column, to the next row's first entry column, or to the save button on
' the last row. It relies on form-level totals, dates, master prices and SupplierCode being set
' beforehand.
Imports BarcodeLib
Imports GALRAZO.frmShowProgram
Imports System.Data.OleDb
Partial Public Class frmBundlePurcParameter
    Inherits System.Windows.Forms.Form

#Region "Global Variable"

#End Region


    Private Sub txtName_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Escape returns at once, leaving the editor visible and the cell unchanged.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            ' Stops the Enter key from reaching the grid, so the grid's own Enter handling does
            ' not move the cell as well.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            txtName.Visible = False
            Dim i As Integer
            Dim OldCol As Integer = 0

            ' OldCol starts at the current column and is moved to the first visible cell to its
            ' right. For example, from column 3 with column 4 hidden and column 5 visible, OldCol
            ' becomes 5. If no visible column follows, OldCol stays equal to the current column,
            ' and the row-change branch below is taken.
            OldCol = KpGridW1.Grid.CurrentCell.ColumnIndex


            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    OldCol = i
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            SetBatchInfo(KpGridW1.Grid.CurrentRow.Index, txtName.TextBox1.Text)
            ' Only a row whose main-quantity cell is still empty gets default values, so
            ' re-entering a batch on a filled row keeps its figures.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                ' Each quantity is the total still left to assign. For example, MainQty 10 with
                ' lblMainQty showing "4" gives "6", formatted with QtyDecimal. The label text must
                ' parse as a number, or CDbl throws.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(AltQty - CDbl(lblAltQty.Text)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(SubQty - CDbl(lblSubQty.Text)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' When BatchManufactureFormat equals PriceFormat, dates are shown as
                ' day-month-year; otherwise they are shown as month-year.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = GALRAZO.MasterService.enmPriceFormat.PriceFormat Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(ExpDated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(ExpDated, "MMM-yyyy")
                End If

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = GALRAZO.MasterService.enmPriceFormat.PriceFormat Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Dated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Dated, "MMM-yyyy")
                End If

                ' All three sale-price columns start from the same master sale price, shown with
                ' two decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                ' Discount and markup start at zero, so the grid price equals the list price and
                ' the amount stays 0 until recalculation.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)


                ' Every row after the first replaces the master sale prices, MRP, dates and
                ' supplier with the row above's values. List price, discount, markup and grid
                ' price keep their master defaults.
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

                ' Runs only for a newly filled row, using the column that was edited.
                ' RecalculateGrid below runs in both cases.
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            End If

            RecalculateGrid()

            ' Moves right on the same row when a later visible column was found.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> OldCol) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or OldCol > 85) Then


                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(OldCol)
                KpGridW1.Focus()

            Else
                ' On the last row, focus goes to the save button instead of a next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then

                    cmdSave.Focus()

                Else
                    ' On the next row, the cell is the first visible column among batch,
                    ' manufacture date and expiry date, falling back to Param1. Only the Param1
                    ' branch refocuses the grid.
                    If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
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

            End If

        End If

    End Sub


End Class
