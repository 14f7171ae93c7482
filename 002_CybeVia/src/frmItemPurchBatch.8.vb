' Handles keyboard entry in the purchase batch grid: F7 copies the row above, F9 calls
' RecalculateGrid, and Enter fills blank cells or moves to the next visible column, or to the
' first column of the next row. Blank method, batch-name, supplier and manufacturer cells are
' filled through lists placed over the current cell. F3 and Alt+M or Ctrl+M open frmAccount to add
' or modify an account, and the chosen name comes back through the shared Master_F3 and
' Master_AltM strings. A batch picked in the txtRefList/RefList pair is written to the name cell,
' and SetBatchInfo and then AlreadyBatchInfo fill the rest of the row.
Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim j As Integer
        Dim ColFrom As Integer
        Dim ColTo As Integer
        ' F7 acts only when column 1 of the current row is empty. It then copies every column from
        ' 1 to the last from the row above, so column 0 is not copied. On the first row there is
        ' no row above, so nothing happens. Because `And` does not short-circuit, column 1 is read
        ' for every key.
        If e.KeyCode = Keys.F7 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = Nothing Then
            If KpGridW1.Grid.CurrentRow.Index > 0 Then
                For j = 1 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(j).Value
                Next
            End If
        ElseIf e.KeyCode = Keys.F9 Then
            ' F7 and F9 leave e.Handled unset, unlike the Enter path, which sets it at the end.
            RecalculateGrid()
        Else
            If e.KeyCode = Keys.Enter Then
                ' The method list opens only when the method cell is still blank, so a method
                ' already chosen is kept and Enter moves on.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Method And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value) = 0 Then
                    ' GetCellDisplayRectangle returns coordinates relative to the grid. Adding
                    ' KpGridW1's Left and Top places the list over the cell in the coordinates of
                    ' the form that holds KpGridW1. The same placement is used for the batch,
                    ' supplier and manufacturer lists.
                    ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    Application.DoEvents()
                    ListMethod.Visible = True
                    Dim tmpMaxRef As String = "-99999,-99999"
                    For Each aRow As DataGridViewRow In KpGridW1.Grid.Rows
                        If KpGridW1.Grid.Rows(aRow.Index).Cells(GrdTag_Amount).Value = Nothing Then
                            Exit For
                        End If
                    Next
                    ListMethod.ListBox1.Items.Clear()
                    ListMethod.ListBox1.Items.Add("New Batch")
                    ' "Append Batch" is offered only when LoadAppendBatch returns True for this
                    ' item and voucher. RefList is passed to it, the same list later shown for
                    ' picking a batch name.
                    If LoadAppendBatch(RefList, ItemCode, tmpVchCode, "Pcs.") Then
                        ListMethod.ListBox1.Items.Add("Append Batch")
                    End If
                    ' A new line's method list opens on its first entry, which Enter takes.
                    ListMethod.ListBox1.SelectedIndex = 0
                    Application.DoEvents()
                    Application.DoEvents()
                    ListMethod.Focus()
                    ListMethod.TextBox1.Text = ""
                    ListMethod.TextBox1.SelectionStart = 1
                    ' The space is sent to ListMethod, which has just taken focus. The handler
                    ' then exits before e.Handled is set, with EnterKey_NotValid left True.
                    SendKeys.Send(" ")
                    EnterKey_NotValid = True
                    Exit Sub
                ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Name).Value) = 0) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "New Batch" Then
                    txtRefList.Text = ""
                    txtRefList.SelectionStart = 1
                    txtRefList.Visible = True
                    txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
                    txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtRefList.Focus()
                    RefList.Left = KpGridW1.Left
                    RefList.Top = txtRefList.Top + txtRefList.Height + 5
                    RefList.Visible = True
                    RefList.Width = KpGridW1.Width
                    Exit Sub
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value = "" Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Batch Number is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name)
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
            ' Enter on an empty manufacture or expiry date fills it with the company's BooksFrom
            ' date as dd-MM-yyyy. For example, 1 April books give "01-04-…".
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Nothing Then KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Nothing Then KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            'MovCol
            ColFrom = KpGridW1.Grid.CurrentCell.ColumnIndex
            ColTo = ColFrom
            For j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible Then
                    ColFrom = j
                    Exit For
                End If
            Next

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
                ' F3 is ignored while EnterKey_GridList is True and when the user lacks
                ' Account_Add rights. The new account's name is written into the cell only if
                ' frmAccount left a non-empty Master_F3. Both shared strings are then cleared so a
                ' later call does not reuse them.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.F3 And EnterKey_GridList = False Then
                    If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
                    frmAccount.Master_F3New = True
                    Master_F3 = ""
                    frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_F3
                    Master_F3 = ""
                    Master_AltM = ""
                End If
                ' Alt+M and Ctrl+M open the current supplier's account for editing, found by
                ' converting the cell's name to a code. The cell changes only if frmAccount
                ' returned a non-empty Master_AltM.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
                    If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
                    frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                    frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value, 2, 0)
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_AltM = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_AltM
                    Master_AltM = ""
                End If
                ' Enter on a blank supplier cell opens ListSupplier over the cell. When the list
                ' has items, a space followed by a backspace leaves its search text empty while
                ' still raising its key events.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = 0 Then
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1
                    ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ListSupplier.Visible = True
                    ListSupplier.Focus()
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1
                    If ListSupplier.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    Application.DoEvents()
                    Exit Sub
                End If
            End If

            ' The manufacturer column follows the supplier logic step for step, with ListManufac
            ' and GrdTag_ManufactureName.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And e.KeyCode = Keys.F3 And EnterKey_GridList = False Then
                    If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
                    frmAccount.Master_F3New = True
                    Master_F3 = ""
                    frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = Master_F3
                    Master_F3 = ""
                    Master_AltM = ""
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
                    If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
                    frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                    frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value, 2, 0)
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_AltM = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = Master_AltM
                    Master_AltM = ""
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value) = 0 Then
                    ListManufac.TextBox1.Text = ""
                    ListManufac.TextBox1.SelectionStart = 1
                    ListManufac.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListManufac.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListManufac.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ListManufac.Visible = True
                    ListManufac.Focus()
                    ListManufac.TextBox1.Text = ""
                    ListManufac.TextBox1.SelectionStart = 1
                    If ListManufac.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    Application.DoEvents()
                    Exit Sub
                End If
            End If

            If e.KeyCode = Keys.Enter Then
                ' VB evaluates this as (not on ColFrom And not 75) Or ColFrom > 75. For example,
                ' on column 3 with column 5 the next visible one, ColFrom and j are 5, so the
                ' cursor moves to column 5. On the last visible column ColFrom equals the current
                ' column, so the cursor drops to column 0 of the next row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColFrom And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColFrom > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ' CurrentRow is now the new row. If that row is empty and the three quantity
                    ' labels match MainQty, AltQty and SubQty, focus goes to Save instead of the
                    ' new row.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty Then
                        cmdSave.Focus()
                    End If
                End If
            End If
            ' Marking the key handled stops the grid's own Enter navigation from running after
            ' this handler has moved the cursor.
            e.Handled = True
        End If
    End Sub

    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        ' Enter is left to the KeyDown handler. Every other key is checked against the list before
        ' it reaches the box.
        If Asc(e.KeyChar) = Keys.Enter Then
        Else
            ' When the caret is at the start, the whole text is cleared, so typing there starts
            ' the search again rather than inserting before the old text.
            If txtRefList.SelectionStart = 0 Then txtRefList.Text = ""
            If e.KeyChar <> ChrW(Keys.Back) Then
                ' A character is accepted only if text plus that character begins some list entry.
                ' FindString ignores case. For example, with entries "B101" and "B205" and text
                ' "B1", typing "0" selects "B101", while typing "3" gives -1 and ChrW(0) throws
                ' the character away.
                RefList.SelectedIndex = RefList.FindString(txtRefList.Text + e.KeyChar)
                If RefList.SelectedIndex = -1 Then e.KeyChar = ChrW(0)
            Else
                ' Backspace is matched against the text before the deletion. KeyUp then matches
                ' again once the text has changed.
                RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
            End If
        End If
    End Sub

    Private Sub txtRefList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyUp
        ' KeyPress sees the text before the key is applied, so the list is matched here again
        ' after every key to follow the box's final text.
        RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
    End Sub

    ''' <summary>
    ''' Up/Down step through the batch list; Enter puts the chosen batch in the row's name cell,
    ''' fills the row from that batch (SetBatchInfo, then AlreadyBatchInfo) and returns to the
    ''' grid; Esc closes the list.
    ''' </summary>
    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyDown
        ' The row index is read first because focus and the visible controls change later in this
        ' handler.
        Dim Row As Integer = KpGridW1.Grid.CurrentCell.RowIndex
        ' Up and Down stop at the first and last entries instead of wrapping, and only those moves
        ' are marked handled.
        If e.KeyCode = Keys.Up And RefList.SelectedIndex > 0 Then
            RefList.SelectedIndex = RefList.SelectedIndex - 1
            e.Handled = True
        ElseIf e.KeyCode = Keys.Down And RefList.SelectedIndex < RefList.Items.Count - 1 Then
            RefList.SelectedIndex = RefList.SelectedIndex + 1
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then
            txtRefList.Visible = False
            RefList.Visible = False
            ' Enter with no matching entry (SelectedIndex -1) just closes the list, the same as
            ' Esc, and leaves the name cell blank.
            If e.KeyCode = Keys.Enter And RefList.SelectedIndex >= 0 Then
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Name).Value = RefList.Text
                SetBatchInfo(Row, RefList.Text)
                AlreadyBatchInfo(Row)
            End If
            ' Suppressing the key press keeps this Enter or Esc from reaching the KeyPress handler
            ' after the box is hidden.
            e.SuppressKeyPress = True
            KpGridW1.Focus()
        End If
    End Sub

End Class
