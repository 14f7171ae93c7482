' Handles the Enter key in the txtParaOpen overlay editor over the KpGridW1 grid. The handler
' writes the typed text into the current cell, then fills a row that has no main quantity yet with
' default prices, quantities, MRP, date, supplier and lot number, copying some of these from the
' row above. It then recalculates the grid and applies the parameter price list for the row's five
' parameter cells. Finally it moves the current cell to the next visible column, or to the next
' row, or hands focus to the save button on the last row.
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        Dim i, CurrCol As Integer
        ' Escape returns at once, so the overlay stays visible and the cell keeps its old value.
        ' Keys other than Enter also fall through without doing anything.
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            ' The flag is set before the cell write and the focus changes below, so it already
            ' holds True while they run.
            EnterKey_NotValid = True
            CurrCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' This finds the first visible cell to the right in the current row. If there is none,
            ' CurrCol keeps the current column index, and the check near the end then sends the
            ' cursor down a row.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    CurrCol = i
                    Exit For
                End If
            Next
            txtParaOpen.Visible = False
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
            ' Defaults are written only while the row's main quantity is still empty. Rows that
            ' already have a quantity go straight to recalculation.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible Then

                End If
                If Vchtype = 3 Then

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)

                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)


                End If

                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Else
                    ' The label text is converted implicitly to a number for the subtraction. For
                    ' example, MainQty 10 with a label of "4" gives 6.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)

                End If

                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)

                End If

                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                End If

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)

                ' The voucher number is used as the lot number only when the cell is empty, so a
                ' lot already entered is kept.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo
                End If
                ' From the second row onward, these four lines overwrite the MRP, date, supplier
                ' and grid price just set with the values from the row above. For that to happen,
                ' they must stay after the default assignments.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value

                ' The main-quantity column is passed so the cell-edit calculation runs against the
                ' quantity just filled in.
                GridCellEditCalculate(GrdTag_MainQty)
            End If
            RecalculateGrid()
            ' The current column is read again after this call when choosing where the cursor goes
            ' next.
            ConfigSettingParameterPriceList(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, PartyCode, ItemCode, Dated, KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' In VB, And binds tighter than Or. The cursor moves right when the column differs
            ' from CurrCol and is not 85, or whenever CurrCol is above 85. For example, at column
            ' 4 with column 6 as the next visible column, CurrCol is 6 and the cursor moves there.
            ' With no visible column to the right, CurrCol stays 4 and the Else branch runs.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurrCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurrCol > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrCol)
                KpGridW1.Focus()
            Else
                ' On the last row there is no row below, so focus goes to the save button instead.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' The first visible column of the current row is used as the target column in
                    ' the next row.
                    For i = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            CurrCol = i
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(CurrCol)
                    KpGridW1.Focus()
                End If
            End If

        End If
    End Sub


End Class
