' Handles Enter in the two floating editors that sit over the batch grid: txtName for text cells
' and txtNumber for numeric cells. Each handler writes the editor's text into the current cell,
' runs RecalculateGrid and then moves to the next visible column. If there is none, it moves to
' the first cell of the next row, or focuses cmdSave on the last row. When a text entry lands on a
' row with no main quantity yet, txtName first fills that row with defaults: the remaining
' quantities, dates, master prices and names, and then the values of the row above. Escape returns
' without writing anything.
Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for each key in txtName, but only Enter does any work. The layout of the row it fills
    ''' depends on the GrdTag_* column indexes and on the per-unit decimal settings in
    ''' ConfInventoryVij.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim I As Integer
        Dim udtBalance As GALRAZO.MasterService.udtStkBalance
        Dim nPrevColIndex As Integer
        ' Escape writes nothing to the cell; txtName stays visible until txtName_Text_LostFocus
        ' hides it.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress and Handled keep this Enter from reaching the grid, so the grid
            ' does not move the cell a second time. EnterKey_NotValid is a form-level flag that is
            ' set on every Enter handled here.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' nPrevColIndex ends as the first visible column to the right of the current one, or
            ' stays at the current column when none exists. The navigation at the end of the
            ' handler compares against it. For example, from column 10 with 11 hidden and 12
            ' visible, it becomes 12.
            nPrevColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    nPrevColIndex = I
                    Exit For
                End If
            Next
            ' The typed text is written before the empty-row check and again after the defaults,
            ' so it stays in this cell whether or not defaults follow.
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

            ' Defaults are filled only when the row's main quantity cell is empty, so re-editing a
            ' row that already has a quantity keeps its other cells.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainQty).Value = Nothing Then
                ' Each default quantity is the form's total minus the number shown in the matching
                ' label. For example, a MainQty of 100 with lblMainQty showing 60 gives 40. CDbl
                ' fails if the label text is not numeric.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainQty).Value = KPQuantityFormat(CStr(Me.MainQty - CDbl(lblMainQty.Text)), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltQty).Value = KPQuantityFormat(CStr(Me.AltQty - CDbl(lblAltQty.Text)), ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubQty).Value = KPQuantityFormat(CStr(Me.SubQty - CDbl(lblSubQty.Text)), ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_DateWise).Value = Format(Dated, "dd-MM-yyyy")
                ' The expiry date is Dated plus ExpiryDays days, so 30 gives a date 30 days after
                ' Dated. Val turns a non-numeric ExpiryDays into 0, which gives Dated itself.
                ' ExpiryDateType 0 writes the full day-month-year; any other value writes only
                ' month and year.
                If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ExpDate).Value = Format(DateAdd("d", Val(ExpiryDays), Dated), "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ExpDate).Value = Format(DateAdd("d", Val(ExpiryDays), Dated), "MMM-yyyy")
                End If
                ' ManufDated is written as-is, with the same choice of a full date for type 0 or
                ' month-year otherwise.
                If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ManufDate).Value = Format(ManufDated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ManufDate).Value = Format(ManufDated, "MMM-yyyy")
                End If

                ' All three sale price columns start from the same master sale price. List price
                ' and MRP come from their own master values, each formatted with 2 decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterListPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                ' Manufacturer and supplier cells are filled from MasterCode2Name of the form's
                ' codes. For any row after the first, the block below replaces them.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ManufactureName).Value = C_MS.MasterCode2Name(Me.ManufactureCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SupplierName).Value = C_MS.MasterCode2Name(Me.SupplierCode)
                ' On every row but the first, the row above overrides the prices, dates,
                ' narration, licence, name and all twenty description cells set so far. The first
                ' row therefore keeps the master values and later rows repeat the previous batch.
                ' Quantities are not copied and keep the remaining amounts.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SalePrice1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_SalePrice1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_SalePrice2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_SalePrice3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ListPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_ListPrice).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_MRP).Value

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_DateWise).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_DateWise).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ManufDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_ManufDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ExpDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_ExpDate).Value

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Narr).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Narr).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_DrugLic1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_DrugLic1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_DrugLic2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_DrugLic2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ManufactureName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_ManufactureName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_SupplierName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc4).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc4).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc5).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc5).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc6).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc6).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc7).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc7).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc8).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc8).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc9).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc9).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc10).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc10).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc11).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc11).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc12).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc12).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc13).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc13).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc14).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc14).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc15).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc15).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc16).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc16).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc17).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc17).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc18).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc18).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc19).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc19).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Desc20).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_Desc20).Value


                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ManufactureName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_ManufactureName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Me.GrdTag_SupplierName).Value

                End If

                ' Discount and markup are reset to zero, and the working price GrdTag_GrdPrice
                ' starts from the list price, which may have just been copied from the row above.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Discount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Markup).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_ListPrice).Value
                ' PurPriceAppON picks the quantity the price applies to: 0 for main, 1 for
                ' alternate and 2 for sub unit. For example, a list price of 12.50 and a main
                ' quantity of 4 give 50.00 when it is 0. Any other value leaves Amount as it was.
                ' The cell values are formatted strings multiplied through late binding.
                If PurPriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Amount).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_MainQty).Value), 2)
                ElseIf PurPriceAppON = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Amount).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_AltQty).Value), 2)
                ElseIf PurPriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Amount).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_SubQty).Value), 2)
                End If

                ' GrdAmount starts equal to Amount, since no discount or markup has been applied
                ' yet.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_GrdAmount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Me.GrdTag_Amount).Value

                KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

                ' AlreadyBatchInfo receives the row index only after all defaults are in place,
                ' and runs before column 1 is checked.
                AlreadyBatchInfo(KpGridW1.Grid.CurrentRow.Index)

                ' An empty column 1 returns at once, so InsertGridChanges, RecalculateGrid and the
                ' cell navigation below are all skipped, and the current cell stays where it is.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "" Then
                    Exit Sub
                End If

                Call InsertGridChanges()

            End If
            ' RecalculateGrid runs on every Enter that reaches this point, whether or not defaults
            ' were filled, and it runs before the current cell moves.
            Call RecalculateGrid()
            ' The handler moves right when a later visible column was found and the current column
            ' is not 85, or when that column lies beyond 85. Otherwise the entry ends the row: it
            ' goes to column 0 of the next row, or to cmdSave on the last row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> nPrevColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or nPrevColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nPrevColIndex)
                KpGridW1.Focus()

            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If

            ' This runs after the move. If the row now current has an empty first cell and all
            ' three labels already equal the form's totals, focus goes to cmdSave instead of the
            ' grid. CDbl fails here too on non-numeric label text.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = CDbl(MainQty) And CDbl(lblAltQty.Text) = CDbl(AltQty) And CDbl(lblSubQty.Text) = CDbl(SubQty) Then
                cmdSave.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' txtName is only shown while a cell is being edited; leaving it hides it without writing its
    ''' text to the cell.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub

    ''' <summary>
    ''' The numeric editor follows the same steps as txtName, but writes a formatted number and lets
    ''' GridCellEditCalculate react to the edited column.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim nPrevColIndex As Integer
        Dim I As Integer
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        ' The next visible column is found for any key, before the Enter check, and is used only
        ' when Enter is pressed.
        nPrevColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                nPrevColIndex = I
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' Text that Val reads as zero, such as an empty box or letters, becomes "0.00", so
            ' that CDbl in the currency branch has a number to convert.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If

            ' Each quantity column is rounded with its own decimal setting, and every other column
            ' is treated as currency with 2 decimals. For example, 5 in the main quantity column
            ' uses QtyDecimal, while 5 in a price column becomes 5.00.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            ' GridCellEditCalculate is given the edited column after the new value is in the cell,
            ' before any navigation changes the current cell.
            Call GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            ' Entering sale price 1 also fills sale prices 2 and 3, but only where they read as
            ' zero, so prices already typed there are kept. For example, typing 20 with SalePrice2
            ' at 0 and SalePrice3 at 18 sets only SalePrice2 to 20.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                End If

                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                End If
            End If
            ' This follows the same rule as in txtName, with 75 as the limit: move right when a
            ' later visible column exists, otherwise go to the first cell of the next row, or to
            ' Save on the last row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> nPrevColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or nPrevColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nPrevColIndex)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If

            ' Unlike txtName, this handler hides its editor itself. RecalculateGrid runs here
            ' after the current cell has already moved.
            txtNumber.Visible = False
            Call RecalculateGrid()

        End If
    End Sub

End Class
