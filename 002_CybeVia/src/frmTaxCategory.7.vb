' Drives in-cell editing of a tax grid: a key typed on a grid cell opens a floating editor control
' laid over that cell's display rectangle, already holding the typed character. Which editor opens
' depends on the column. Dependent columns also depend on the row's Y/N flag cells (cess,
' additional cess, price-based tax), and the tax type column on all three rate cells being zero.
' The numeric editor turns an empty or zero entry into 0.00 and hides itself when it loses focus.
' Pressing Enter in the date editor writes the date into the cell, resets every tax field in that
' row to an exempt, zero-rate default, and moves the grid to the next visible column or row.
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Public Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks an overlay editor for the current cell and places it with the same recipe each time.
    ''' The cell rectangle comes from GetCellDisplayRectangle, which is relative to the grid, so
    ''' KpGridW1.Left/Top are added to get form coordinates, and the width is copied so the editor
    ''' covers the cell. The editor then takes focus, and the pressed character becomes its text
    ''' with the caret after it, so further typing appends. Some branches exit, while the Yes/No,
    ''' basis and operator branches fall through to the remaining column checks.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any exception, such as a non-numeric rate cell failing the comparison with 0 or no
        ' current row, is swallowed, so the key press just opens no editor.
        Try
            If Asc(e.KeyChar) = Keys.Tab Then Exit Sub
            ' Keys.Tab, Keys.Return and Keys.Escape equal the ASCII codes of those characters (9,
            ' 13, 27), so these navigation keys are left to the grid instead of opening an editor.
            If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Escape Then
                Exit Sub
            End If
            ' The tax type can only be chosen while the IGST, CGST and SGST rates of the row all
            ' compare equal to 0; once any rate is set, typing on this column opens nothing. The
            ' comparisons are late-bound, so a string cell such as "0.00" is converted to a number
            ' first.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxType Then
                txtGrdTaxType.TextBox1.Text = ""
                ' Setting SelectionStart on empty text leaves the caret at 0. The text is cleared
                ' first so that the later assignment replaces any value left from an earlier edit.
                txtGrdTaxType.TextBox1.SelectionStart = 1
                txtGrdTaxType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdTaxType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdTaxType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdTaxType.Visible = True
                txtGrdTaxType.Focus()
                txtGrdTaxType.TextBox1.Text = e.KeyChar
                txtGrdTaxType.TextBox1.SelectionStart = 1
                ' The space and backspace are queued to the control that now has focus, the
                ' editor. They run its key and text-change handling once and leave the text as the
                ' single typed character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_wef Then
                txtGrdDate.TextBox1.SelectionStart = 1
                txtGrdDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdDate.Visible = True
                txtGrdDate.Focus()
                txtGrdDate.TextBox1.Text = e.KeyChar
                txtGrdDate.TextBox1.SelectionStart = 1
                Exit Sub
            End If
            ' The cess and additional-cess Yes/No columns and the price-based-tax flag all share
            ' the one txtGrdYesNo editor. These branches do not exit, but the later checks test
            ' other columns, so no second editor opens.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessReq Then
                txtGrdYesNo.TextBox1.Text = ""
                txtGrdYesNo.TextBox1.SelectionStart = 1
                txtGrdYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdYesNo.Visible = True
                txtGrdYesNo.Focus()
                txtGrdYesNo.TextBox1.Text = e.KeyChar
                txtGrdYesNo.TextBox1.SelectionStart = 1
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessReq Then
                txtGrdYesNo.TextBox1.Text = ""
                txtGrdYesNo.TextBox1.SelectionStart = 1
                txtGrdYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdYesNo.Visible = True
                txtGrdYesNo.Focus()
                txtGrdYesNo.TextBox1.Text = e.KeyChar
                txtGrdYesNo.TextBox1.SelectionStart = 1
            End If
            ' The cess basis is editable only when the row's CessReq cell holds exactly "Y". With
            ' "N", blank or lowercase "y" nothing opens. The additional-cess basis on the next
            ' block follows the same rule with AcessReq.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value = "Y" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessBasis Then
                txtGrdCessAcessBasis.TextBox1.Text = ""
                txtGrdCessAcessBasis.TextBox1.SelectionStart = 1
                txtGrdCessAcessBasis.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdCessAcessBasis.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdCessAcessBasis.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdCessAcessBasis.Visible = True
                txtGrdCessAcessBasis.Focus()
                txtGrdCessAcessBasis.TextBox1.Text = ""
                txtGrdCessAcessBasis.TextBox1.Text = e.KeyChar
                txtGrdCessAcessBasis.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value = "Y" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessBasis Then
                txtGrdCessAcessBasis.TextBox1.Text = ""
                txtGrdCessAcessBasis.TextBox1.SelectionStart = 1
                txtGrdCessAcessBasis.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdCessAcessBasis.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdCessAcessBasis.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdCessAcessBasis.Visible = True
                txtGrdCessAcessBasis.Focus()
                txtGrdCessAcessBasis.TextBox1.Text = ""
                txtGrdCessAcessBasis.TextBox1.Text = e.KeyChar
                txtGrdCessAcessBasis.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PriceBasedTax Then
                txtGrdYesNo.TextBox1.Text = ""
                txtGrdYesNo.TextBox1.SelectionStart = 1
                txtGrdYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdYesNo.Visible = True
                txtGrdYesNo.Focus()
                txtGrdYesNo.TextBox1.Text = e.KeyChar
                txtGrdYesNo.TextBox1.SelectionStart = 1
            End If
            ' The price basis and operator columns open their editors only when PriceBasedTax is
            ' "Y", so a row flagged "N" keeps these cells as they are.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "Y" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Basis Then
                txtGrdPriceBasedTaxBasis.TextBox1.Text = ""
                txtGrdPriceBasedTaxBasis.TextBox1.SelectionStart = 1
                txtGrdPriceBasedTaxBasis.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdPriceBasedTaxBasis.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdPriceBasedTaxBasis.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdPriceBasedTaxBasis.Visible = True
                txtGrdPriceBasedTaxBasis.Focus()
                txtGrdPriceBasedTaxBasis.TextBox1.Text = ""
                txtGrdPriceBasedTaxBasis.TextBox1.Text = e.KeyChar
                txtGrdPriceBasedTaxBasis.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "Y" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Operator Then
                txtGrdOperator.TextBox1.Text = ""
                txtGrdOperator.TextBox1.SelectionStart = 1
                txtGrdOperator.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdOperator.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdOperator.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdOperator.Visible = True
                txtGrdOperator.Focus()
                txtGrdOperator.TextBox1.Text = ""
                txtGrdOperator.TextBox1.Text = e.KeyChar
                txtGrdOperator.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            ' The three main rate columns always open the numeric editor, whatever the row's
            ' flags.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTPer Then
                txtGrdNumber.TextBox1.Text = ""
                txtGrdNumber.TextBox1.SelectionStart = 1
                txtGrdNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdNumber.Visible = True
                txtGrdNumber.Focus()
                txtGrdNumber.TextBox1.Text = e.KeyChar
                txtGrdNumber.TextBox1.SelectionStart = 1
                Exit Sub
            End If
            ' The cess and additional-cess percentages share txtGrdNumber with the rates, but each
            ' opens only when its own Req flag is "Y".
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessPer And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value = "Y" Then
                txtGrdNumber.TextBox1.Text = ""
                txtGrdNumber.TextBox1.SelectionStart = 1
                txtGrdNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdNumber.Visible = True
                txtGrdNumber.Focus()
                txtGrdNumber.TextBox1.Text = e.KeyChar
                txtGrdNumber.TextBox1.SelectionStart = 1
                Exit Sub
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessPer And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value = "Y" Then
                txtGrdNumber.TextBox1.Text = ""
                txtGrdNumber.TextBox1.SelectionStart = 1
                txtGrdNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdNumber.Visible = True
                txtGrdNumber.Focus()
                txtGrdNumber.TextBox1.Text = e.KeyChar
                txtGrdNumber.TextBox1.SelectionStart = 1
                Exit Sub
            End If
            ' The price and the second set of rate columns (the ones suffixed 1) open the numeric
            ' editor only for rows whose PriceBasedTax is "Y".
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTPer1) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "Y" Then
                txtGrdNumber.TextBox1.Text = ""
                txtGrdNumber.TextBox1.SelectionStart = 1
                txtGrdNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdNumber.Visible = True
                txtGrdNumber.Focus()
                txtGrdNumber.TextBox1.Text = e.KeyChar
                txtGrdNumber.TextBox1.SelectionStart = 1
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the shared CompInfo.EnterKey_NotValid flag each time the numeric editor gains focus.
    ''' </summary>
    Private Sub txtNumber_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrdNumber.Text_GotFocus
        CompInfo.EnterKey_NotValid = False
    End Sub

    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrdNumber.Text_LostFocus
        ' Val reads the leading number and yields 0 for empty or non-numeric text. So "", "abc"
        ' and "0" all become "0.00", while "12.5x" stays as typed. Nothing is written to the grid
        ' here.
        If Val(txtGrdNumber.TextBox1.Text) = 0 Then txtGrdNumber.TextBox1.Text = "0.00"
        txtGrdNumber.Visible = False
    End Sub

    ''' <summary>
    ''' Handles keys in the date editor; only Enter commits. The next visible column is worked out
    ''' on every key so that it is ready when Enter arrives.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrdDate.Text_KeyDown
        Dim TmpColIndex As Integer
        Dim ColIndex As Integer
        ColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        For TmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TmpColIndex).Visible = True Then
                ColIndex = TmpColIndex
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            txtGrdDate.Visible = False
            ' Re-assigns the grid's current cell to the cell it already points at before the value
            ' is written.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The editor text is stored as typed; this handler does no date parsing or validation.
            KpGridW1.Grid.CurrentCell.Value = txtGrdDate.TextBox1.Text
            ' A new effective date clears the row's whole tax setup: rates become
            ' KPCurrencyFormat(0, 2), tax type "Exempt", all three Y/N flags "N", and every
            ' dependent basis, operator, price and second-rate cell is blanked. Because the flags
            ' are now "N", the flag-gated editors in RowColKeyPress stay closed for this row until
            ' a flag is set to "Y" again.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value = "Exempt"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value = "N"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessBasis).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value = "N"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessPer).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessBasis).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "N"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Basis).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Operator).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer1).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer1).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer1).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxType1).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer1).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessPer1).Value = ""
            txtGrdDate.Visible = False
            ' Focus goes back to the grid, and DoEvents processes pending messages so that any
            ' cell move the grid makes on its own happens before the current column is checked
            ' below.
            KpGridW1.Focus()
            Application.DoEvents()
            ' And binds tighter than Or, so this reads (current <> ColIndex And current <> 85) Or
            ' ColIndex > 85. Example: the date is in column 3 and the next visible column is 5. If
            ' the grid is still on 3, then 3 <> 5 and 3 <> 85, so it jumps to column 5.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TmpColIndex)
                KpGridW1.Focus()
            Else
                ' If the grid already sits on the next visible column, for example it moved itself
                ' to 5 with ColIndex = 5, nothing more is done.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    ' The remaining case, for example current column 85 with no later visible
                    ' column so ColIndex is also 85, moves to the first cell of the following row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

End Class
