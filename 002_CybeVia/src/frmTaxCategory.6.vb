' Handles keyboard-driven entry on the tax category form. The Y/N text in txtOnMRP decides whether
' the calculate-on and MRP field pairs are shown. Pressing Enter in the KpGridW1 grid either opens
' an overlay picker over an empty cell or moves the current cell onward. The grid handler works on
' the current row only: it finds the next visible column, fills defaults, opens pickers, then
' moves the cell. The overlay controls are shared state: each is placed over the cell's on-screen
' rectangle, shown and focused, and the YesNo and cess/acess basis overlays each serve more than
' one column. Several pickers open only after an earlier cell in the same row holds "Y".
Partial Public Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only "Y" and "N" change the calculate-on pair; any other text leaves that pair as it was,
    ''' while the check below still hides the MRP pair. Example: "Y" with txtCalTaxOn holding "12"
    ''' shows all four controls, but "Y" with txtCalTaxOn empty gives Val 0 and hides the MRP pair.
    ''' </summary>
    Private Sub txtOnMRP_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOnMRP.Text_Change
        If txtOnMRP.TextBox1.Text = "Y" Then
            lblCalTaxOn.Visible = True
            txtCalTaxOn.Visible = True
        ElseIf txtOnMRP.TextBox1.Text = "N" Then
            lblCalTaxOn.Visible = False
            txtCalTaxOn.Visible = False
            lblTaxMRP.Visible = False
            txtTaxMRP.Visible = False
        End If

        ' Recomputed on every change of txtOnMRP. This handler runs only on txtOnMRP changes, so
        ' editing txtCalTaxOn alone does not refresh the MRP pair here.
        If Val(txtCalTaxOn.TextBox1.Text) > 0 And txtOnMRP.TextBox1.Text = "Y" Then
            lblTaxMRP.Visible = True
            txtTaxMRP.Visible = True
        Else
            lblTaxMRP.Visible = False
            txtTaxMRP.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Drives entry across the current row: looks up the next visible column, opens an overlay
    ''' picker when Enter lands on certain empty cells, then moves the current cell, skipping
    ''' columns according to Y/N answers.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim CurrentColumnIndex As Integer = 0
        Dim VC_Col As Integer = 0
        Dim i As Integer

        ' CurrentColumnIndex starts at the current column and changes only when a later visible
        ' cell is found, so equality with the current column later means none was found.
        CurrentColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        VC_Col = CurrentColumnIndex

        ' After this loop i holds the found column. When nothing visible lies further right, i
        ' holds ColumnCount, because a VB For counter ends one past its limit, or keeps its start
        ' value when the range is empty. Example: in a 12-column grid on column 4, with 5 hidden
        ' and 6 visible, both i and CurrentColumnIndex become 6.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                CurrentColumnIndex = i
                Exit For
            End If
        Next

        ' Len of an empty or Nothing cell value is 0, so both count as empty. When this date
        ' picker opens, none of the checks or navigation in the Else part run, so the grid keeps
        ' its current cell while the date is entered.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_wef And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_wef).Value) = 0 Then
            txtGrdDate.TextBox1.SelectionStart = 1
            ' The display rectangle is relative to the grid, so adding KpGridW1.Left and Top
            ' places the overlay over the same cell in the grid's parent coordinates. The width is
            ' copied from the cell.
            txtGrdDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGrdDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGrdDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGrdDate.Visible = True
            txtGrdDate.Focus()
            txtGrdDate.TextBox1.SelectionStart = 1

        Else
            ' Runs on any key, not only Enter. A blank or zero IGST rate (Val gives 0 for empty
            ' text) sets all three rates to KPCurrencyFormat(0.0, 2.0) and marks the tax type
            ' Exempt.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Then
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(0.0, 2.0)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(0.0, 2.0)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(0.0, 2.0)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value = "Exempt"
                End If
            End If
            ' The tax type picker opens only when all three rates compare equal to 0 and the tax
            ' type is still empty. A row just given "Exempt" above already has a tax type, so it
            ' gets no picker.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxType And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxType).Value) = 0 Then
                txtGrdTaxType.TextBox1.Text = ""
                txtGrdTaxType.TextBox1.SelectionStart = 1
                txtGrdTaxType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdTaxType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdTaxType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdTaxType.Visible = True
                txtGrdTaxType.Focus()
                txtGrdTaxType.TextBox1.Text = ""
                txtGrdTaxType.TextBox1.SelectionStart = 1
                ' With items in the list, a typed space followed by a backspace is queued to the
                ' focused picker, leaving its text empty while it still receives keyboard edits.
                ' Every picker below sends the same pair.
                If txtGrdTaxType.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            ' CessReq, AcessReq and PriceBasedTax all share txtGrdYesNo, which is moved each time
            ' over whichever cell is current.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessReq And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value) = 0 Then
                txtGrdYesNo.TextBox1.Text = ""
                txtGrdYesNo.TextBox1.SelectionStart = 1
                txtGrdYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdYesNo.Visible = True
                txtGrdYesNo.Focus()
                txtGrdYesNo.TextBox1.Text = ""
                txtGrdYesNo.TextBox1.SelectionStart = 1
                If txtGrdYesNo.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessReq And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value) = 0 Then
                txtGrdYesNo.TextBox1.Text = ""
                txtGrdYesNo.TextBox1.SelectionStart = 1
                txtGrdYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdYesNo.Visible = True
                txtGrdYesNo.Focus()
                txtGrdYesNo.TextBox1.Text = ""
                txtGrdYesNo.TextBox1.SelectionStart = 1
                If txtGrdYesNo.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            ' The cess basis picker opens only once CessReq holds "Y". The acess block below
            ' mirrors this with AcessReq and the same txtGrdCessAcessBasis control.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value = "Y" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessBasis And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessBasis).Value) = 0 Then
                txtGrdCessAcessBasis.TextBox1.Text = ""
                txtGrdCessAcessBasis.TextBox1.SelectionStart = 1
                txtGrdCessAcessBasis.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdCessAcessBasis.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdCessAcessBasis.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdCessAcessBasis.Visible = True
                txtGrdCessAcessBasis.Focus()
                txtGrdCessAcessBasis.TextBox1.Text = ""
                txtGrdCessAcessBasis.TextBox1.SelectionStart = 1
                If txtGrdCessAcessBasis.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value = "Y" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessBasis And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessBasis).Value) = 0 Then
                txtGrdCessAcessBasis.TextBox1.Text = ""
                txtGrdCessAcessBasis.TextBox1.SelectionStart = 1
                txtGrdCessAcessBasis.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdCessAcessBasis.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdCessAcessBasis.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdCessAcessBasis.Visible = True
                txtGrdCessAcessBasis.Focus()
                txtGrdCessAcessBasis.TextBox1.Text = ""
                txtGrdCessAcessBasis.TextBox1.SelectionStart = 1
                If txtGrdCessAcessBasis.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PriceBasedTax And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value) = 0 Then
                txtGrdYesNo.TextBox1.Text = ""
                txtGrdYesNo.TextBox1.SelectionStart = 1
                txtGrdYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdYesNo.Visible = True
                txtGrdYesNo.Focus()
                txtGrdYesNo.TextBox1.Text = ""
                txtGrdYesNo.TextBox1.SelectionStart = 1
                If txtGrdYesNo.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            ' The basis and operator pickers are gated on PriceBasedTax being "Y", so a row with
            ' "N" there never gets either picker.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "Y" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Basis And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Basis).Value) = 0 Then
                txtGrdPriceBasedTaxBasis.TextBox1.Text = ""
                txtGrdPriceBasedTaxBasis.TextBox1.SelectionStart = 1
                txtGrdPriceBasedTaxBasis.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdPriceBasedTaxBasis.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdPriceBasedTaxBasis.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdPriceBasedTaxBasis.Visible = True
                txtGrdPriceBasedTaxBasis.Focus()
                txtGrdPriceBasedTaxBasis.TextBox1.Text = ""
                txtGrdPriceBasedTaxBasis.TextBox1.SelectionStart = 1
                If txtGrdPriceBasedTaxBasis.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "Y" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Operator And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Operator).Value) = 0 Then
                txtGrdOperator.TextBox1.Text = ""
                txtGrdOperator.TextBox1.SelectionStart = 1
                txtGrdOperator.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrdOperator.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrdOperator.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrdOperator.Visible = True
                txtGrdOperator.Focus()
                txtGrdOperator.TextBox1.Text = ""
                txtGrdOperator.TextBox1.SelectionStart = 1
                If txtGrdOperator.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If

            ' None of the picker blocks above returns, so this navigation runs even after a picker
            ' was shown. The first branch is taken when the loop found a later visible cell
            ' (CurrentColumnIndex differs from the current column), or when CurrentColumnIndex is
            ' above 85.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> CurrentColumnIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or (CurrentColumnIndex > 85) Then
                ' An "N" in CessReq or AcessReq moves to column i + 2, two columns past the next
                ' visible one, by index and without checking visibility. Example: CessReq in
                ' column 20 with column 21 visible lands on column 23. These checks do not require
                ' Enter.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessReq And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value = "N" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i + 2)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessReq And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value = "N" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i + 2)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PriceBasedTax And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "N" Then
                    ' Price-based tax set to N ends the row here. Like the else branch below, this
                    ' moves only when there is a row under the current one.
                    If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.Rows.Count Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                Else
                    ' Default move: the next visible cell found by the loop, in the same row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                End If
                ' The grid takes focus after the move, including when a picker was opened earlier
                ' in this call.
                KpGridW1.Focus()
            Else
                ' Reached when no later visible cell keeps the move in this row. It moves to the
                ' first cell of the next row when there is one.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.Rows.Count Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
                ' On the last row the current cell stays where it is, but the grid still takes
                ' focus.
                KpGridW1.Focus()
            End If
        End If
    End Sub
End Class
