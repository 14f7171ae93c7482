' Inline cell editing for the form's KpGridW1 grid. A key press on a cell opens the matching
' overlay editor over that cell, seeded with the typed character. Enter in an editor writes its
' text back to the cell and, if the row has no main quantity yet, fills the three quantity columns
' with the remaining amounts. It then moves to the next visible column, or wraps to the next row
' or to the Save button. The reference editor rejects a value already used in an earlier row or
' flagged by CheckMIRec_RefDuplicate. These handlers share the form-level EnterKey_NotValid and
' YesNoClick flags.
Imports GALRAZO

Partial Public Class frmVchItemRefJobID
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Enter does anything here. The editor is never hidden directly: moving focus to the grid
    ''' or to cmdSave fires txtName_Text_LostFocus, and that handler hides it.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' Escape falls through with no action, so the editor stays open with its text.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True


            Dim I As Integer
            Dim TmpCurrentCol As Integer
            TmpCurrentCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    TmpCurrentCol = I
                    Exit For
                End If
            Next I

            ' The value is stored before the quantity defaults and the navigation, so the written
            ' cell is the one that was current when Enter was pressed.
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

            ' An unset cell or an empty string counts as empty. Each default is the total minus
            ' the label. For example, MainQty 100 with lblMainQty "60" stores 40, formatted to
            ' QtyDecimal places. CDbl fails if a label is not numeric.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(AltQty - CDbl(lblAltQty.Text)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(SubQty - CDbl(lblSubQty.Text)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            ' Example: current column 3 with next visible column 5 moves to 5. Current column 85
            ' with next visible column 86 moves to 86 through the TmpCurrentCol > 85 test. Current
            ' column 10 with no visible column after it falls to the Else branch and wraps.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpCurrentCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or TmpCurrentCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' On the last row there is nowhere to wrap, so focus goes to the Save button
                ' instead.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Wrapping always lands on the GrdTag_Param1 column of the next row, whatever
                    ' columns are visible.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the overlay when focus leaves it. The Enter handler relies on this to close the
    ''' editor.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub

    ''' <summary>
    ''' Redoes the derived quantities for the current row after ColNumber was edited. It then always
    ''' recomputes the amount. All results are rounded to 2 places by KPCurrencyFormat. The cell
    ''' values are Objects and are multiplied or divided by late binding.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        If ColNumber = GrdTag_MainQty Then
            ' Conversion type 0 multiplies by tmpConFAU; any other type divides. For example,
            ' factor 12 with main quantity 2 gives 24 for type 0 and about 0.17 otherwise.
            If tmpAltContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat((tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU), 2)
            End If

            ' AltQty is updated first, so types 1 and 3 work from the new alternate quantity. Type
            ' 0 gives tmpConFSU × main, type 1 gives alt ÷ tmpConFSU, type 2 gives main ÷
            ' tmpConFSU, and any other value gives tmpConFSU × alt.
            If tmpSubContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
            ElseIf tmpSubContype = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), 2)
            ElseIf tmpSubContype = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
            End If
        End If

        ' Editing the alternate quantity leaves the main quantity unchanged and recomputes only
        ' the sub quantity, with the same four rules.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
            ElseIf tmpSubContype = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), 2)
            ElseIf tmpSubContype = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
            End If
        End If

        ' The amount is main quantity × price, whichever column was edited.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value), 2)
    End Sub

    ''' <summary>
    ''' This follows the txtName handler. It also stamps the date, calls RecalculateGrid before
    ''' moving, and wraps to the first visible column instead of GrdTag_Param1.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True


            Dim I, TmpCurrentCol As Integer
            TmpCurrentCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    TmpCurrentCol = I
                    Exit For
                End If
            Next I

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(AltQty - CDbl(lblAltQty.Text)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(SubQty - CDbl(lblSubQty.Text)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' The date is stored as text in day-month-year order, for example 05-03-2024, and
                ' only when the quantity defaults are filled.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
            End If

            ' Recalculation runs while the edited row is still current, before any navigation.
            Call RecalculateGrid()
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpCurrentCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or TmpCurrentCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For I = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                            TmpCurrentCol = I
                            Exit For
                        End If
                    Next I
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(TmpCurrentCol)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the overlay when focus leaves it, as for txtName.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    ''' <summary>
    ''' The typed character becomes the start of the editor's text. SelectionStart = 1 then puts the
    ''' caret after it, so further typing appends. Columns not listed here open no editor.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Column 1 is tested first, so it wins over any GrdTag column that has the same index.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            ' GetCellDisplayRectangle is relative to the grid, so the grid's Left and Top are
            ' added to put the editor over the cell.
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()

            RefList.Left = KpGridW1.Left
            ' The list drops 5 pixels below the editor and spans the full grid width.
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
            ' The caret is set again after the text is assigned, because replacing the text resets
            ' it.
            txtReference.TextBox1.SelectionStart = 1
            txtReference.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtReference.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtReference.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtReference.Visible = True
            txtReference.Focus()
            txtReference.TextBox1.Text = e.KeyChar
            txtReference.TextBox1.SelectionStart = 1
            ' The Enter flag is raised for every editor opened here except the column 1 one.
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date Then
            txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            txtDate.TextBox1.SelectionStart = 1
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        Else
        End If
    End Sub

    ''' <summary>
    ''' Closes the form only after the modal yes/no dialog sets YesNoClick to 1 or 27.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Resetting first stops a value left over from an earlier dialog from closing the form.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the default instance makes the next use of frmMsgYesNo create a fresh form.
        frmMsgYesNo.Dispose()

        ' Any other result, including the 0 set above, keeps the form open.
        If YesNoClick = 1 Or YesNoClick = 27 Then
            YesNoClick = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes at once, without the confirmation used by cmdQuit.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReference.Text_KeyDown
        ' The next visible column is found on every key press, but it is only used when the key is
        ' Enter.
        Dim I, TmpCurrentCol, TmpCurrentRow As Integer
        TmpCurrentCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                TmpCurrentCol = I
                Exit For
            End If
        Next I

        If e.KeyCode = Keys.Enter Then

            ' Only rows above the current one are checked, and against column 0. The comparison
            ' uses the untrimmed text, so " A1" and "A1" differ here.
            For TmpCurrentRow = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                If txtReference.TextBox1.Text = KpGridW1.Grid.Rows(TmpCurrentRow).Cells(0).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Focus()
                    Exit Sub
                End If
            Next

            ' The external check gets the trimmed text. The message shown is whatever
            ' MsgRefInformation holds after the call.
            If CheckMIRec_RefDuplicate(MsgRefInformation, PartyCode, ItemMasterCode, Trim(txtReference.TextBox1.Text), Vchcode, 0) = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' On this failure the editor closes and nothing is written to the cell. On the
                ' local duplicate above, the editor stays open instead.
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The untrimmed text is stored, even though the trimmed text was checked.
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            ' DoEvents lets the hide and focus changes finish before the current cell moves.
            Application.DoEvents()

            ' For example, from column 85 with no visible column after it, the first test fails.
            ' The inner test also fails, so editing continues at column 0 of the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpCurrentCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or TmpCurrentCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' From a column below 85 with no visible column after it, the current cell stays
                ' where it is.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex = TmpCurrentCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Then

                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            ' Unlike txtParaOpen, recalculation runs after navigation, so the current cell may
            ' already be on another row.
            Call RecalculateGrid()
        End If
    End Sub

End Class
