' Handles keys pressed in the KpGridW1 grid: F9 deletes a row and recalculates, F3 on a parameter
' column opens the modal frmParameterPreDefine picker, and Enter either opens an inline lookup,
' rejects a blank cell or moves the cursor to the next visible column or the next row. On an empty
' RefNo cell, Enter overlays txtRefFinishGoods on the cell with FinishGoodsList beneath it. On an
' empty parameter cell whose setting enables it, Enter overlays the txtParaPredifine popup. Each
' parameter column's setting is a "@@@@@"-delimited string in tmpParaSetting, found by its offset
' from GrdTag_Param1, and Master_F3 carries the picker's result back into the cell. The lookup and
' F3 branches run before the blank checks, so an empty cell with a list enabled opens its lookup
' instead of raising an error.
Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form


    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' F9 removes the row through KpGridW1_Row_DeleteRow first, so the recalculation in the
        ' next If works on the grid without that row.
        If e.KeyCode = Keys.F9 Then
            Call KpGridW1_Row_DeleteRow(sender)
        End If

        ' Everything after this sits in the Else, so F9 skips the lookups, the blank checks and
        ' the e.Handled assignment at the end, while every other key runs through them.
        If e.KeyCode = Keys.F9 Then
            Call RecalculateGrid()
        Else

        ' Escape matches none of the Enter or F3 branches below, so after this it also falls
        ' through to the final e.Handled = True.
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If

        ' Because And does not short-circuit, the RefNo cell is read on every key whatever the
        ' current column, and an unset cell compares equal to "" so it counts as blank.
        If e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
            ' The list is filled for ItemMasterCode before anything is shown, so the item count
            ' tested below reflects the loaded rows.
            LoadMIRECRef(FinishGoodsList, ItemMasterCode)
            txtRefFinishGoods.Text = ""
            txtRefFinishGoods.SelectionStart = 1
            txtRefFinishGoods.Visible = True
            txtRefFinishGoods.Size = KpGridW1.Grid.CurrentCell.Size
            ' GetCellDisplayRectangle is relative to the grid, so adding KpGridW1.Left and Top
            ' converts it to form coordinates; a cell at x=120 in a grid placed at x=10 puts the
            ' box at x=130.
            txtRefFinishGoods.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefFinishGoods.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefFinishGoods.Focus()

            ' The list hangs 5 pixels below the overlay box and spans the full grid width from the
            ' grid's left edge, not from the cell's.
            FinishGoodsList.Left = KpGridW1.Left
            FinishGoodsList.Top = txtRefFinishGoods.Top + txtRefFinishGoods.Height + 5
            FinishGoodsList.Visible = True
            FinishGoodsList.Width = KpGridW1.Width

            ' Focus moves into the list only when it has rows, with its first item preselected; an
            ' empty list leaves focus in txtRefFinishGoods, and the Exit Sub leaves e.Handled
            ' unset either way.
            If FinishGoodsList.Items.Count > 0 And FinishGoodsList.Visible = True Then
                Me.FinishGoodsList.TopItem.Selected = True
                FinishGoodsList.Focus()
            End If
            Exit Sub
        End If

        ' Enter on an empty Param1 cell. Each parameter block reads its setting at index (column
        ' minus GrdTag_Param1) in tmpParaSetting, so Param1 uses entry 0.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            Dim ParaSettings() As String
            ' The setting needs at least two "@@@@@"-separated fields: field 1 switches the
            ' predefined list on, and field 0 becomes the width limit in the F3 branch.
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            ' Val turns a non-numeric flag into 0, so only a flag of 1 opens the popup; any other
            ' value lets Enter fall through to the blank-parameter error further down.
            If Val(ParaSettings(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ' The shared popup's list is cleared before ListLoadType names the parameter to
                ' load, so items left from another column are not shown.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                ' The short sleep and DoEvents let pending window messages run before the popup is
                ' made visible and focused.
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' The space and backspace are queued to the focused popup textbox, leaving its
                ' text empty after two edits. For Param1 they are sent only when the list already
                ' has items.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Application.DoEvents()
                Exit Sub
            End If

        End If


        ' Param2 to Param5 repeat the Param1 block with their own ListLoadType, but send the space
        ' and backspace whether or not the list has items and omit the trailing DoEvents.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            Dim ParaSettings() As String
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            If Val(ParaSettings(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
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

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            Dim ParaSettings() As String
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            If Val(ParaSettings(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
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

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            Dim ParaSettings() As String
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            If Val(ParaSettings(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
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

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            Dim ParaSettings() As String
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            If Val(ParaSettings(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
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

        ' F3 opens the picker whether or not the cell already holds a value, provided the column's
        ' flag is 1; ParameterSrno carries the 1-based parameter number, 1 to 5 across the five
        ' blocks.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.F3 Then
            Dim ParaSettings() As String
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            If Val(ParaSettings(1)) = 1 Then
                ' Master_F3 is cleared before the dialog so a value left from an earlier pick
                ' cannot be taken as a new one.
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                ' Field 0 of the column's setting string becomes the picker's ParaMaxWidthChr.
                frmParameterPreDefine.ParaMaxWidthChr = ParaSettings(0)

                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                ' Whatever Master_F3 holds once the modal dialog closes is the result. Still empty
                ' means no pick, so the cell is left unchanged and the key is not marked handled.
                If Master_F3 = "" Then
                    Exit Sub
                End If
                ' A pick overwrites the current cell and Master_F3 is cleared again; execution
                ' then continues to the end, where the key is marked handled.
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.F3 Then
            Dim ParaSettings() As String
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            If Val(ParaSettings(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = ParaSettings(0)

                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.F3 Then
            Dim ParaSettings() As String
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            If Val(ParaSettings(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = ParaSettings(0)

                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.F3 Then
            Dim ParaSettings() As String
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            If Val(ParaSettings(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = ParaSettings(0)

                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.F3 Then
            Dim ParaSettings() As String
            ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            If Val(ParaSettings(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                ParaSettings = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = ParaSettings(0)

                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        ' Finds the first visible column to the right of the current one in this row. ThisCol
        ' stays equal to the current column when none exists, which marks the row's last visible
        ' column. From column 4, with 5 hidden and 6 visible, ThisCol becomes 6.
        Dim CellCol, ThisCol As Integer
        ThisCol = KpGridW1.Grid.CurrentCell.ColumnIndex

        ' On Exit For, CellCol equals ThisCol. The move below reads CellCol only when ThisCol
        ' differs from the current column, so the past-the-end value left by a full loop is never
        ' used.
        For CellCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CellCol).Visible = True Then
                ThisCol = CellCol
                Exit For
            End If
        Next


        ' Enter checks the cell being left before the cursor moves. Each failure resets
        ' CompInfo.YesNoClick, shows frmMsgOk modally, returns focus to the grid and exits without
        ' marking the key handled.
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Ref No. is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If

            ' A parameter cell reaches this check blank only when its flag is not 1, since an
            ' empty flagged cell already opened the popup above and exited.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If

            ' The parentheses group the Or. This reads as a visible column lies to the right and
            ' (the current column is not 75 or ThisCol is past 75). When true, the cursor moves right
            ' within the row. Otherwise it goes to the next row's RefNo cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ThisCol And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ThisCol > 75) Then
                ' CellCol equals ThisCol on this path; from column 4 with column 6 the next
                ' visible one, the cursor lands on column 6 of the same row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CellCol)
            Else
                ' At the row's last visible column the cursor wraps to RefNo in the next row.
                ' Assigning CurrentCell makes that row current, so the test below reads the new
                ' row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_RefNo)

                ' If the new row's first cell is empty and the number shown in lblMainQty equals
                ' MainQty, focus jumps to cmdSave. CDbl requires the label to hold numeric text.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                End If

            End If
        End If
        ' Reached by every non-F9 key that no branch exited on, including Escape and an F3 pick,
        ' so those keys are marked handled.
        e.Handled = True
        End If
    End Sub
End Class
