' Handles the Enter, F3, Alt+C, Alt+M and Ctrl+M keys in the form's KpGridW1 grid, which holds
' bin, location, process, item and reference columns. F3 or Alt+C opens a master form to add a
' record, and Alt+M or Ctrl+M opens one to modify the record named in the cell. A dialog hands its
' result back through the shared GlobalConstant.Master_F3 or Master_AltM value, which is copied
' into the cell and then cleared. Enter on an empty lookup column places a lookup control over the
' cell; otherwise Enter may open the item parameter dialog and then moves to the next visible
' column, the next row, or cmdSave.
Partial Public Class FrmOpnJobCardOpenRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The independent If blocks run one after another, and the final If/ElseIf chain takes only
    ''' its first matching branch. Any Exit Sub ends the whole handler, including the Enter
    ''' navigation at the bottom.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim ignoreCol, selCol, i As Integer
        '--- for master creation
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            ' Without add rights the key is ignored and no dialog opens.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Add = False Then Exit Sub
            FrmBin.Master_F3New = True
            ' Clearing first means a non-empty value after the dialog can only come from this
            ' dialog run.
            GlobalConstant.Master_F3 = ""
            FrmBin.KpBackScreen1.lblTitle.Text = "Bin Master - Add"
            ' Passing Me as owner makes the dialog modal to this form. The disposed default
            ' instance is created again the next time FrmBin is used.
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            ' An empty result, for example when the dialog was cancelled, leaves the cell
            ' unchanged.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = GlobalConstant.Master_F3
            ' Resetting the shared value stops a later add on any column from picking up this
            ' name.
            GlobalConstant.Master_F3 = ""
            CompInfo.EnterKey_GridList = True

        End If

        ' Precedence groups this as (Alt and M) or (Ctrl and M).
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = False Then Exit Sub
            FrmBin.KpBackScreen1.lblTitle.Text = "Modify Bin Master"
            ' The bin name in the cell is turned into a code for the dialog. The second argument
            ' is 130 for bins; the other columns pass their own value.
            FrmBin.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130, 0)
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            ' Master_AltM is read after the dialog closes, and the cell is updated only when it
            ' holds a name.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

        '*************MC No Master
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            ' The location column uses the same add pattern, gated by the MaterialCenter_Add
            ' right.
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Location Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            CompInfo.EnterKey_GridList = True

        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Location Master"
            ' The argument 11 is also used at the bin-allocation step below; both places convert a
            ' location name, so they must stay the same.
            frmMC.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            ' The process column follows the same add and modify pattern, with 206 as its
            ' conversion argument.
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            CompInfo.EnterKey_GridList = True

        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value, 206, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

        ''------------(Item Name)
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            ' The item column follows the same pattern, with 6 as its conversion argument.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            CompInfo.EnterKey_GridList = True

        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If


        ' Keys.Return and Keys.Enter are the same key value. Len of an empty or Nothing cell is 0,
        ' so each branch here runs only when its lookup cell is blank.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then
            ' The text is reset before the control is moved and shown, and again after Focus at
            ' 122.
            txtMC.TextBox1.Text = "" : txtMC.TextBox1.SelectionStart = 1

            ' GetCellDisplayRectangle gives coordinates relative to the grid. Adding KpGridW1's
            ' Left and Top places the control over the cell in the container's coordinates, and
            ' its width matches the cell.
            txtMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtMC.Visible = True : txtMC.Focus()
            txtMC.TextBox1.Text = ""
            txtMC.TextBox1.SelectionStart = 1
            ' When the list already has items, a space and then a backspace are sent to the
            ' focused control. The text ends up empty, but the control still receives typed keys.
            If txtMC.ListBox1.Items.Count > 0 Then SendKeys.Send(" ") : SendKeys.Send("{backspace}")

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value) = 0 Then
            ' The bin lookup is shown the same way as the location lookup.
            txtBin.TextBox1.Text = "" : txtBin.TextBox1.SelectionStart = 1

            txtBin.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtBin.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtBin.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtBin.Visible = True : txtBin.Focus() : txtBin.TextBox1.Text = "" : txtBin.TextBox1.SelectionStart = 1
            If txtBin.ListBox1.Items.Count > 0 Then SendKeys.Send(" ") : SendKeys.Send("{backspace}")

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value) = 0 Then

            ' The reference-number lookup is shown without the SendKeys step the other lookups
            ' use.
            txtVchNo.TextBox1.Text = "" : txtVchNo.TextBox1.SelectionStart = 1

            txtVchNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtVchNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtVchNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtVchNo.Visible = True : txtVchNo.Focus() : txtVchNo.TextBox1.Text = "" : txtVchNo.TextBox1.SelectionStart = 1

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) = 0 Then

            ' The item lookup is shown the same way as the others.
            txtItem.TextBox1.Text = "" : txtItem.TextBox1.SelectionStart = 1

            txtItem.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtItem.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtItem.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtItem.Visible = True : txtItem.Focus() : txtItem.TextBox1.Text = "" : txtItem.TextBox1.SelectionStart = 1
            If txtItem.ListBox1.Items.Count > 0 Then SendKeys.Send(" ") : SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value) = 0 Then

            ' The process lookup is shown the same way as the others.
            txtProcess.TextBox1.Text = "" : txtProcess.TextBox1.SelectionStart = 1

            txtProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtProcess.Visible = True : txtProcess.Focus() : txtProcess.TextBox1.Text = "" : txtProcess.TextBox1.SelectionStart = 1
            If txtProcess.ListBox1.Items.Count > 0 Then SendKeys.Send(" ") : SendKeys.Send("{backspace}")

        Else

            ' This else path is reached for keys other than Enter, and for Enter on a cell that
            ' already has a value.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And e.KeyCode = Keys.Return Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value <> Nothing Then
                    ' The chosen location's code is stored on the bin lookup, which holds it for
                    ' later bin entry. A cell with no value skips this step.
                    txtBin.ListBinMC_CodeAllocate = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0)
                End If
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Return Then
                ' Only rows whose GrdTag_EnbleParam cell is exactly "Y" open the parameter dialog.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_EnbleParam).Value = "Y" Then
                    ' All eight shared values are cleared, then loaded from the current row, so
                    ' the dialog never sees values from an earlier row.
                    GlobalConstant.OpnJobCardRef_Param1 = "" : GlobalConstant.OpnJobCardRef_Param2 = "" : GlobalConstant.OpnJobCardRef_Param3 = "" : GlobalConstant.OpnJobCardRef_Param4 = "" : GlobalConstant.OpnJobCardRef_Param5 = "" : GlobalConstant.OpnJobCardRef_UBC = "" : GlobalConstant.OpnJobCardRef_LotNo = "" : GlobalConstant.OpnJobCardRef_TrackID = ""
                    GlobalConstant.OpnJobCardRef_Param1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
                    GlobalConstant.OpnJobCardRef_Param2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value
                    GlobalConstant.OpnJobCardRef_Param3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value
                    GlobalConstant.OpnJobCardRef_Param4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value
                    GlobalConstant.OpnJobCardRef_Param5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value
                    GlobalConstant.OpnJobCardRef_UBC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value
                    GlobalConstant.OpnJobCardRef_LotNo = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value
                    GlobalConstant.OpnJobCardRef_TrackID = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value
                    ' The item name and group are passed directly as properties, while the eight
                    ' parameter values travel through GlobalConstant.
                    FrmOpnJobCardOpenRefParm.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value
                    FrmOpnJobCardOpenRefParm.ItemGrpCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemGrp).Value
                    FrmOpnJobCardOpenRefParm.ShowDialog() : FrmOpnJobCardOpenRefParm.Dispose()
                    ' The shared values are always written back to the row. If the dialog leaves
                    ' them unchanged, the row keeps the values it had before.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = GlobalConstant.OpnJobCardRef_Param1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = GlobalConstant.OpnJobCardRef_Param2
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = GlobalConstant.OpnJobCardRef_Param3
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = GlobalConstant.OpnJobCardRef_Param4
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = GlobalConstant.OpnJobCardRef_Param5
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = GlobalConstant.OpnJobCardRef_UBC
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = GlobalConstant.OpnJobCardRef_LotNo
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value = GlobalConstant.OpnJobCardRef_TrackID
                End If
            End If

            ' The next-column search starts from the current column. If no later visible column
            ' exists, selCol stays equal to it.
            selCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            If e.KeyCode = Keys.Enter Then
                selCol = KpGridW1.Grid.CurrentCell.ColumnIndex
                ignoreCol = selCol
                ' Example: at column 3 with column 4 hidden and column 5 visible, selCol and i
                ' both become 5 through Exit For. Cells(i) at 206 then equals Cells(selCol).
                For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then selCol = i : Exit For
                Next i
                CompInfo.EnterKey_GridList = True
                ' This stops the grid's own Enter handling, so only the move chosen below takes
                ' place.
                e.SuppressKeyPress = True
                ' The move stays on the current row when a later visible column was found.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> selCol And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or selCol > 75) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then

                    ' With no later visible column, focus goes to cmdSave on
                    ' the last row.
                    cmdSave.Focus()

                Else
                    ' On any row but the last, with no later visible column, the move goes to
                    ' column 0 of the next row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

                End If
                ' Focus returns to the grid after the move, including on the branch that focused
                ' cmdSave just before.
                KpGridW1.Focus()
            End If

        End If
    End Sub
End Class
