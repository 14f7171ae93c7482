' Handles key presses in a data grid with five parameter columns, GrdTag_Param1 to GrdTag_Param5,
' and decides what each key does in the current cell. F9 recalculates the grid. Enter on a blank
' parameter column whose ConfigParam.PredefineN flag is 1 opens an inline pick overlay,
' txtParaPredifine. F3 or Alt+C opens the modal frmParameterPreDefine picker, which returns its
' choice through GlobalConstant.Master_F3. Any other Enter checks for a blank value and then moves
' to the next visible column, or to the next row's first parameter column. The blocks are tested
' top to bottom, and the first one that ends with Exit Sub decides the outcome.
Imports GALRAZO
Partial Public Class FrmFGParameterDetails2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Blocks that leave through Exit Sub skip the final e.Handled = True. Only the Escape branch
    ''' and the paths that reach the end of the method mark the key as handled.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' F9 returns right after recalculating, so no column checks or moves happen for that key.
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
            Exit Sub
        End If
        ' Escape is marked handled here, but the method keeps running. No later branch acts on
        ' Escape, so it reaches the final e.Handled = True unchanged.
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If

        ' Len is 0 both for an empty string and for a cell that holds Nothing, so a cell that was
        ' never edited also opens the overlay. A cell that already has text skips this block and
        ' falls through to the Enter handling further down.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            ' With PredefineN not 1, Enter on a blank cell goes to the confirm-or-continue dialog
            ' further down instead of the overlay.
            If ConfigParam.Predefine1 = 1 Then
                ' The text is cleared before SelectionStart is set. A TextBox caps SelectionStart
                ' at the text length, so on empty text the caret ends up at position 0.
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' GetCellDisplayRectangle is relative to Grid, so KpGridW1's Left and Top are
                ' added to place the overlay in the container that holds KpGridW1. Passing False
                ' returns the whole cell rectangle even when the cell is partly scrolled out of
                ' view.
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ' The list is emptied before ListLoadType is set, so stale entries from another
                ' parameter column never stay in the overlay.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = CybeVia.ListLoadType.Parameter1
                ' The short sleep and DoEvents let pending window messages run before the overlay
                ' is shown and given focus.
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                ' The overlay is focused before the SendKeys calls below, so the queued keystrokes
                ' go to it rather than to the grid.
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' For Param1 the keystrokes are sent only when the list already has items after
                ' DoEvents. The other four columns send them unconditionally.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    ' A space followed by a backspace leaves the overlay's text as it was but
                    ' still delivers typed input to the focused overlay.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        End If

        ' Same overlay sequence as for Param1, with ListLoadType set to Parameter2 and the
        ' keystrokes sent without the item-count check.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            If ConfigParam.Predefine2 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = CybeVia.ListLoadType.Parameter2
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Same overlay sequence for Param3, using ListLoadType Parameter3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            If ConfigParam.Predefine3 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = CybeVia.ListLoadType.Parameter3
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Same overlay sequence for Param4, using ListLoadType Parameter4.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            If ConfigParam.Predefine4 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = CybeVia.ListLoadType.Parameter4
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Same overlay sequence for Param5, using ListLoadType Parameter5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            If ConfigParam.Predefine5 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = CybeVia.ListLoadType.Parameter5
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' F3 and Alt+C act alike on a parameter column, and only when its PredefineN flag is 1.
        ' Unlike the Enter overlay, this picker opens even when the cell already holds a value.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine1 = 1 Then
                ' Master_F3 is cleared first, so a leftover value from an earlier pick cannot be
                ' read as this dialog's result.
                GlobalConstant.Master_F3 = ""
                ' The dialog receives the item group, the parameter's serial number (1 to 5) and
                ' that parameter's maximum character width. These values are set on every call
                ' because the form is disposed after each use.
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                ' ShowDialog blocks until the picker closes. The picker's only way of handing back
                ' a value is GlobalConstant.Master_F3.
                frmParameterPreDefine.ShowDialog()
                ' Disposing the VB default instance makes the next use of frmParameterPreDefine
                ' start from a new form.
                frmParameterPreDefine.Dispose()
                ' An empty Master_F3 means nothing was picked. The cell keeps its value, and the
                ' method exits without setting e.Handled.
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                End If
                ' The pick is written into the cell, and the method does not exit here. It goes on
                ' to the column search and, since the key is not Enter, ends at e.Handled = True
                ' without moving the cell.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                ' The shared value is cleared again, so code that reads Master_F3 later does not
                ' see this pick.
                GlobalConstant.Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        ' Same picker flow for Param2, with serial number 2 and ParaMaxChr2.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine2 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        ' Same picker flow for Param3, with serial number 3 and ParaMaxChr3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine3 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        ' Same picker flow for Param4, with serial number 4 and ParaMaxChr4.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine4 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        ' Same picker flow for Param5, with serial number 5 and ParaMaxChr5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine5 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        ' CurrentColIndex starts as the current column and keeps that value when no later column
        ' in this row is visible. That equality is what sends Enter to the row-end handling.
        Dim CurrentColIndex As Integer
        CurrentColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim curr As Integer
        ' curr keeps the starting column for the move test, because CurrentColIndex may be
        ' replaced by the loop.
        curr = CurrentColIndex
        Dim i As Integer
        ' After Exit For, CurrentColIndex holds the column that was found, and the move below uses it.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            ' A cell's Visible reflects both its column and its row, so hidden columns are skipped
            ' when looking for the next place to move.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible Then
                CurrentColIndex = i
                Exit For
            End If
        Next

        ' Everything below runs only for Enter. Other keys that reach this point do nothing more
        ' than get marked handled.
        If e.KeyCode = Keys.Enter Then
            ' The blank test applies only when the current column is this parameter column. In VB
            ' string comparison a cell holding Nothing also equals "", so an unset cell counts as
            ' blank.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                If ConfigParam.Predefine1 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    ' YesNoClick is preset to 0 before the OK/Cancel dialog opens. A dialog closed
                    ' without setting it is therefore treated the same as a refusal.
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    ' The dialog is shown modally with this form as owner, and it reports the
                    ' choice only through CompInfo.YesNoClick.
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    ' Only a YesNoClick other than 0 or 27 lets the blank value stand and the
                    ' cursor move on. Otherwise focus goes back to the grid and the cell stays
                    ' put.
                    If (CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27) Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Same blank check for Param2.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                If ConfigParam.Predefine2 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If (CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27) Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Same blank check for Param3.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                If ConfigParam.Predefine3 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If (CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27) Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Same blank check for Param4.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                If ConfigParam.Predefine4 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If (CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27) Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Same blank check for Param5.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                If ConfigParam.Predefine5 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If (CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27) Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Moves right to column CurrentColIndex when a later visible column exists and the current column is
            ' not 75. It also moves whenever a later visible column's index is above 75.
            ' Otherwise, as on the row's last visible column, the row-end handling below runs.
            If ((KpGridW1.Grid.CurrentCell.ColumnIndex <> CurrentColIndex) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75)) Or (CurrentColIndex > 75 And CurrentColIndex <> curr) Then

                ' Example: on column 75 with column 78 as the next visible one, the first test
                ' fails because the column is 75. The second test holds, since 78 > 75 and 78
                ' differs from curr, so the cell moves to 78. With no later visible column,
                ' CurrentColIndex equals curr and neither test holds.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColIndex)
            Else

                ' At the row's end, focus wraps to Param1 of the next row. On the last row the
                ' cell stays where it is.
                If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                End If

                ' After the move above, CurrentRow is already the next row, so this test looks one
                ' row further on. If that row's cell in the current column is Nothing and
                ' lblMainQty's number equals MainQty, focus goes to cmdSave. AndAlso stops
                ' Rows(index + 1) from being evaluated on the last row. lblMainQty.Text must be
                ' convertible by CDbl.
                If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 AndAlso ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing) And (CDbl(lblMainQty.Text) = MainQty)) Then
                    cmdSave.Focus()
                End If
            End If
        End If

        ' Marks the key as handled for every path that reaches the end, so the grid does not apply
        ' its own default handling on top of the moves made above.
        e.Handled = True
    End Sub
End Class
