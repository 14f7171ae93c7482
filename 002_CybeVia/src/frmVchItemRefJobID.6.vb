' Handles key presses in the item reference grid of frmVchItemRefJobID. F9 deletes the current
' row, Enter validates the cell being left and moves to the next stop, and Enter or F3 on an empty
' parameter column opens a pick list or a lookup dialog. The checks run in a fixed order, and most
' branches leave with Exit Sub, so a branch that matches early skips every check after it. Two
' values are shared with other code: tmpParaSetting entries are split on "@@@@@" into a field
' passed as ParaMaxWidthChr and a flag that marks a column as having a predefined list, and
' Master_F3 is read back after the lookup dialog closes. Movement goes to the next visible column
' in the row, then to the reference column of the next row, and gives focus to cmdSave when entry
' ends.
#Region " Imports "
Imports System.Data.SqlClient
#End Region

Partial Public Class frmVchItemRefJobID
    Inherits Form


#Region "KpGrid Events"
    ''' <summary>
    ''' Raised by KpGridW1 with the key pressed in the current cell. Every check reads CurrentCell
    ''' and CurrentRow, so the handler needs the grid to have a current cell.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' ColIndex keeps its value after the column scan below and becomes the target cell when
        ' Enter moves on. b holds the next visible column, or the current column if there is none.
        Dim ColIndex, b, PreIndex As Integer
        ' F9 removes the row through KpGridW1_Row_DeleteRow and then leaves at once, so no later
        ' check runs against a row that was just deleted.
        If e.KeyCode = Keys.F9 Then
            KpGridW1_Row_DeleteRow(sender)
        End If
        If e.KeyCode = Keys.F9 Then

            Exit Sub
        End If

        ' Escape is only marked handled here. It still runs the checks below, including the
        ' reference popup on column 1.
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If

        ' Enter on a blank reference number is rejected before any popup can open. The same check
        ' appears again inside the Enter block further down.
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                ' YesNoClick is reset to 0 before the shared dialog is shown. frmMsgOk is disposed
                ' after ShowDialog, so the next use of its default instance starts from a new
                ' form.
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Ref No. is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' Column 1 with an empty cell opens the reference picker for any key that reaches this
        ' point, not only Enter. LoadMIRECRef fills RefList for ItemMasterCode, txtRefList is laid
        ' over the cell, and RefList drops down 5 pixels below it at the full width of the grid.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then
            LoadMIRECRef(RefList, ItemMasterCode)
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size

            ' Cell rectangles are measured inside the grid, so adding KpGridW1.Left and Top
            ' converts them to form coordinates. For example, a cell at 40,20 in a grid placed at
            ' 10,100 puts the box at 50,120.
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            RefList.Left = KpGridW1.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width
            Exit Sub
        End If
        
        ' For Enter on an empty Param1 cell, the setting entry is chosen by the column's distance
        ' from GrdTag_Param1 and split on "@@@@@". A second field equal to 1 opens the predefined
        ' list. Any other value falls through to the blank-value check in the Enter block.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' The popup takes the cell's position, converted to form coordinates, and the
                ' cell's width, so it sits exactly over the cell being edited.
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                ' Setting ListLoadType picks the Parameter1 kind for the list control. The 2 ms
                ' sleep and DoEvents let pending messages run before the control is shown.
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                Threading.Thread.Sleep(2)
                Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Typing a space and then a backspace into the focused control changes its text
                ' and brings it back to empty, which triggers the control's text-change handling
                ' without leaving a stray character. In this column the keys are sent only if the
                ' list holds items after the load type was set and messages were pumped. The
                ' Param2 to Param5 branches send them every time.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Application.DoEvents()
                Exit Sub
            End If
        End If
        ' Param2 to Param5 repeat the Param1 flow, each with its own ListLoadType. The setting
        ' index is still measured from GrdTag_Param1, so Param2 reads the entry at offset
        ' GrdTag_Param2 - GrdTag_Param1.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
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
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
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
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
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
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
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

        ' F3 on a parameter column that has a predefined list opens frmParameterPreDefine as a
        ' modal dialog. Master_F3 is cleared first, so a value left over from an earlier lookup is
        ' not taken as a new choice. If it is still empty when the dialog closes, nothing was
        ' picked and the cell is left as it is.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.F3 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
                Master_F3 = ""
                ' ParameterSrno gives the dialog the parameter number, 1 here and 2 to 5 in the
                ' blocks below. Field 0 of the same setting entry goes in as ParaMaxWidthChr.
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                tempData = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
                frmParameterPreDefine.ParaMaxWidthChr = tempData(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                ' The picked value is written into the cell and Master_F3 is cleared again. The
                ' handler then goes on, but F3 is not Enter, so the move logic is skipped and the
                ' cursor stays on this cell.
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        ' Same F3 lookup for Param2. Only ParameterSrno and the column checked differ; the setting
        ' entry is again found by its offset from GrdTag_Param1.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.F3 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                tempData = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
                frmParameterPreDefine.ParaMaxWidthChr = tempData(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.F3 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                tempData = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
                frmParameterPreDefine.ParaMaxWidthChr = tempData(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.F3 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                tempData = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
                frmParameterPreDefine.ParaMaxWidthChr = tempData(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.F3 Then
            Dim tempData() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
            If Val(tempData(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                tempData = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@", -1, CompareMethod.Binary)
                frmParameterPreDefine.ParaMaxWidthChr = tempData(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If
        ' Scans right along the current row for the first visible column. Example: on column 3
        ' with column 4 hidden and column 5 visible, b and ColIndex both become 5. If no visible
        ' column is found, b stays on the current column and ColIndex ends at ColumnCount, one
        ' past the last index.
        b = KpGridW1.Grid.CurrentCell.ColumnIndex
        PreIndex = b
        For ColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex).Visible = True Then
                b = ColIndex
                Exit For
            End If
        Next

        ' Enter validates before moving. A blank reference number, or a blank parameter in the
        ' column being left, stops the move and returns focus to the grid. A parameter cell can
        ' only reach these checks empty when its column has no predefined list, because the blocks
        ' above already left in that case.
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Ref No. is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
            ' Nothing compares equal to "" in VB string comparison, so a cell that was never
            ' filled is rejected the same way as one that was cleared.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                CompInfo.YesNoClick = 0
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
                CompInfo.YesNoClick = 0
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
                CompInfo.YesNoClick = 0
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
                CompInfo.YesNoClick = 0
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
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If


            ' In VB, And binds tighter than Or, so this reads (current <> b And current <> 75) Or
            ' b > 75. When a later visible column was found, focus moves to ColIndex. For example,
            ' from column 3 with b = 5, the current cell becomes column 5 of the same row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> b And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or b > 75 Then
                KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex)
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                ' After this line, CurrentRow refers to the row below in the test below.
                KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_RefNo)
                ' If the row just moved to has nothing in its first cell and the number shown in
                ' lblMainQty equals MainQty, focus goes to cmdSave instead of waiting on the blank
                ' row. CDbl raises an exception if the label text is not numeric.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                End If
            End If
        End If
        ' Every path that reaches this line marks the key as handled, including Enter after a
        ' move, F3 after a lookup, and other keys. The early Exit Sub paths return without setting
        ' it, apart from Escape, which set it earlier.
        e.Handled = True
    End Sub
#End Region


End Class
