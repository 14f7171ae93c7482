' Handles keystrokes for two editors laid over the batch grid KpGridW1: txtName for text cells and
' txtNumber for numeric cells. On Enter, each handler writes the editor's value into the current
' cell and runs GridCellEditCalculate and RecalculateGrid. It then moves the caret to the next
' visible column in the row, to column 0 of the next row, or to cmdSave. When text is entered on a
' row whose main quantity is empty, the row is first seeded with the remaining quantities, dates,
' prices, names and StartingNumber, and rows after the first also copy values from the row above.
' Both handlers share form state: MainQty, AltQty and SubQty, the three total labels,
' StartingNumber, structureName_Code and EnterKey_NotValid.
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' Escape falls through with no action, so the cell is not written; only Enter does any
        ' work.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps the Enter from being handled further as a keystroke,
            ' because the navigation is done by hand below.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim CtrlCnt As Integer
            Dim StkBalance As GALRAZO.MasterService.udtStkBalance
            Dim TempCol1 As Integer
            ' TempCol1 starts as the current column and changes only when a later visible column
            ' is found, so TempCol1 differing from the current column means a next column exists.
            ' After the loop, CtrlCnt holds that column, or ColumnCount when none exists. Example:
            ' with 10 columns, current column 7, column 8 hidden and column 9 visible, TempCol1
            ' and CtrlCnt are both 9. With current column 9, the loop is skipped and CtrlCnt is
            ' 10.
            TempCol1 = KpGridW1.Grid.CurrentCell.ColumnIndex
            For CtrlCnt = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CtrlCnt).Visible = True Then
                    TempCol1 = CtrlCnt
                    Exit For
                End If
            Next

            ' The typed text is stored first, so it stays in the current cell unless that cell is
            ' one of the columns overwritten below.
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            ' An empty main quantity marks a row not yet set up, so the defaults are filled once
            ' per row and a row that already has a quantity keeps its values.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' Each quantity defaults to what remains: the target minus the label's text,
                ' converted implicitly to a number. Example: MainQty 100 and lblMainQty "60" give
                ' 40, formatted to QtyDecimal places.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DateWise).Value = Format(Dated, "dd-MM-yyyy")
                ' ExpiryDateType 0 gives a dd-MM-yyyy date and any other value gives MMM-yyyy. The
                ' expiry cell is seeded from Dated, the same value as DateWise.
                If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Dated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Dated, "MMM-yyyy")
                End If
                ' The manufacture date follows the same rule, using ManufactureDateType and
                ' ManufDated.
                If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(ManufDated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(ManufDated, "MMM-yyyy")
                End If
                ' All three sale prices start from the same master price, formatted to 2 decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                ' The cells hold names, which are resolved from the stored codes through
                ' C_MS.MasterCode2Name.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = C_MS.MasterCode2Name(ManufactureCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = StartingNumber
                ' For rows after the first, the sale prices reset to zero. MRP, the dates,
                ' DrugLic1 and DrugLic2, the names and Desc1 to Desc20 are then copied from the
                ' row directly above, overriding the master defaults just set. Row 0 keeps the
                ' master values.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    ' These zero prices are the case that the numeric editor later fills from
                    ' SalePrice1.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(0, 2)

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DateWise).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DateWise).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ExpDate).Value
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

                ' Both calls run only after seeding, so they see the filled defaults. Rows that
                ' were already set up skip both.
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                AlreadyBatchInfo(KpGridW1.Grid.CurrentRow.Index)
            End If
            'end of if statement
            RecalculateGrid()
            ' And binds tighter than Or here. The jump to CtrlCnt happens when a later visible
            ' column exists and the current column is not 85, or when TempCol1 is past 85 and a later
            ' visible column exists. Otherwise the caret wraps to the next row or to Save.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> TempCol1) And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or (TempCol1 > 85 And CtrlCnt < KpGridW1.Grid.ColumnCount) Then
                ' CtrlCnt is the next visible column found by the scan.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CtrlCnt)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                ' Wraps to column 0 of the next row. The checks below then read that new row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

                ' If the next row is empty and all three labels equal MainQty, AltQty and SubQty,
                ' nothing is left to split, so focus goes to Save instead of starting another row.
                If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing) And (lblMainQty.Text = MainQty) And (lblAltQty.Text = AltQty) And (lblSubQty.Text = SubQty) Then
                    cmdSave.Focus()
                Else
                    ' A new number is generated from StartingNumber only when structureName_Code
                    ' is positive. Otherwise the row keeps the current StartingNumber when it is
                    ' seeded.
                    If structureName_Code > 0 Then AutoGeneratenumber(structureName_Code, StartingNumber)
                    KpGridW1.Focus()
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Hides the editor whenever focus leaves it, whether or not Enter was pressed.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub

    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' Escape does nothing. Every other key, not only Enter, runs the column scan below, but
        ' only Enter writes the value.
        If e.KeyCode = Keys.Escape Then
        Else
            Dim CtrlCnt As Integer
            Dim TempCol1 As Integer

            ' Same scan as in the text editor: after it, CtrlCnt is the next visible column, or
            ' ColumnCount when there is none.
            TempCol1 = KpGridW1.Grid.CurrentCell.ColumnIndex
            For CtrlCnt = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CtrlCnt).Visible = True Then
                    TempCol1 = CtrlCnt
                    Exit For
                End If
            Next
            If e.KeyCode = Keys.Enter Then
                ' Val returns 0 for blank or non-numeric text, so such input is stored as zero.
                ' Example: "abc" becomes "0.00".
                If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
                ' The three quantity columns use their own decimal settings, and every other
                ' column is formatted as money with 2 decimals.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                    KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                    KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                    KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                End If
                ' The edit is calculated and the grid totals refreshed before the caret moves.
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                RecalculateGrid()
                e.Handled = True
                e.SuppressKeyPress = True
                EnterKey_NotValid = True
                ' Entering SalePrice1 fills SalePrice2 and SalePrice3 only where they are zero or
                ' blank. Example: SalePrice1 120.00, SalePrice2 blank and SalePrice3 95.00 give
                ' SalePrice2 120.00, while SalePrice3 stays 95.00.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                    If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                    If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                End If

                ' And binds tighter than Or. The caret jumps to CtrlCnt when a later visible
                ' column exists and the current column is not 75, or whenever TempCol1 is past 75.
                ' The threshold here is 75, while the text editor uses 85.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> TempCol1) And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or (TempCol1 > 75) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CtrlCnt)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Unlike the text editor, no empty-row or quantity check is made here. A new
                    ' number is generated whenever structureName_Code is positive.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    If structureName_Code > 0 Then AutoGeneratenumber(structureName_Code, StartingNumber)
                    KpGridW1.Focus()
                End If
                ' The editor is hidden only after the move, and the grid is recalculated a second
                ' time with the caret at its new cell.
                txtNumber.Visible = False
                RecalculateGrid()
            End If
        End If
    End Sub
End Class
