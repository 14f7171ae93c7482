' Edits grid cells on this job-work adjustment form through floating text editors. On Enter, each
' editor writes its text into the grid's current cell and can prefill the row's quantity cells
' with what is still left to allocate. It then moves the cursor to the next visible column, to the
' next row, or to the Save button. The handlers share the grid's current cell and the quantity
' totals and labels, and they talk to the message dialogs through YesNoClick.
Imports CybeVia.NewGlobalConstant
Imports GALRAZO
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim i, OldInd, NewInd As Integer
        ' Escape has an empty branch, so the editor keeps its text and stays where it is.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' OldInd ends as the first visible column to the right, and i then equals it. If there
            ' is none, OldInd keeps the current column and i runs past the last column. For
            ' example, with the cursor in column 3, column 4 hidden and column 5 visible, both
            ' become 5.
            OldInd = KpGridW1.Grid.CurrentCell.ColumnIndex
            NewInd = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            For i = NewInd To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    OldInd = i
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

            ' Only a row with no main quantity is prefilled, with the remainder of each total
            ' after the label text is taken as a number. For example, MainQty 10 with lblMainQty
            ' showing 4 writes 6, formatted to QtyDecimal places.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)

            End If

            ' And binds tighter than Or here, so the test is (a visible column lies ahead and the
            ' cursor is not in column 85) or that column lies beyond 85. Otherwise the cursor
            ' leaves the row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> OldInd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or OldInd > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()

            Else
                ' On the last row there is no next row to move to, so focus goes to the Save
                ' button.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' From this editor the cursor moves to the next row's Param1 cell when it is
                    ' visible, else to its first visible column.
                    OldInd = GrdTag_Param1
                    If Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1).Visible Then
                        For i = 0 To KpGridW1.Grid.ColumnCount - 1
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(i).Visible = True Then
                                OldInd = i
                                Exit For
                            End If
                        Next
                    End If
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(OldInd)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub

    ''' <summary>
    ''' Works like the txtName editor. The difference is that it recalculates the grid after writing
    ''' the value.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        Dim i, OldInd, NewInd, NewInd1 As Integer
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            OldInd = KpGridW1.Grid.CurrentCell.ColumnIndex
            NewInd = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            For i = NewInd To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    OldInd = i
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text


            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)

            End If


            ' RecalculateGrid runs after the typed value and any prefilled quantities are in the
            ' row, and before the cursor moves.
            Call RecalculateGrid()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> OldInd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or OldInd > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' The visible column is found using the current row's cells, and that index is
                    ' then used on the next row.
                    For NewInd1 = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NewInd1).Visible = True Then
                            OldInd = NewInd1
                            Exit For
                        End If
                    Next

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(OldInd)
                    KpGridW1.Focus()

                End If
            End If
        End If
    End Sub

    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' YesNoClick is cleared first, so a value left over from an earlier dialog is not taken as
        ' this answer.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.text = "Quit"
        frmMsgYesNo.lblMsg.text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' The form closes only when the dialog leaves YesNoClick at 1 or 27, and the flag is
        ' cleared again for the next dialog. Any other value keeps the form open.
        If YesNoClick = 1 Or YesNoClick = 27 Then
            YesNoClick = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes at once, without the confirmation that cmdQuit asks for.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReference.Text_KeyDown
        Dim i, OldInd, NewInd As Integer
        ' The next visible column is worked out on every key, but only Enter makes use of it.
        OldInd = KpGridW1.Grid.CurrentCell.ColumnIndex
        NewInd = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        For i = NewInd To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                OldInd = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            Dim RowIndex As Integer
            ' Only rows above the current one are checked, by exact untrimmed text against column
            ' 0. On a match the editor stays open and focused, and nothing is written.
            For RowIndex = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                If txtReference.TextBox1.Text = KpGridW1.Grid.Rows(RowIndex).Cells(0).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.text = "Invalid Data !"
                    frmMsgOk.lblMsg.text = "Duplicate Ref No"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Focus()
                    Exit Sub
                End If
            Next

            ' The second check runs against stored records for this party, item and voucher, using
            ' the trimmed text. The message shown is whatever MsgRefInformation holds after the
            ' call. The editor is hidden and the cell keeps its old value.
            If CheckMIRec_RefDuplicate(MsgRefInformation, PartyCode, ItemMasterCode, Trim(txtReference.TextBox1.Text), Vchcode, 0) = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.text = "Invalid Data !"
                frmMsgOk.lblMsg.text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If

            ' Defaults are filled in only when a reference goes into column 0 of a row with no
            ' main quantity and an empty, hidden Param1. The remaining quantities are filled in,
            ' formatted with KPCurrencyFormat rather than KPQuantityFormat, and all five parameter
            ' cells are set to empty strings.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Visible Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = ""
                End If
            End If

            ' The current cell is assigned to itself before the text is written. The editor is
            ' then hidden and cleared, so its next use starts empty.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            Application.DoEvents()

            ' The same movement test is used as in the other editors, but it is made after the
            ' editor has been hidden and the grid has focus.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> OldInd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or OldInd > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' When no visible column lies to the right, and the cursor is not in column 85, it
                ' stays where it is. Otherwise it jumps to column 0 of the next row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = OldInd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            ' The grid is recalculated after the new reference is written and the cursor has
            ' moved.
            RecalculateGrid()
        End If
    End Sub

End Class
