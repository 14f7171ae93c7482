' Lets the user edit cells of an item grid through overlay controls rather than the grid's own
' editors. A key press on a cell places a list, number or narration control exactly over that
' cell, seeded with the typed character. Pressing Enter in the number control writes a formatted
' value back into the grid's current cell and runs the grid recalculations. It then moves on to
' the next visible cell or the next row. The two handlers share the grid's current cell as the
' edit target, along with the EnterKey_NotValid flag, so the current cell must not change while
' txtNumber is open.
Imports GALRAZO.MasterService
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data


Partial Public Class frmConfigBundleSale
    Inherits Form

#Region "Main"

    ''' <summary>
    ''' Chooses an overlay by the current column, and the order of the branches matters. The Name
    ''' column is tested first. The unit-equality checks come before the general quantity branch, so
    ''' an AltQty or SubQty cell whose units match opens no editor.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs)
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then
            ' Clears the list text before it is shown. The typed key is set only after the control
            ' has been moved and focused.
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1

            ' Overlay position is the cell's displayed rectangle, which is relative to the grid,
            ' plus the grid's own offset on the form. For example, a cell at Left 120 in a grid at
            ' Left 10 puts the overlay at 130.
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListMaster.Visible = True
            ListMaster.Focus()

            ' Seeds the control with the key that opened it, so the first character typed is not
            ' lost.
            ListMaster.TextBox1.Text = CType(e.KeyChar, String)
            ListMaster.TextBox1.SelectionStart = 1

            ' SendKeys queues keystrokes to the focused list control. Typing and then erasing a
            ' space leaves the text as the seeded character, but the control receives real key
            ' input for it.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And
          KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty) Then
            '' Prevent The Editing in AltQty for same name
            Exit Sub
        ElseIf (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And
          KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty) Then
            '' Prevent The Editing in SubQty for same name
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or
                  KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainPrice Then
            ' This branch is also reached for AltQty and SubQty once the unit checks above did not
            ' match. An example is AltQty where MainUnit differs from AltUnit.
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CType(e.KeyChar, String)
            ' Puts the caret after the seeded character so that further keys append to it instead
            ' of replacing it.
            txtNumber.TextBox1.SelectionStart = 1
            ' The same flag is set again after Enter is handled in txtNumber_Text_KeyDown.
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Then
            ' MRP and list price use the same overlay as the branch above. Their values are later
            ' formatted with two decimals.
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CType(e.KeyChar, String)
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalAmt Or
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Or
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then
            ' Covers the notional, grade, discount and markup columns with the same number
            ' overlay.
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CType(e.KeyChar, String)
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then
            ' The narration column gets its own text overlay, positioned and seeded the same way.
            txtNarration.TextBox1.SelectionStart = 1
            txtNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNarration.Visible = True
            txtNarration.Focus()
            txtNarration.TextBox1.Text = CType(e.KeyChar, String)
            txtNarration.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
    End Sub


    ''' <summary>
    ''' Escape returns before anything else is done. Any key other than Enter only computes the next
    ''' column and changes nothing.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(sender As Object, e As KeyEventArgs)
        Dim i As Integer
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        ' TmpIndex becomes the first visible cell to the right in the current row. If there is
        ' none, it stays at the current column and the loop leaves i equal to ColumnCount.
        Dim TmpIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                TmpIndex = i
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' Val returns 0 for empty text or text that does not start with a number. Such text
            ' becomes "0.00", so the CDbl conversions below receive a number.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If

            ' The stock balance is fetched on every Enter, whatever the column. It uses the row's
            ' item name converted to a code together with the form's MCCode, Dated and tmpVchCode,
            ' and the result is kept in getBal.
            getBal = C_MS.GetStk_BalanceBudle(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6, 0), MCCode, Dated, tmpVchCode, 0, 0)

            ' Asks for confirmation only when VchType is 9 and MainQty is being edited. The
            ' balance must already be negative, or the entered quantity must exceed
            ' MainStkBalance. For example, a MainStkBalance of 10 with 12 entered shows the
            ' prompt.
            If VchType = 9 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And ((getBal.StkBalance < 0) Or (CDbl(txtNumber.TextBox1.Text) > getBal.MainStkBalance)) Then
                '--> negative.
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True 'i added here because of receipt in new module
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                ' The item shown in the message is read from column 0 of the current row.
                frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & "  is going negative. Would you like to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                ' Disposing the default form instance means the next use of frmMsgYesNo gets a
                ' fresh form.
                frmMsgYesNo.Dispose()
                ' On No, the editor reopens empty over the same cell and the method returns. The
                ' cell keeps its old value, and no recalculation or navigation happens.
                If YesNoClick = 0 Then
                    '' No has been Clicked So Return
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

            ' Quantity columns are rounded to their own decimal setting from ConfInventoryVij.
            ' Every other numeric column below is formatted as currency with two decimals.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainPrice Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalPer Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalAmt Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If


            ' Runs after the new value is in the cell, so the column-specific calculation sees the
            ' edited value.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)

            ' Stops Enter from being processed further by the text control.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            ' The test moves right when a visible column exists to the right and either the
            ' current column is not 75 or the next visible column is past 75.
            ' Example: at column 3 with 4 hidden and 5 visible, TmpIndex and i are both 5.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 _
            Or TmpIndex > 75) Then
                ' Uses i rather than TmpIndex. This is the same column only because Exit For left
                ' i at the visible cell that was found.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' Moves to the row below when there is one.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                    ' Goes to the first cell of the next row. On the last row the current cell
                    ' stays where it is.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
                KpGridW1.Focus()
            End If
            ' The editor is hidden only after navigation, and the whole grid is recalculated last,
            ' once the current cell has moved.
            txtNumber.Visible = False
            RecalculateGrid()
        End If
    End Sub
#End Region

End Class
