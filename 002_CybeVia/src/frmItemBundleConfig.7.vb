' Edits the item bundle grid in place: a keystroke on a grid cell opens a floating editor laid
' over that cell, and the numeric editor's Enter key writes the value back. The key-press handler
' chooses the editor by column: the item list, the numeric box or the narration box. It seeds that
' editor with the typed character and sets EnterKey_NotValid, but quantity cells whose unit
' matches the neighbouring unit get no editor. On Enter, the numeric handler may first ask before
' letting stock go negative. It then formats and stores the value by column, runs
' GridCellEditCalculate, moves to the next visible cell or the next row, hides the editor and
' calls RecalculateGrid.
Partial Public Class frmItemBundleConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch places its editor over the current cell by taking the cell's display rectangle,
    ''' which is relative to the grid, and adding the grid control's Left and Top, so the editor
    ''' covers the cell on the form. The False argument asks for the whole cell rectangle, not only
    ''' its visible part.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then
            ' The item list is cleared before it is moved and shown, so no text from an earlier
            ' row remains when the typed character is put in.
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ' The key that opened the list becomes its first character, so the user's first
            ' keystroke is not lost while focus moves off the grid.
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            ' A space followed by a backspace reaches the focused list text box as real key input,
            ' so it reacts as it would to typing, and its text goes back to the single seeded
            ' character.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")

        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then

            ' If the main and alternate units of the row are the same, the alternate quantity is
            ' not entered separately, so the keystroke is ignored and no editor opens.
            Exit Sub

        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then

            ' In the same way, when the alternate and sub units match, a key press on the sub
            ' quantity cell opens nothing.
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainPrice Then

            ' Quantity, price and amount cells share the numeric editor. The next two branches
            ' repeat the same steps for the MRP and list price columns and for the notional,
            ' grade, discount and markup columns.
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            ' The flag is set whenever a floating editor opens. The numeric editor's Enter path
            ' sets it again after it commits.
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Then

            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup _
        Then

            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then

            ' Narration cells get their own text editor. This handler only opens it and seeds it
            ' with the typed character.
            txtNarration.TextBox1.SelectionStart = 1
            txtNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNarration.Visible = True
            txtNarration.Focus()
            txtNarration.TextBox1.Text = e.KeyChar
            txtNarration.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        Else

        End If
    End Sub

    ''' <summary>
    ''' Escape falls through with no action. Any other key first finds the next visible column in
    ''' the current row, but only Enter commits the value and moves on.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        Else

            Dim j As Integer
            ' prevcol starts at the current column and changes only when a later visible cell
            ' exists. Later, prevcol equal to the current column means the row has no later
            ' visible column.
            Dim prevcol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            For j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                    prevcol = j
                    Exit For
                End If
            Next

            If e.KeyCode = Keys.Enter Then
                ' Val gives 0 for empty or non-numeric text, so entries such as "" or "abc" are
                ' stored as "0.00" rather than left blank.
                If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"

                ' The item's stock balance is fetched by converting the row's name cell to a
                ' master code, for the current MCCode, date and voucher code.
                getBal = GlobalConstant.C_MS.GetStk_BalanceBudle(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6, 0), MCCode, Dated, tmpVchCode, 0, 0)
                ' Only for voucher type 9 and the main quantity column: the user is asked when the
                ' stock balance is already negative or the entry exceeds the main stock balance.
                ' For example, a main balance of 10 and an entry of 12 brings up the prompt.
                If VchType = 9 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And (getBal.StkBalance < 0 Or Val(txtNumber.TextBox1.Text) > getBal.MainStkBalance) Then
                    ' YesNoClick is reset before the dialog opens, so a value still at 0
                    ' afterwards means the user did not choose to continue.
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & "  is going negative. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' Declining reopens an empty numeric editor over the same cell and leaves
                    ' without writing the cell, so the quantity must be typed again.
                    If YesNoClick = 0 Then
                        KpGridW1.Focus()
                        txtNumber.TextBox1.Text = ""
                        txtNumber.TextBox1.SelectionStart = 1
                        txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtNumber.Visible = True
                        txtNumber.Focus()
                        Exit Sub
                    End If
                End If

                ' Quantity columns are rounded to their configured decimal places, while price,
                ' amount, MRP, discount, markup and notional columns use two places. Only the
                ' branch matching the current column runs.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainPrice Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalPer Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalAmt Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                ' The stored value is used for the dependent row calculations, so it must be
                ' written before this call.
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)

                ' Marking the Enter key handled and suppressed stops it from reaching other
                ' handlers after the commit.
                e.Handled = True
                e.SuppressKeyPress = True
                EnterKey_NotValid = True

                ' And binds before Or here. The move to column j happens when a later visible
                ' column was found and the current column is not 75, or whenever prevcol is above
                ' 75.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> prevcol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or prevcol > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
                    KpGridW1.Focus()
                Else
                    ' With no later visible column, editing continues in the first column of the
                    ' next row, if there is one.
                    If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                ' The editor is hidden only after the grid has its new current cell.
                ' RecalculateGrid then runs over the whole grid with the committed value.
                txtNumber.Visible = False
                RecalculateGrid()
            End If
        End If
    End Sub
End Class
