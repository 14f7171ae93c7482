' Handles the Enter key in the floating editors over the KpGridW1 grid. Each handler writes the
' edited value into the current row, then moves the grid's current cell on. The numeric editor
' fills percentage and price cells, splits an IGST rate evenly into CGST and SGST, and clears the
' tax type once any rate is positive. The list editors copy their list selection into one matching
' cell and then hide themselves. All five handlers share one shape: Escape writes nothing, and
' Enter suppresses the key, sets EnterKey_NotValid, finds the next visible column, writes the
' value and moves. A runtime error jumps to an empty label, so the handler simply ends.
Partial Public Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    Private Sub txtNumber_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGrdNumber.Text_KeyDown
        ' Any runtime error, such as a null cell value or a row index past the last row, lands on
        ' err_handler and ends the handler with nothing further done.
        On Error GoTo err_handler
        Dim i As Integer, K As Integer, Col As Integer
        ' Escape returns before anything is written, so the cell keeps its earlier value and the
        ' editor's text is not applied.
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress stops the KeyPress that would follow, so Enter does not also reach
            ' the editor's own text box.
            e.SuppressKeyPress = True : e.Handled = True
            EnterKey_NotValid = True
            ' K starts at the current column. If no visible column lies to the right, K still
            ' equals the current column after the loop, and that equality is what sends the move
            ' to the next row below.
            K = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' The scan finds the first visible cell to the right in the same row, so hidden
            ' columns are skipped. For example, at column 5 with 6 hidden and 7 visible, the loop
            ' ends with i = 7 and K = 7.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    K = i : Exit For
                End If
            Next
            ' Val returns 0 for empty or non-numeric text as well as for a typed zero, so any of
            ' these is normalised to "0.00" before a cell is written.
            If Val(txtGrdNumber.TextBox1.Text) = 0 Then txtGrdNumber.TextBox1.Text = "0.00"
            ' The target cell is chosen from the current column. Columns not matched below get
            ' nothing written, but the move still happens.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(txtGrdNumber.TextBox1.Text, 2)
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) > 0 Then
                    ' A positive IGST is split in half into both CGST and SGST; for example, an
                    ' IGST of 18 gives 9 for each before formatting. An IGST of 0 leaves CGST and
                    ' SGST as they were.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value / 2, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value / 2, 2)
                End If
                ' Any positive rate among IGST, CGST and SGST empties the tax type cell. This can
                ' happen even when IGST is 0, if an earlier CGST or SGST value is still positive.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) > 0 Or Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) > 0 Or Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value = ""
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Then
                ' A direct CGST or SGST edit is stored alone. IGST and the other half are not
                ' recalculated.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(txtGrdNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTPer Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(txtGrdNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessPer And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value = "Y" Then
                ' Cess and additional cess percentages are written only when the row's matching
                ' required flag is "Y". Otherwise the typed value is dropped.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer).Value = KPCurrencyFormat(txtGrdNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessPer And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value = "Y" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessPer).Value = KPCurrencyFormat(txtGrdNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "Y" Then
                ' The price and the second set of rates are written only when the row's
                ' PriceBasedTax flag is "Y".
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(txtGrdNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer1 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "Y" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer1).Value = KPCurrencyFormat(txtGrdNumber.TextBox1.Text, 2)
                ' This mirrors the IGST split above for the second rate set, but it does not touch
                ' the tax type cell.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer1).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer1).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer1).Value / 2, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer1).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer1).Value / 2, 2)
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer1 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "Y" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer1).Value = KPCurrencyFormat(txtGrdNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTPer1 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "Y" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer1).Value = KPCurrencyFormat(txtGrdNumber.TextBox1.Text, 2)
            End If


            ' The move stays in the same row at column i when a visible column was found and the
            ' current column is not 85, or whenever K is past 85. Otherwise it goes to column 0 of
            ' the next row. For example, at column 85 with column 86 visible, K = 86 > 85, so the
            ' cell moves to 86.
            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = K And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or K > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' Wrapping to the next row needs a row below. On the last row this index is out of
                ' range and the handler ends through err_handler.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        ' Exit Sub keeps normal completion from falling into the error label.
        Exit Sub
