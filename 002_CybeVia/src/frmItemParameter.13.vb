' Handles numeric entry for a grid of item lots. When Enter is pressed in the floating number box,
' the typed value is formatted for the current column and written into the grid's current cell.
' Dependent columns are then recomputed, and focus moves to the next visible cell or to the start
' of the next row. Editing the main quantity derives the alternate and sub quantities through
' conversion factors and sets a proportional amount; editing the alternate quantity rederives the
' sub quantity; and parameter columns fill an empty amount with what remains. The form state used
' (conversion types and factors, MainAmount, MainQty, tmpItemAmount, Opnqty) is only read here.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' Escape falls through with no action, so the box stays visible and its text is left as
        ' typed.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            txtNumber.Visible = False
            ' Val returns 0 for empty or non-numeric text, so input such as "" or "abc" is written
            ' as zero rather than left blank.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"

            ' Each column gets its own format: quantities use the configured decimal places for
            ' their unit kind, while price and amount columns use two decimals. Only the branch
            ' matching the current column writes.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                ' Entering the first sale price seeds the second and third prices while they are
                ' still zero or empty. For example, 120.00 typed into SalePrice1 with SalePrice2
                ' blank sets SalePrice2 to 120.00, and nonzero prices are kept.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                End If
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ' Derived columns are recomputed only after the edited cell holds its formatted value,
            ' because the calculation reads that cell back. The whole grid is recalculated
            ' afterwards, so it sees the derived values.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Marking the key handled and suppressing it keeps this Enter from being processed
            ' again by the control.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            RecalculateGrid()

            Dim tmpColumnIndex As Integer
            Dim i As Integer
            tmpColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Scans rightward in the current row for the first visible cell. If there is none,
            ' tmpColumnIndex stays equal to the current column, which selects the next-row path
            ' below.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpColumnIndex = i
                    Exit For
                End If
            Next
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColumnIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpColumnIndex > 75) Then
                ' Cells(i) is the column that was found, because Exit For stopped the loop with i
                ' equal to tmpColumnIndex.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' When the quantity shown in lblMainQty equals Opnqty, entry stops here: the box
                ' is hidden, focus goes to the save button, and no cell in the next row is
                ' selected.
                If Val(lblMainQty.Text) = Opnqty Then
                    txtNumber.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                ElseIf KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                ElseIf KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch_Manual)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                End If
                KpGridW1.Focus()
            End If
            ' The box is hidden on every path that reaches this point; the early exit above hides
            ' it itself.
            txtNumber.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the same derivation rules as GridCellEditCalculate, but to the row at RowIndex
    ''' rather than the grid's current row, so a row can be recomputed without selecting it.
    ''' ColNumber is passed ByRef but is only read.
    ''' </summary>
    Private Sub GridCellEditCalculate2(ByRef ColNumber As Integer, ByVal RowIndex As Integer)
        If ColNumber = GrdTag_MainQty Then
            ' tmpAltContype decides whether the factor multiplies or divides. With tmpConFAU = 12
            ' and a main quantity of 2, AltQty is 24 when the type is AltUnit/MainUnit, and 2 / 12
            ' = 0.1667 before formatting otherwise.
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(tmpConFAU * KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value), ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value / tmpConFAU), ConfInventoryVij.AltQtyDecimal)
            End If
            ' Amount is the row's share of MainAmount at the average rate. For example, MainAmount
            ' 1000 over MainQty 10 gives 100 per unit, so a row quantity of 3 gets 300.00.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat((MainAmount / MainQty) * KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value, 2)
            ' SubQty follows one of four conversion types. The AltUnit/SubUnit branch and the
            ' fallback branch read AltQty, which is why AltQty is updated before this block.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_AltQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_AltQty).Value), ConfInventoryVij.SubUnitDecimal)
            End If
        End If
        ' A parameter edit fills Amount only when it is empty, using the remainder MainAmount
        ' minus tmpItemAmount, e.g. 1000 - 700 = 300.00. An existing amount is kept.
        If ColNumber = GrdTag_Param1 Or ColNumber = GrdTag_Param2 Or ColNumber = GrdTag_Param3 Or ColNumber = GrdTag_Param4 Or ColNumber = GrdTag_Param5 Then
            If KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Amount).Value = Nothing Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(MainAmount - tmpItemAmount, 2)
            End If
        End If
        ' Editing AltQty recomputes only SubQty; MainQty and Amount stay as they were. The
        ' SubUnit/MainUnit branch still derives from MainQty, so under that type an AltQty edit
        ' does not change the result.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_AltQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_AltQty).Value), ConfInventoryVij.SubUnitDecimal)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same rules as GridCellEditCalculate2, with every read and write aimed at the grid's
    ''' current row. The Enter handler calls this right after writing the edited cell.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        If ColNumber = GrdTag_MainQty Then
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU), ConfInventoryVij.AltQtyDecimal)
            End If
            ' Reads the main quantity just written by the Enter handler, so an amount typed
            ' earlier in this row is replaced whenever the main quantity changes.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat((MainAmount / MainQty) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), ConfInventoryVij.SubUnitDecimal)
            End If
        End If
        If ColNumber = GrdTag_Param1 Or ColNumber = GrdTag_Param2 Or ColNumber = GrdTag_Param3 Or ColNumber = GrdTag_Param4 Or ColNumber = GrdTag_Param5 Then
            ' Testing against Nothing keeps an amount that was already entered or derived for this
            ' row.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(MainAmount - tmpItemAmount, 2)
            End If
        End If
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), ConfInventoryVij.SubUnitDecimal)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the Load event of txtLotNarration with an empty body, so loading that control runs
    ''' no code from this class.
    ''' </summary>
    Private Sub txtLotNarration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLotNarration.Load

    End Sub
End Class
