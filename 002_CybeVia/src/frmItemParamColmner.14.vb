' Handles keys for txtLotNarration, an editor laid over the current cell of the KpGridW1 grid, and
' hides that editor when it loses focus. On Enter, the typed text is written into the current
' cell. If the row's main quantity cell is still empty, it is filled with the remaining quantities
' and the master prices, and then RecalculateGrid runs. Focus then moves to the next visible
' column, to a starting column in the next row, or to cmdSave once lblMainQty matches Opnqty. The
' handler relies on form state such as MainQty, AltQty, SubQty, tmpMasterSalePrice, tmpMasterMrp
' and Opnqty, which must be set before Enter is pressed.
Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    Private Sub txtLotNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotNarration.Text_KeyDown

        Dim i As Integer
        Dim LastInc As Integer
        Dim LastKeyPress As Integer
        Dim TotColumn As Integer

        ' Escape leaves the cell unchanged, and nothing is written back.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the textbox and grid from acting on Enter themselves, so
            ' only this handler decides where the cursor goes.
            e.SuppressKeyPress = True
            e.Handled = True

            CompInfo.EnterKey_NotValid = True
            ' LastKeyPress starts at the current column and changes only if a later visible cell
            ' exists in this row. For example, current column 3 with column 4 hidden and column 5
            ' visible gives LastKeyPress = 5 and i = 5.
            LastKeyPress = KpGridW1.Grid.CurrentCell.ColumnIndex
            LastInc = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            TotColumn = KpGridW1.Grid.ColumnCount - 1
            For i = LastInc To TotColumn
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    LastKeyPress = i
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtLotNarration.TextBox1.Text
            ' Defaults are applied only when MainQty is empty, so re-editing a filled row keeps
            ' its quantities and prices.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And _
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then

                    ' A BCN is generated only when its column is visible and the cell is empty,
                    ' using tmpPrefix and tmpLength.
                    Call AutugenrateBCN(tmpPrefix, tmpLength)
                End If
                ' Each quantity is the total minus the amount the label shows as already allotted.
                ' For example, MainQty 10 and lblMainQty "6" give 4, formatted to QtyDecimal
                ' places.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' All three sale prices receive the same master price at two decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
            End If

            ' Recalculation runs only after the cell text and any defaults are in place, so it
            ' sees the completed row.
            Call RecalculateGrid()

            ' This test is true when a later visible column was found, and the cursor then moves
            ' to cell i in the same row. Otherwise the current column was the last visible one,
            ' and the row counts as finished.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> LastKeyPress And KpGridW1.Grid.CurrentCell.ColumnIndex <> 99) Or LastKeyPress > 99 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' When the allotted main quantity equals Opnqty at two decimals, nothing is left
                ' to distribute, so focus goes to cmdSave.
                If KPCurrencyFormat(lblMainQty.Text, 2) = KPCurrencyFormat(Opnqty, 2) Then
                    cmdSave.Focus()
                    Exit Sub
                ElseIf Me.KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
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

                ' After the move, an empty Param1 or Param1_1 in the new row while totals match
                ' hides txtNumber and sends focus to cmdSave.
                If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And (KPCurrencyFormat(lblMainQty.Text, 2) = KPCurrencyFormat(Opnqty, 2))) Then
                    txtNumber.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                ElseIf (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1_1).Value = Nothing And (KPCurrencyFormat(lblMainQty.Text, 2) = KPCurrencyFormat(Opnqty, 2))) Then
                    txtNumber.Visible = False
                    cmdSave.Focus()
                Else

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The editor is hidden on any loss of focus, so it never stays drawn over the grid after the
    ''' cursor leaves.
    ''' </summary>
    Private Sub txtLotNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNarration.Text_LostFocus
        txtLotNarration.Visible = False
    End Sub

End Class
