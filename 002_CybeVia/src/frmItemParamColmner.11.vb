' Two overlaid text editors put typed values into the item grid KpGridW1 and move the cursor on.
' When Enter is pressed, each editor writes its text into the current cell and fills defaults for
' a row that is still empty. For rows after the first, it copies some values from the row above.
' It then recalculates the grid and chooses the next stop: the next visible column, the save
' button once the lblMainQty figure equals Opnqty, or a starting column on the next row. Losing
' focus hides the editor, so it is only shown while a cell is being edited.
Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' Escape returns without writing anything, so the cell keeps its old value and the editor
        ' stays until it loses focus.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops Enter from also reaching the textbox or the grid's own
            ' Enter handling. The shared CompInfo flag is set before any cell moves below.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            ' Looks for the first visible cell to the right on the current row. If none is found,
            ' Currentcell stays equal to the current column index and i ends at ColumnCount. For
            ' example, if the cursor is in column 5, column 6 is hidden and column 7 is visible,
            ' then Currentcell and i both become 7.
            Dim Currentcell As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            For i = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    Currentcell = i
                    Exit For
                End If
            Next

            ' The typed text is stored before any defaults are filled in. Defaults only touch the
            ' fixed GrdTag columns.
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

            ' An empty MainQty cell marks a row that has not been filled yet. Only such a row gets
            ' defaults, so editing an existing row later leaves its quantities and prices alone.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' Each default quantity is the form total minus the matching label value, rounded
                ' to that unit's decimals. For example, MainQty 100 with lblMainQty showing 60
                ' gives 40 for this row. The label text goes into the subtraction as it stands.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(Me.MainQty - Me.lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(Me.AltQty - Me.lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(Me.SubQty - Me.lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' A BatchManufactureFormat of 0 stores full day-month-year dates. Any other value
                ' stores only a short month name and the year. The same switch drives the
                ' manufacture date below.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Me.ExpDated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Me.ExpDated, "MMM-yyyy")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Me.Dated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Me.Dated, "MMM-yyyy")
                End If

                ' All three sale price columns start from the single master sale price, shown with
                ' two decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(Me.SupplierCode)
                ' From the second row on, prices, MRP, both dates and supplier are replaced with
                ' the row above's values. The master defaults written just before therefore only
                ' remain on row 0. Quantities are not copied.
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

                ' Recalculation for the quantity column runs only in the new-row case in this
                ' handler.
                GridCellEditCalculate(GrdTag_MainQty)
            End If

            RecalculateGrid()
            ' The cursor jumps to column i if the search above found a visible column, unless the
            ' cursor now sits in column 99. It also jumps when the found column is above 99. After
            ' the jump focus goes back to the grid and the handler stops.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> Currentcell And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 99) Or Currentcell > 99 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Me.KpGridW1.Focus()
                Exit Sub
            End If
            ' Both sides are formatted to two decimals before comparing, so tiny floating
            ' differences do not stop the move to Save.
            If GlobalConstant.KPCurrencyFormat(Me.lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Me.Opnqty, 2) Then
                Me.cmdSave.Focus()
                Exit Sub
            End If

            ' Otherwise the cursor moves to the next row, landing on the first visible column in
            ' this order: BCN_Manual, Batch, ManufDate, ExpDate, Param1_1, then Param1 by default.
            ' This needs a row below the current one.
            If Me.KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
            ElseIf Me.KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
            ElseIf Me.KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
            ElseIf Me.KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
            ElseIf Me.KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1_1)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
            End If

            'Param1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And GlobalConstant.KPCurrencyFormat(Me.lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Me.Opnqty, 2) Then
                ' CurrentRow is now the row just entered. If its Param1 cell, or else its Param1_1
                ' cell, is empty and the totals match, the number editor is hidden and Save gets
                ' focus.
                txtNumber.Visible = False
                Me.cmdSave.Focus()
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1_1).Value = Nothing And GlobalConstant.KPCurrencyFormat(Me.lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Me.Opnqty, 2) Then
                txtNumber.Visible = False
                Me.cmdSave.Focus()
            Else

            End If
        Else

        End If
    End Sub

    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        ' Hiding on focus loss means an editor never stays open over a cell the user has left.
        txtName.Visible = False
    End Sub
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            Dim Currentcell As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            For i = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    Currentcell = i
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            ' A BCN is generated from tmpPrefix and tmpLength only when the BCN cell is both empty
            ' and visible.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(Me.tmpPrefix, Me.tmpLength)
            End If
            ' Here an empty SalePrice1 cell, not MainQty, marks the row as not yet filled.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    AutugenrateBCN(Me.tmpPrefix, Me.tmpLength)
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(Me.SupplierCode)
                ' New rows from this editor get the literal "Opn." in both the lot number and
                ' tracking number columns.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."
                ' MRP and supplier are taken from the row above when there is one. Sale prices are
                ' written afterwards from the master price, so they are never copied here.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
            End If
            ' The previous-row copy and the row total run for every Enter, not just for new rows.
            ' currentrowtaotal is read right after these calls.
            PrevCopyData(KpGridW1.Grid.CurrentRow.Index)
            GridRowTotal(KpGridW1.Grid.CurrentRow.Index)

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' Quantity is filled from currentrowtaotal only when still empty, so a quantity
                ' the user typed is kept.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(Me.currentrowtaotal, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            Dim tmpamount As Double = 0
            ' The row amount is a share of MainAmount in proportion to its quantity against
            ' Opnqty. For example, MainAmount 1000, Opnqty 50 and currentrowtaotal 10 give 200.
            tmpamount = (Me.MainAmount / Me.Opnqty) * Me.currentrowtaotal
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(tmpamount, 2)

            ' Unlike the name editor, this handler always reruns the quantity calculation and the
            ' grid recalculation before moving the cursor.
            GridCellEditCalculate(GrdTag_MainQty)
            RecalculateGrid()
            ' Same cursor rule as the name editor: jump to the found visible column i unless the
            ' current column is 99, or when the found column is above 99.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> Currentcell And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 99) Or Currentcell > 99 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Me.KpGridW1.Focus()
                Exit Sub
            End If
            ' Matching totals at two decimals end entry and move focus to Save.
            If GlobalConstant.KPCurrencyFormat(Me.lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Me.Opnqty, 2) Then
                Me.cmdSave.Focus()
                Exit Sub
            End If

            ' Picks the first visible column on the next row, using the same order as the name
            ' editor's Enter handling.
            If Me.KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
            ElseIf Me.KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
            ElseIf Me.KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
            ElseIf Me.KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
            ElseIf Me.KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1_1)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
            End If

            'Param1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And GlobalConstant.KPCurrencyFormat(Me.lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Me.Opnqty, 2) Then
                ' If the new row's Param1 or Param1_1 cell is empty while the totals match, the
                ' number editor is hidden and Save gets focus.
                txtNumber.Visible = False
                Me.cmdSave.Focus()
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1_1).Value = Nothing And GlobalConstant.KPCurrencyFormat(Me.lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Me.Opnqty, 2) Then
                txtNumber.Visible = False
                Me.cmdSave.Focus()
            Else

            End If
        Else

        End If
    End Sub

    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        ' Hides this editor as soon as it loses focus, just like the name editor.
        txtParaOpen.Visible = False
    End Sub
End Class
