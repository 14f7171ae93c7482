' Handles the pop-up name editor that sits over the grid. On Enter it writes the typed text into
' the current cell and, for a row with an empty main-quantity cell, fills in default quantities,
' prices and supplier before recalculating. It then moves to the next visible column, to the next
' row's Param1 cell, or to the save button after the last row. It relies on form state set
' elsewhere: the MainQty/AltQty/SubQty totals, the quantity labels, the tmpMaster prices and
' SupplierCode. Losing focus hides the editor.
Imports GALRAZO.MasterService
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim I As Integer
        Dim udtStkBalance As udtStkBalance

        ' Escape leaves the grid and the editor untouched.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            Dim StartIndex As Integer
            Dim LastIndex As Integer
            ' The keystroke is consumed so the editor does not also act on Enter, and the shared
            ' EnterKey_NotValid flag is set on every Enter.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' StartIndex stays equal to the current column unless a later visible column is found.
            ' For example, from column 3 with column 4 hidden and column 5 visible, StartIndex
            ' becomes 5.
            StartIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    StartIndex = I
                    GoTo LastNext
                End If
            Next
LastNext:

            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            ' Only a row whose main-quantity cell holds no value gets defaults, so editing an
            ' existing row keeps its figures.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If Me.MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
                Else
                    ' The default is the quantity still unallocated. For example, MainQty 10 with
                    ' lblMainQty showing 4 gives 6. CDbl throws if the label text is not numeric.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(Me.MainQty - CDbl(lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                End If

                If Me.AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(Me.AltQty - CDbl(lblAltQty.Text), ConfInventoryVij.AltQtyDecimal)
                End If

                If Me.SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(Me.SubQty - CDbl(lblSubQty.Text), ConfInventoryVij.SubUnitDecimal)
                End If

                ' Master prices seed the row, and a zero amount is written, so later calculations
                ' have numbers to work with.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)

                ' From the second row on, prices, MRP and supplier are copied from the row above,
                ' overriding the master defaults. Quantities and amount are not copied.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                End If

                ' GridCellEditCalculate runs only for newly seeded rows, while RecalculateGrid
                ' runs on every Enter.
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            End If
            RecalculateGrid()

            ' This reads as column <> StartIndex And (column <> 85 Or StartIndex > 85), so the
            ' move stays in the row only when a later visible column was found.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> StartIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or StartIndex > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' On the last row there is no next row, so focus passes to the save button
                ' instead.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                ' Moving down always lands on the Param1 column of the next row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hiding the editor on focus loss keeps it from staying over the grid after the user clicks
    ''' elsewhere.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub
End Class
