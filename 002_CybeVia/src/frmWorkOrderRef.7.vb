' Handles keys pressed in the KpGridW1 reference grid. F9 deletes the row. F3 in a parameter
' column can open the frmParameterPreDefine picker and write its Master_F3 result into the cell.
' Enter does one of three things: it opens a lookup popup (txtRefList with RefList, or
' txtParaPredifine) over an empty cell, rejects a blank Ref No or parameter through the frmMsgOk
' dialog, or moves to the next visible column, the next row's Ref No, or the Save button. Each
' parameter's settings come from tmpParaSetting as "@@@@@"-separated text: token 1 enables a
' predefined list and token 0 gives a maximum width. The grid, popups and dialogs are shared with
' the rest of the form, and this handler only fills, positions and shows them.
Imports System.Data.SqlClient
Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for each key the grid reports through RowColEnter. The checks run in a fixed order: F9,
    ''' Escape, blank Ref No, the popup and F3 branches, then Enter validation and navigation. Any
    ''' path that ends in Exit Sub skips the final e.Handled = True, so Handled stays as it was for
    ''' those keys.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' F9 deletes the current row through KpGridW1_Row_DeleteRow. The next check then stops the
        ' handler, so no later step runs against the deleted row.
        If e.KeyCode = Keys.F9 Then
            Call KpGridW1_Row_DeleteRow(sender)
        End If
        If e.KeyCode = Keys.F9 Then
            Exit Sub
        End If
        ' Escape is only marked handled here and does not stop the handler. Control passes through
        ' the column scan below and reaches the final e.Handled = True.
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            ' Enter on an empty Ref No cell is refused before any popup branch can open, so a row
            ' cannot get past its Ref No column blank. The frmMsgOk default instance is filled,
            ' shown modally over this form and disposed, so the next use starts with a new
            ' instance. Focus then returns to the grid for retyping.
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
        End If
        ' Enter in a column past 1 opens the reference list while cell 1 of the row is empty.
        ' It then exits without setting e.Handled.
        If KpGridW1.Grid.CurrentCell.ColumnIndex > 1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then
            ' LoadMIRECRef is given RefList and ItemMasterCode before the list is shown.
            ' txtRefList is then cleared and laid over the current cell.
            Call LoadMIRECRef(RefList, ItemMasterCode)
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            ' The cell's display rectangle is relative to the grid, so the grid's Left and Top are
            ' added. For example, a cell at Left 120 in a grid at Left 10 puts the box at 130.
            ' This lines up only while txtRefList and KpGridW1 share a parent.
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            RefList.Left = KpGridW1.Left
            ' RefList sits 5 pixels below the text box and is as wide as the grid.
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSrno And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSrno).Value) = 0 Then
            RefList.Items.Clear()
            For j As Integer = 0 To txtItemRow.ListBox1.Items.Count - 1
                RefList.Items.Add(txtItemRow.ListBox1.Items(j))
            Next j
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
            ' The later assignments win, so the list ends up as wide as the text box, left-aligned
            ' with it and 5 pixels below it.
            RefList.Width = txtRefList.Width
            RefList.Left = txtRefList.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            ' When token 1 is not 1, nothing opens and there is no Exit Sub. Control falls through
            ' to the Enter validation below, which rejects the blank parameter with a message.
            If Val(tmpToken(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                ' ListLoadType tells the popup which parameter column it serves. Each branch sets
                ' its own value, from Parameter1 to Parameter5.
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                ' A 2 ms pause and a DoEvents let pending messages run before the popup is shown
                ' and focused.
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' The space-then-backspace pair is queued to the focused control, so its text
                ' changes and ends up empty again.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpToken(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpToken(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpToken(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpToken(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.F3 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpToken(1)) = 1 Then
                ' Master_F3 is cleared before the dialog, so a value left over from an earlier
                ' pick cannot be written into this cell.
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpToken(0)
                ' The dialog is modal. Once it closes and is disposed, Master_F3 is read as its
                ' result.
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' An empty result means nothing was picked. The cell is left untouched and the
                ' handler exits without marking the key handled.
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    ' The picked value goes into the cell and Master_F3 is cleared again. The
                    ' handler then continues, and since the key is not Enter, it only reaches the
                    ' final e.Handled = True.
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.F3 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpToken(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpToken(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.F3 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpToken(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpToken(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.F3 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpToken(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpToken(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.F3 Then
            Dim tmpToken() As String
            tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpToken(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                tmpToken = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpToken(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If
        ' Finds the next visible column to the right in the current row. tmpObjColCnt2 starts at
        ' the current column and stays there when no visible column follows. The navigation below
        ' uses this to tell that the row has ended.
        Dim I As Integer
        Dim tmpObjColCnt1 As Integer
        Dim tmpObjColCnt2 As Integer
        tmpObjColCnt2 = KpGridW1.Grid.CurrentCell.ColumnIndex
        tmpObjColCnt1 = tmpObjColCnt2
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                tmpObjColCnt2 = I
                Exit For
            End If
        Next
        ' The blank checks run before any move. Enter on an empty parameter cell without a
        ' predefined list therefore stops here with a message, and the current cell does not
        ' change.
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
            ' Each parameter column is checked only while it is the current column. Blanks in the
            ' row's other parameter cells are not caught by this handler.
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
            ' The cell moves right when a later visible column exists and either the current
            ' column is not 75 or that next column is past 75. For example,
            ' from column 10 with next column 12 it moves to 12. From column 75 with next column
            ' 76 it still moves, because 76 > 75. Otherwise it wraps to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpObjColCnt2 And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpObjColCnt2 > 75) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                ' On the last row, focus goes to Save instead of a next row.
                cmdSave.Focus()
            Else
                ' Wraps to the Ref No column of the next row. After this assignment CurrentRow is
                ' the new row, so the check below reads that row's column 0. For example, leaving
                ' row 3 makes it test row 4.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_RefNo)
                ' If the new row has nothing in column 0 and the number in lblMainQty equals
                ' MainQty, focus goes to Save instead of the empty row. And does not
                ' short-circuit, so CDbl always runs and throws unless lblMainQty holds numeric
                ' text.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                End If
            End If
        End If
        ' Reached by every path that did not exit early: Escape, other keys, F3 with a pick, and
        ' an Enter that moved the cell or focused Save. It marks the key handled for the caller.
        e.Handled = True
    End Sub

End Class