err_handler:

    End Sub
    Private Sub txtTaxType_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGrdTaxType.Text_KeyDown
        On Error GoTo err_handler
        Dim i As Integer, K As Integer, Col As Integer
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True : e.Handled = True
            EnterKey_NotValid = True
            K = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    K = i : Exit For
                End If
            Next
            ' The list editor's selected list text becomes the committed value. Whatever was typed
            ' into TextBox1 is replaced first.
            txtGrdTaxType.TextBox1.Text = txtGrdTaxType.ListBox1.Text
            ' The value is written only when the current cell is the tax type column. Otherwise
            ' the list choice is discarded, but the editor is still hidden and the move still
            ' happens.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxType Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value = txtGrdTaxType.TextBox1.Text
            ' The editor is hidden before the current cell changes, so it does not stay shown over
            ' the cell it just left.
            txtGrdTaxType.Visible = False

            ' This uses the same navigation rule as the numeric editor: stay in the row at the
            ' next visible column unless the cell is at column 85 with K not past 85, or no
            ' visible column follows.
            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = K And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or K > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        Exit Sub
err_handler:

    End Sub
    Private Sub txtGrdPriceBasedTaxBasis_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGrdPriceBasedTaxBasis.Text_KeyDown
        On Error GoTo err_handler
        Dim i As Integer, K As Integer, Col As Integer
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True : e.Handled = True
            EnterKey_NotValid = True
            K = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    K = i : Exit For
                End If
            Next
            ' The basis list selection overwrites the text box, then reaches the grid only if the
            ' current column is the basis column.
            txtGrdPriceBasedTaxBasis.TextBox1.Text = txtGrdPriceBasedTaxBasis.ListBox1.Text
            ' A single-line If is used here, so a mismatched column simply skips the write.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Basis Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Basis).Value = txtGrdPriceBasedTaxBasis.TextBox1.Text
            txtGrdPriceBasedTaxBasis.Visible = False

            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = K And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or K > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        Exit Sub
err_handler:

    End Sub
    ''' <summary>
    ''' This handler is the same as the basis handler, but it targets the operator column.
    ''' </summary>
    Private Sub txtGrdOperator_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGrdOperator.Text_KeyDown
        On Error GoTo err_handler
        Dim i As Integer, K As Integer, Col As Integer
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True : e.Handled = True
            EnterKey_NotValid = True
            K = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    K = i : Exit For
                End If
            Next
            ' The operator list's selected text is what gets stored, not any text typed into the
            ' box.
            txtGrdOperator.TextBox1.Text = txtGrdOperator.ListBox1.Text
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Operator Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Operator).Value = txtGrdOperator.TextBox1.Text
            txtGrdOperator.Visible = False

            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = K And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or K > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        Exit Sub
err_handler:

    End Sub
    ''' <summary>
    ''' One shared list editor serves both the cess basis and additional cess basis columns. The
    ''' current column decides which cell receives the value.
    ''' </summary>
    Private Sub txtGrdCessAcessBasis_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGrdCessAcessBasis.Text_KeyDown
        On Error GoTo err_handler
        Dim i As Integer, K As Integer, Col As Integer
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True : e.Handled = True
            EnterKey_NotValid = True
            K = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    K = i : Exit For
                End If
            Next
            txtGrdCessAcessBasis.TextBox1.Text = txtGrdCessAcessBasis.ListBox1.Text
            ' If the current cell is neither basis column, nothing is written, but the editor is
            ' still hidden and the move still happens.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessBasis Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessBasis).Value = txtGrdCessAcessBasis.TextBox1.Text
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessBasis Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessBasis).Value = txtGrdCessAcessBasis.TextBox1.Text
            End If
            ' The editor is hidden after the write and before navigation, the same order the other
            ' list editors follow.
            txtGrdCessAcessBasis.Visible = False

            ' As in the other handlers, column 85 with K not past 85, or a row with no visible
            ' column to its right, sends the move to column 0 of the next row.
            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = K And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or K > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        Exit Sub
err_handler:

    End Sub

End Class
