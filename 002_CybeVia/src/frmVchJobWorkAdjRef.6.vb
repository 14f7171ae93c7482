' Handles keys pressed in grid KpGridW1. F9 deletes the current row and recalculates. Enter on a
' blank reference cell opens the FinishGoodsList pop-up under a text box laid over that cell.
' Enter or F3 on any of the five parameter columns opens the txtParaPredifine list or the
' frmParameterPreDefine picker, if that column's setting allows it. Each column's setting is read
' from tmpParaSetting by the column's offset from GrdTag_Param1 and split on "@@@@@": part 0 is a
' maximum width and part 1 is an enable flag. Any other Enter first rejects a blank cell, then
' moves to the next visible column or to the next row.
Imports System.Windows.Forms
Imports BarcodeLib

Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each key the grid reports. Every key except F9 that does not open the reference
    ''' pop-up ends at the e.Handled line at the bottom, unless an earlier Exit Sub leaves first. So
    ''' the grid's own handling is suppressed for those keys.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' The row is deleted here and the grid is recalculated in the separate If below. Deletion
        ' must come first so that RecalculateGrid sees the rows that remain.
        If e.KeyCode = Keys.F9 Then
            KpGridW1_Row_DeleteRow(sender)
        End If

        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
        Else
            ' Escape is only marked handled here and is not returned from. It still goes through
            ' the checks below, none of which act on Escape, and it ends handled at the bottom.
            If e.KeyCode = Keys.Escape Then
                e.Handled = True
            End If

            ' VB's And evaluates every operand, so CurrentRow and CurrentCell are both read even
            ' when the key is not Enter. The grid must therefore always have a current cell when
            ' this runs.
            If e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                ' Fills FinishGoodsList for ItemMasterCode before the list is shown, so the pop-up
                ' opens with the current entries.
                LoadMIRECRef(FinishGoodsList, ItemMasterCode)
                txtRefFinishGoods.Text = ""
                txtRefFinishGoods.SelectionStart = 1
                txtRefFinishGoods.Visible = True
                txtRefFinishGoods.Size = KpGridW1.Grid.CurrentCell.Size
                ' The cell rectangle is in grid coordinates and is shifted only by KpGridW1's own
                ' Left and Top. The text box lines up with the cell only when it shares KpGridW1's
                ' container. Example: cell Left 120 with KpGridW1.Left 10 gives 130.
                txtRefFinishGoods.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefFinishGoods.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefFinishGoods.Focus()

                ' The list is placed under the overlaid text box with a 5-pixel gap and stretched
                ' to the grid's width. Example: text box Top 200 and Height 20 give list Top 225.
                FinishGoodsList.Left = KpGridW1.Left
                FinishGoodsList.Top = txtRefFinishGoods.Top + txtRefFinishGoods.Height + 5
                FinishGoodsList.Visible = True
                FinishGoodsList.Width = KpGridW1.Width
                ' Focus moves to the list with its top item selected only when there are entries.
                ' An empty list leaves focus in the text box.
                If FinishGoodsList.Items.Count > 0 And FinishGoodsList.Visible = True Then
                    FinishGoodsList.TopItem.Selected = True
                    FinishGoodsList.Focus()
                End If
            Else
                'Load List for Parameter
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
                    ' Index example: with GrdTag_Param1 = 10 and the current column 10, entry 0 of
                    ' tmpParaSetting is used. Every setting string must contain "@@@@@", or
                    ' reading element 1 fails.
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    ' Only a flag value of 1 opens the predefined list. For any other value the
                    ' flow falls through to the blank check further down.
                    If Val(TmpSetArr(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        ' Left, Top and Width are copied from the current cell's display
                        ' rectangle, offset by the grid's position, so the control covers the cell
                        ' exactly.
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        ' The list is cleared and ListLoadType is set to Parameter1 before the
                        ' control is shown. This tells the shared txtParaPredifine control which
                        ' parameter it is serving.
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                        ' Pauses briefly and processes pending window messages before the control
                        ' is made visible and focused.
                        Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        ' In the Parameter1 branch, the space-then-backspace keystrokes are sent
                        ' only when the list already has entries, and DoEvents runs again
                        ' afterwards. The Parameter2 to Parameter5 branches always send them.
                        If txtParaPredifine.ListBox1.Items.Count > 0 Then
                            ' Types a space into the focused control and erases it. Its text
                            ' changes twice and ends empty, so any logic that reacts to typing
                            ' runs with an empty entry.
                            SendKeys.Send(" ")
                            SendKeys.Send("{backspace}")
                        End If
                        Application.DoEvents()
                        ' Returns without setting e.Handled, so the Enter key is not marked
                        ' handled when the list opens.
                        Exit Sub
                    End If
                End If
                ' Same as the Parameter1 branch but for Parameter2. The setting index is still
                ' taken relative to GrdTag_Param1.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    If Val(TmpSetArr(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                        Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        Exit Sub
                    End If
                End If
                ' Parameter3 version of the predefined-list branch. It sends the space and
                ' backspace keystrokes without checking the item count.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    If Val(TmpSetArr(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                        Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        Exit Sub
                    End If
                End If
                ' Parameter4 version of the predefined-list branch.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    If Val(TmpSetArr(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                        Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        Exit Sub
                    End If
                End If
                ' Parameter5 version of the predefined-list branch.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    If Val(TmpSetArr(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                        Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        Exit Sub
                    End If
                End If

                'Master F3 Window
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.F3 Then
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    If Val(TmpSetArr(1)) = 1 Then
                        ' Clears the shared result before opening the dialog, so a value left over
                        ' from an earlier pick cannot be taken as this one.
                        GlobalConstant.Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                        ' ParameterSrno tells the picker which parameter (1 to 5) it is serving.
                        ' ParaMasterGrpCode limits it to the current item group.
                        frmParameterPreDefine.ParameterSrno = 1
                        TmpSetArr = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                        ' Part 0 of the setting must be numeric, or CInt throws before the dialog
                        ' opens.
                        frmParameterPreDefine.ParaMaxWidthChr = CInt(TmpSetArr(0))
                        frmParameterPreDefine.ShowDialog()
                        ' Disposes the default form instance after the dialog closes, so the next
                        ' use starts a fresh form and the properties above must be set again each
                        ' time.
                        frmParameterPreDefine.Dispose()
                        ' An empty result means nothing was picked. The cell is left unchanged and
                        ' the key is not marked handled.
                        If GlobalConstant.Master_F3 = "" Then
                            Exit Sub
                        End If
                        ' Writes the picked value into the cell and clears the shared field. There
                        ' is no Exit Sub here, so the flow continues through the navigation code.
                        ' That code acts only on Enter, so F3 ends handled at the bottom.
                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If
                ' Parameter2 version of the F3 picker.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.F3 Then
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    If Val(TmpSetArr(1)) = 1 Then
                        GlobalConstant.Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                        frmParameterPreDefine.ParameterSrno = 2
                        TmpSetArr = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                        frmParameterPreDefine.ParaMaxWidthChr = CInt(TmpSetArr(0))
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        If GlobalConstant.Master_F3 = "" Then
                            Exit Sub
                        End If
                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If
                ' Parameter3 version of the F3 picker.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.F3 Then
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    If Val(TmpSetArr(1)) = 1 Then
                        GlobalConstant.Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                        frmParameterPreDefine.ParameterSrno = 3
                        TmpSetArr = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                        frmParameterPreDefine.ParaMaxWidthChr = CInt(TmpSetArr(0))
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        If GlobalConstant.Master_F3 = "" Then
                            Exit Sub
                        End If
                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If
                ' Parameter4 version of the F3 picker.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.F3 Then
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    If Val(TmpSetArr(1)) = 1 Then
                        GlobalConstant.Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                        frmParameterPreDefine.ParameterSrno = 4
                        TmpSetArr = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                        frmParameterPreDefine.ParaMaxWidthChr = CInt(TmpSetArr(0))
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        If GlobalConstant.Master_F3 = "" Then
                            Exit Sub
                        End If
                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If
                ' Parameter5 version of the F3 picker.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.F3 Then
                    Dim TmpSetArr() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                    If Val(TmpSetArr(1)) = 1 Then
                        GlobalConstant.Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                        frmParameterPreDefine.ParameterSrno = 5
                        TmpSetArr = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", , CompareMethod.Binary)
                        frmParameterPreDefine.ParaMaxWidthChr = CInt(TmpSetArr(0))
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        If GlobalConstant.Master_F3 = "" Then
                            Exit Sub
                        End If
                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If

                ' sColumn starts at the current column and is replaced by the first visible column
                ' to its right. If it still equals the current column after the loop, no visible
                ' column remains in this row.
                Dim sColumn, tColumn As Integer
                sColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
                tColumn = sColumn

                Dim K As Integer
                ' If the loop ends without finding a visible column, K is left at ColumnCount.
                ' Example: current column 4, columns 5 and 6 hidden, and ColumnCount 7 leave
                ' sColumn at 4 and K at 7.
                For K = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(K).Visible = True Then
                        sColumn = K
                        Exit For
                    End If
                Next

                If e.KeyCode = Keys.Enter Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                        ' Each blank-cell message resets YesNoClick, shows frmMsgOk modally over
                        ' this form, disposes it and returns focus to the grid. The current cell
                        ' does not move.
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Ref No. is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    ' A blank parameter reaches this check only when its flag is not 1, because
                    ' columns with flag 1 open the list and exit above.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If

                    ' The comparisons chain left to right, and And binds tighter than Or. The test
                    ' is ((next visible column found) And current column <> 75) Or sColumn > 75.
                    ' Example: current 3, next visible 5 means it moves to column 5 through K.
                    ' When no column is found below 75, control goes to the Else branch.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = sColumn = False And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or sColumn > 75 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(K)
                    Else
                        ' Goes to the reference column of the row below, so a row must exist after
                        ' the current one.
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_RefNo)
                        ' After the move, CurrentRow is the new row. If that row's first cell is
                        ' empty and lblMainQty shows MainQty, focus jumps to the save button.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty Then
                            cmdSave.Focus()
                        End If
                    End If
                End If
                ' Marks every key that reaches this point as handled, including Enter after it has
                ' moved the cell. This stops the grid's own navigation from moving the cell a
                ' second time.
                e.Handled = True
                Exit Sub
            End If
        End If
    End Sub

End Class
