' Event handlers for the popup editors that float over the item grid KpGridW1. The supplier list
' and the lot narration box write their value into the current grid cell. They then move the
' current cell to the next visible column, to the next row, or to the save button when the row is
' the last one. F3 and Alt/Ctrl+M on the supplier list open frmAccount, which hands its result
' back through Master_F3 or Master_AltM before the list is reloaded. The batch reference box
' searches batchList by prefix as keys are typed, and the dropdown button hides every popup and
' toggles its own caption.
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles F3 (add account), Alt+M or Ctrl+M (modify account) and Enter; any other key leaves
    ''' at once. All three handled keys then run the same commit-and-move code below.
    ''' </summary>
    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown
        Dim column As Integer
        Dim j As Integer
        Dim k As Integer

        If e.KeyCode = Keys.F3 Then

            ' An add permission of zero blocks the F3 path before any dialog opens.
            If ConfUserControl.MasterDetails.Account_Add = 0 Then Exit Sub

            frmAccount.Master_F3New = True

            ' Cleared before the dialog so that an empty value afterwards means no account was
            ' added.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_F3 = "" Then Exit Sub

            ' The list is reduced to the single new account, so the commit step below reads it as
            ' the selection.
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_F3
            Master_F3 = ""


            EnterKey_GridList = True

        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = 0 Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The dialog receives the code looked up from the supplier name currently typed in the
            ' box.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_AltM
            Master_AltM = ""

        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If

        ' Starts as the current column and stays there if no later visible cell exists in this
        ' row.
        column = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim finalcolumn As Integer

        finalcolumn = column
        j = 0
        ' Example: the current column is 10, column 11 is hidden and column 12 is visible, so
        ' column and j both become 12.
        For j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                column = j
                Exit For
            End If
        Next


        ' The list's selected text is what gets committed, not whatever was typed.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = ListSupplier.TextBox1.Text
        ' An empty selection shows a message and stops without moving, so the list stays open.
        If ListSupplier.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListSupplier.TextBox1.Text = "" Then Exit Sub


        ' With a later visible column found before or at 85, the cell moves right to column j.
        ' Otherwise the row counts as finished.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> column And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or column > 85 Then

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
            KpGridW1.Focus()
        Else
            If (KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1) Then
                cmdSave.Focus()
            Else
                ' The first visible column of the row is used as the landing column in the next
                ' row.
                For j = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                        column = j
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(column)
                KpGridW1.Focus()
            End If
        End If
        Application.DoEvents()
        If e.KeyCode = Keys.Enter Then

        End If
        Application.DoEvents()
        ' Hidden only after the grid has the focus; the DoEvents calls let pending messages run in
        ' between.
        ListSupplier.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub txtLotNarration_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLotNarration.Text_KeyDown
        Dim column As Integer
        Dim j As Integer

        ' Escape leaves the box and the cell unchanged.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            ' Consumed here so Enter is not passed on to the textbox.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' Same next-visible-column scan as in the supplier handler, here with 75 as the last
            ' column that moves right.
            column = KpGridW1.Grid.CurrentCell.ColumnIndex
            For j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                    column = j
                    Exit For
                End If
            Next
            txtLotNarration.Visible = False

            ' The narration is written into the cell that was current before the move.
            KpGridW1.Grid.CurrentCell.Value = txtLotNarration.TextBox1.Text

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> column And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or column > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
                KpGridW1.Focus()
            Else
                If (KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1) Then
                    cmdSave.Focus()
                ElseIf KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                    KpGridW1.Focus()
                    ' An empty landing cell while the label quantity, converted with CDbl, equals
                    ' MainQty sends the focus straight to save.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus()
                    Else

                    End If
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus()
                    Else

                    End If
                End If
            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box hides it without writing its text to the grid.
    ''' </summary>
    Private Sub txtLotNarration_Text_LostFocus(sender As Object, e As EventArgs) Handles txtLotNarration.Text_LostFocus
        txtLotNarration.Visible = False
    End Sub

    Private Sub txtNumber_Load(sender As Object, e As EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtRefListBatch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefListBatch.KeyPress
        Dim lvi As ListViewItem
        Dim lvi1 As ListViewItem

        ' Character 13 is Enter, which does no search.
        If Asc(e.KeyChar) = 13 Then Exit Sub
        ' Typing with the caret at the start clears the box, so the search restarts from the typed
        ' character.
        If txtRefListBatch.SelectionStart = 0 Then txtRefListBatch.Text = ""

        If e.KeyChar <> vbBack Then

            For Each lvi In batchList.Items
                ' Case-insensitive prefix match on the text plus the new key. Example: the box
                ' holds "ab" and "c" is typed, so the first item whose first three letters are
                ' "ABC" is selected.
                If Mid(UCase(lvi.Text), 1, Len(txtRefListBatch.Text & e.KeyChar)) = UCase(txtRefListBatch.Text & e.KeyChar) Then
                    batchList.Items(lvi.Index).Selected = True
                    batchList.Items(lvi.Index).EnsureVisible()
                    batchList.Focus()
                    Exit For
                End If
            Next
        Else
            ' Backspace matches on the text less its last character, as the deletion leaves it.
            For Each lvi1 In batchList.Items
                ' Math.Max keeps the length at zero or above. With one character in the box, the
                ' prefix is empty, every item matches, and the first item is selected.
                If Mid(UCase(lvi1.Text), 1, Math.Max(Len(txtRefListBatch.Text) - 1, 0)) = UCase(Mid(txtRefListBatch.Text, 1, Math.Max(Len(txtRefListBatch.Text) - 1, 0))) Then
                    batchList.Items(lvi1.Index).Selected = True
                    batchList.Items(lvi1.Index).EnsureVisible()
                    batchList.Focus()
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub txtRefListBatch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefListBatch.TextChanged

    End Sub


    Private Sub cmdDropDown_Click(sender As Object, e As EventArgs) Handles cmdDropDown.Click
        ' Every popup editor, list and the master info label are hidden, so no popup stays open
        ' across the toggle.
        If txtRefListBatch.Visible Then txtRefListBatch.Visible = False
        If batchList.Visible Then batchList.Visible = False
        If txtRefListBCN.Visible Then txtRefListBCN.Visible = False
        If BCNList.Visible Then BCNList.Visible = False
        If txtRefList.Visible Then txtRefList.Visible = False
        If ParameterList.Visible Then ParameterList.Visible = False
        If txtDate.Visible Then txtDate.Visible = False
        If txtNumber.Visible Then txtNumber.Visible = False
        If txtParaOpen.Visible Then txtParaOpen.Visible = False
        If txtLotNarration.Visible Then txtLotNarration.Visible = False
        If LotNoList.Visible Then LotNoList.Visible = False
        If txtRefListLotNo.Visible Then txtRefListLotNo.Visible = False

        If ListSupplier.Visible Then ListSupplier.Visible = False
        If txtParaPredifine.Visible Then txtParaPredifine.Visible = False
        If lblMasterInfo.Visible = True Then lblMasterInfo.Visible = False


        ' Only the exact caption "Disable Dropdown" flips to "Enable Dropdown"; any other caption
        ' becomes "Disable Dropdown".
        If cmdDropDown.Text = "Disable Dropdown" Then
            cmdDropDown.Text = "Enable Dropdown"
        Else
            cmdDropDown.Text = "Disable Dropdown"
        End If
        KpGridW1.Focus()
    End Sub

    Private Sub txtParaPredifine_Load(sender As Object, e As EventArgs) Handles txtParaPredifine.Load

    End Sub
End Class
