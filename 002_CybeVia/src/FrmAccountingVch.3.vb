' Turns a printable key typed into the voucher grid into editing of the current cell. A floating
' editor is placed exactly over the cell, shown, focused and seeded with the typed character. The
' current column picks the editor: lstDC for the D/C column, ListMaster for the account, txtNumber
' for the amounts, ListInstType for the instrument type, and txtDescription for the narration and
' instrument number. For the account column, the voucher type and the row's debit/credit position
' pick which account list ListMaster loads. Amount entry is refused until the row has an account,
' and the cursor is sent back to the account cell.
Imports System.Drawing.Printing

Partial Public Class FrmAccountingVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each column test below is a separate If, not an ElseIf, but a cell has only one column
    ''' index, so at most one editor opens per key. The only early exit is the missing-account
    ''' warning.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' These counters are used only for voucher type 15, to count the debit or credit rows
        ' already entered.
        Dim DrCount, DrRow, CrCount, CrRow As Integer

        ' Tab (9), Enter (13) and Backspace (8) fall through with no editor, so the grid keeps its
        ' own navigation and deletion for these keys.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 8 Then
        Else
            ' lstDC seeded with the key lets a user type "D" or "C" and land on the matching item
            ' straight away.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
                lstDC.TextBox1.SelectionStart = 1
                ' The cell rectangle is relative to the grid, so KpGridW1's Left and Top are added
                ' to place the editor over the cell. Passing False for cutOverflow returns the
                ' full cell size even when the cell is partly scrolled out of view.
                lstDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                lstDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                lstDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                lstDC.Visible = True
                lstDC.Focus()
                lstDC.TextBox1.Text = e.KeyChar
                ' FindString does a prefix match and returns -1 when nothing matches, so an
                ' unmatched key leaves the list with no selection.
                lstDC.ListBox1.SelectedIndex = lstDC.ListBox1.FindString(e.KeyChar)
                ' Set again after the text is assigned: with one seeded character, position 1 puts
                ' the caret after it, so the next keystroke appends rather than replaces.
                lstDC.TextBox1.SelectionStart = 1
                ' Raised after each editor opens here, except the account list. It tells code
                ' elsewhere that the Enter key is not valid while the floating editor is active.
                CompInfo.EnterKey_NotValid = True
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account Then
                ' The key's KeyDown (RowColEnter) may already have opened and loaded the list; the key then only seeds it.
                If Not ListMaster.Visible Then ListMaster.ListBox1.Items.Clear()
                ' Voucher types 14 and 19 are mirror images. The first row on the checked side
                ' (index-0 cell "D" for 14, "C" for 19) lists bank and cash accounts, and every
                ' other row lists parties.
                If Vchtype = 14 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                        ' IsDrFirstRow receives only the row index. Its answer alone decides
                        ' between the bank/cash list and the party list for that row.
                        If IsDrFirstRow(KpGridW1.Grid.CurrentRow.Index) Then
                            ListMaster.ListLoadType = ListLoadType.BankCashVchAcc
                        Else
                            ListMaster.ListLoadType = ListLoadType.AccountingVchPartyList
                        End If
                    Else
                        ListMaster.ListLoadType = ListLoadType.AccountingVchPartyList
                    End If
                ElseIf Vchtype = 19 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                        If IsDrFirstRow(KpGridW1.Grid.CurrentRow.Index) Then
                            ListMaster.ListLoadType = ListLoadType.BankCashVchAcc
                        Else
                            ListMaster.ListLoadType = ListLoadType.AccountingVchPartyList
                        End If
                    Else
                        ListMaster.ListLoadType = ListLoadType.AccountingVchPartyList
                    End If
                ElseIf Vchtype = 16 Then
                    ' Type 16 always uses the plain account list, whatever the row's side.
                    ListMaster.ListLoadType = ListLoadType.Account
                ElseIf Vchtype = 17 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                        ' Types 17 and 18 follow the same pattern as 14 and 19 but offer sundry
                        ' debtor/creditor accounts on the first checked row, and plain accounts
                        ' elsewhere.
                        If IsDrFirstRow(KpGridW1.Grid.CurrentRow.Index) Then
                            ListMaster.ListLoadType = ListLoadType.AccountSundryDrCr
                        Else
                            ListMaster.ListLoadType = ListLoadType.Account
                        End If
                    Else
                        ListMaster.ListLoadType = ListLoadType.Account
                    End If
                ElseIf Vchtype = 18 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                        If IsDrFirstRow(KpGridW1.Grid.CurrentRow.Index) Then
                            ListMaster.ListLoadType = ListLoadType.AccountSundryDrCr
                        Else
                            ListMaster.ListLoadType = ListLoadType.Account
                        End If
                    Else
                        ListMaster.ListLoadType = ListLoadType.Account
                    End If
                ElseIf Vchtype = 15 Then
                    ' Type 15 counts rows on the same side as the current row, scanning from the
                    ' top and stopping at the first row with an empty D/C cell. Len of an empty or
                    ' Nothing value is 0. For example, D, C, D, then blank gives DrCount 2, so the
                    ' Account list is used; D, C, then blank gives 1, so BankCashVchAcc is used.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                        DrCount = 0
                        For DrRow = 0 To KpGridW1.Grid.RowCount - 1
                            If Len(KpGridW1.Grid.Rows(DrRow).Cells(GrdTag_DC).Value) = 0 Then
                                Exit For
                            End If
                            If KpGridW1.Grid.Rows(DrRow).Cells(0).Value = "D" Then DrCount = DrCount + 1
                        Next
                        If Not ListMaster.Visible Then ListMaster.ListBox1.Items.Clear()
                        ' A count of 0 (for example, when the first row's D/C cell is empty)
                        ' matches neither test, so ListLoadType keeps whatever value it already
                        ' had.
                        If DrCount = 1 Then ListMaster.ListLoadType = ListLoadType.BankCashVchAcc
                        If DrCount > 1 Then ListMaster.ListLoadType = ListLoadType.Account
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                        CrCount = 0
                        For CrRow = 0 To KpGridW1.Grid.RowCount - 1
                            If Len(KpGridW1.Grid.Rows(CrRow).Cells(GrdTag_DC).Value) = 0 Then
                                Exit For
                            End If
                            If KpGridW1.Grid.Rows(CrRow).Cells(0).Value = "C" Then CrCount = CrCount + 1
                        Next
                        If Not ListMaster.Visible Then ListMaster.ListBox1.Items.Clear()
                        If CrCount = 1 Then ListMaster.ListLoadType = ListLoadType.BankCashVchAcc
                        If CrCount > 1 Then ListMaster.ListLoadType = ListLoadType.Account
                    End If
                End If
                ' Unlike the other branches, this one leaves CompInfo.EnterKey_NotValid unchanged.
                ListMaster.TextBox1.SelectionStart = 1
                ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMaster.Visible = True
                ListMaster.Focus()
                ListMaster.TextBox1.Text = e.KeyChar
                ListMaster.ListBox1.SelectedIndex = ListMaster.ListBox1.FindString(e.KeyChar)
                ListMaster.TextBox1.SelectionStart = 1
                ' A space and then a backspace are queued to the now-focused list. Its text goes
                ' through two more keystroke edits, ending back at the seeded character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If

            ' The debit editor opens only on a row marked "D" in the D/C column, and the credit
            ' branch below only on a "C" row. An amount key on the opposite side opens nothing.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" Then
                ' Trim plus Len treats a blank or all-space account as not selected.
                If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value)) = 0 Then
                    My.Forms.frmMsgOk.MsgImg.Image = My.Resources.cry
                    My.Forms.frmMsgOk.lblTitle.Text = "Warning"
                    My.Forms.frmMsgOk.lblMsg.Text = "Can't allow to enter amount without selecting the account."
                    My.Forms.frmMsgOk.ShowDialog()
                    My.Forms.frmMsgOk.Dispose()
                    ' Moving the current cell back to the account column makes the next key open
                    ' the account list instead of the amount editor.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
                    KpGridW1.Focus()
                    Exit Sub
                End If
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                ' Val keeps only a numeric start. The key "7" seeds 7, while a letter or a lone
                ' "." seeds 0, so a non-digit first key starts the amount at zero.
                txtNumber.TextBox1.Text = Val(e.KeyChar)
                txtNumber.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True
            End If

            ' Same guard and editor as the debit branch, for the credit column on "C" rows.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value)) = 0 Then
                    My.Forms.frmMsgOk.MsgImg.Image = My.Resources.cry
                    My.Forms.frmMsgOk.lblTitle.Text = "Warning"
                    My.Forms.frmMsgOk.lblMsg.Text = "Can't allow to enter amount without selecting the account."
                    My.Forms.frmMsgOk.ShowDialog()
                    My.Forms.frmMsgOk.Dispose()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
                    KpGridW1.Focus()
                    Exit Sub
                End If
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = Val(e.KeyChar)
                txtNumber.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True
            End If

            ' Short narration is free text, so the key is copied as is, with no list lookup.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                txtDescription.TextBox1.SelectionStart = 1
                txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.Text = e.KeyChar
                txtDescription.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True
            End If

            ' ListInstType works like lstDC: it is seeded with the key and the first item starting
            ' with it is selected.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType Then
                ListInstType.TextBox1.SelectionStart = 1
                ListInstType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListInstType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListInstType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListInstType.Visible = True
                ListInstType.Focus()
                ListInstType.TextBox1.Text = e.KeyChar
                ListInstType.ListBox1.SelectedIndex = ListInstType.ListBox1.FindString(e.KeyChar)
                ListInstType.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True
            End If

            ' The instrument number shares the txtDescription editor with the narration. No editor
            ' opens while the instrument type is "--N.A.--".
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value <> "--N.A.--" Then
                txtDescription.TextBox1.SelectionStart = 1
                txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.Text = e.KeyChar
                txtDescription.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True
            End If
        End If
    End Sub


End Class
