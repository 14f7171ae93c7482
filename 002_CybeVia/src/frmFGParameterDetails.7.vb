' Handles keys pressed in the parameter grid KpGridW1, choosing one path per key. F9 recalculates
' the grid. Enter on an empty parameter column whose ConfigParam.PredefineN is 1 places the lookup
' control txtParaPredifine over the cell. F3 or Alt+C opens the modal frmParameterPreDefine, which
' hands back its choice through the shared Master_F3 field. Any other Enter checks for a blank
' parameter (through frmMsgOk or frmMsgOkCancel and the shared YesNoClick field) and then moves to
' the next visible column, to the next row, or to cmdSave. Paths that do not exit early end by
' marking the key handled.
Partial Public Class frmFGParameterDetails
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        ' F9 only recalculates and returns. Nothing below runs, and e.Handled is left unset.
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
        Else

            ' Escape is marked handled here but still runs the checks below. It matches none of
            ' the Enter or F3 branches, so it reaches the final e.Handled line as well.
            If e.KeyCode = Keys.Escape Then
                e.Handled = True
            End If

            ' Fires only when Enter is pressed in the Param1 column and that cell is empty; Len
            ' gives 0 for Nothing as well as for "". Because the operator is And rather than
            ' AndAlso, all three operands are always evaluated.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
                ' The inline lookup opens only when ConfigParam.Predefine1 is 1. With any other
                ' value, Enter on an empty cell falls through to the blank-value check further
                ' down.
                If ConfigParam.Predefine1 = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    ' GetCellDisplayRectangle returns the cell rectangle relative to the grid.
                    ' Adding KpGridW1's offset turns it into the coordinates of KpGridW1's parent,
                    ' so the control covers the cell only when Grid sits at KpGridW1's top-left
                    ' corner. For example, a cell Left of 120 with KpGridW1.Left of 10 places the
                    ' control at 130.
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ' The list is emptied before ListLoadType is set, so no entries from a
                    ' different parameter column stay on screen.
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                    ' The short sleep and DoEvents let pending window messages (such as the
                    ' repositioning above) be processed before the control is shown and focused.
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    ' Typing a space and then a backspace into the focused control leaves its text
                    ' empty but still runs its key and text-change handling. For Param1 this is
                    ' done only when the list already holds items. SendKeys.Send queues the keys,
                    ' so they arrive after this handler returns.
                    If txtParaPredifine.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    Application.DoEvents()
                    ' Exiting here skips the navigation section and the final e.Handled, so Enter
                    ' does nothing else while the lookup is open.
                    Exit Sub
                End If
            End If

            ' Same inline lookup for Param2, driven by Predefine2 and ListLoadType.Parameter2.
            ' Unlike Param1, the space/backspace pair is sent whether or not the list has items.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
                If ConfigParam.Predefine2 = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If

            ' Same inline lookup for Param3, driven by Predefine3.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
                If ConfigParam.Predefine3 = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If

            ' Same inline lookup for Param4, driven by Predefine4.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
                If ConfigParam.Predefine4 = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If

            ' Same inline lookup for Param5, driven by Predefine5.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
                If ConfigParam.Predefine5 = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If

            ' F3 or Alt+C in the Param1 column opens the full picker. This happens only when
            ' Predefine1 is 1; otherwise the key goes on to the navigation section and is marked
            ' handled.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
                If ConfigParam.Predefine1 = 1 Then
                    ' Master_F3 is cleared before the dialog opens, so a value left over from an
                    ' earlier pick is not mistaken for this dialog's result.
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    ' ParameterSrno tells the picker which of the five parameters it serves (1
                    ' here), and ParaMaxWidthChr passes that parameter's ConfigParam.ParaMaxChr
                    ' limit.
                    frmParameterPreDefine.ParameterSrno = 1
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                    frmParameterPreDefine.ShowDialog()
                    ' The form is disposed after use. A later access to the default instance
                    ' therefore starts with a fresh form, and its properties must be set again
                    ' each time, as above.
                    frmParameterPreDefine.Dispose()
                    ' An empty Master_F3 means nothing was picked. The cell keeps its value and
                    ' the handler returns without setting e.Handled.
                    If Master_F3 = "" Then Exit Sub
                    ' The picked value is written into the current cell. Master_F3 is then cleared
                    ' so the next dialog again starts from empty. Execution goes on to the
                    ' navigation code, but since the key is not Enter it only reaches e.Handled.
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If

            ' Same picker flow for Param2, serial number 2, limit ParaMaxChr2.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
                If ConfigParam.Predefine2 = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 2
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If

            ' Same picker flow for Param3, serial number 3, limit ParaMaxChr3.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
                If ConfigParam.Predefine3 = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 3
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If

            ' Same picker flow for Param4, serial number 4, limit ParaMaxChr4.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
                If ConfigParam.Predefine4 = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 4
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If

            ' Same picker flow for Param5, serial number 5, limit ParaMaxChr5.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
                If ConfigParam.Predefine5 = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 5
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If

            ' The following loop finds the next visible cell to the right in the current row.
            ' ColIndex keeps the current column when no such cell exists.
            Dim SvColIndex, ColIndex, RowIndex, ci As Integer
            ColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            SvColIndex = ColIndex
            ' After Exit For, ci holds the column that was found. If the loop runs to the end, ci
            ' is left at ColumnCount. For example, with the current column at 3, column 4 hidden
            ' and column 5 visible, both ColIndex and ci become 5.
            For ci = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ci).Visible = True Then
                    ColIndex = ci
                    Exit For
                End If
            Next

            ' Only Enter validates and moves. Every other key that gets this far just falls to
            ' e.Handled.
            If e.KeyCode = Keys.Enter Then

                ' Comparing Value to "" is also true when the cell holds Nothing, so an untouched
                ' cell counts as blank.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    ' With Predefine1 set to 1, a blank value is refused outright: an OK-only
                    ' message is shown and focus returns to the grid.
                    If ConfigParam.Predefine1 = 1 Then
                        ' YesNoClick is reset before the dialog so that a value set by an earlier
                        ' dialog is not read as this answer.
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    Else
                        ' Without a predefined list, the user may choose to keep the blank:
                        ' frmMsgOkCancel stores its answer in YesNoClick.
                        YesNoClick = 0
                        frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                        frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                        frmMsgOkCancel.cmdOk.Text = "Ok"
                        frmMsgOkCancel.cmdCancel.Text = "Cancel"
                        frmMsgOkCancel.ShowDialog(Me)
                        frmMsgOkCancel.Dispose()
                        ' A YesNoClick of 0 or 27 keeps the user in the cell. Any other value lets
                        ' the move below go ahead with the blank value.
                        If YesNoClick = 0 Or YesNoClick = 27 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' Same blank check for Param2, strict when Predefine2 is 1 and asking otherwise.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                    If ConfigParam.Predefine2 = 1 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    Else
                        YesNoClick = 0
                        frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                        frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                        frmMsgOkCancel.cmdOk.Text = "Ok"
                        frmMsgOkCancel.cmdCancel.Text = "Cancel"
                        frmMsgOkCancel.ShowDialog(Me)
                        frmMsgOkCancel.Dispose()
                        If YesNoClick = 0 Or YesNoClick = 27 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' Same blank check for Param3, driven by Predefine3.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                    If ConfigParam.Predefine3 = 1 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    Else
                        YesNoClick = 0
                        frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                        frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                        frmMsgOkCancel.cmdOk.Text = "Ok"
                        frmMsgOkCancel.cmdCancel.Text = "Cancel"
                        frmMsgOkCancel.ShowDialog(Me)
                        frmMsgOkCancel.Dispose()
                        If YesNoClick = 0 Or YesNoClick = 27 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' Same blank check for Param4, driven by Predefine4.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                    If ConfigParam.Predefine4 = 1 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    Else
                        YesNoClick = 0
                        frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                        frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                        frmMsgOkCancel.cmdOk.Text = "Ok"
                        frmMsgOkCancel.cmdCancel.Text = "Cancel"
                        frmMsgOkCancel.ShowDialog(Me)
                        frmMsgOkCancel.Dispose()
                        If YesNoClick = 0 Or YesNoClick = 27 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' Same blank check for Param5, driven by Predefine5.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                    If ConfigParam.Predefine5 = 1 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    Else
                        YesNoClick = 0
                        frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                        frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                        frmMsgOkCancel.cmdOk.Text = "Ok"
                        frmMsgOkCancel.cmdCancel.Text = "Cancel"
                        frmMsgOkCancel.ShowDialog(Me)
                        frmMsgOkCancel.Dispose()
                        If YesNoClick = 0 Or YesNoClick = 27 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' When a later visible column was found, the cell moves to ci, which equals
                ' ColIndex in that case. The extra test on column 75 only lets the move through
                ' when the target lies beyond 75. The else branch runs when no later visible
                ' column exists, because ColIndex then still equals the current column.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColIndex > 75) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ci)
                Else
                    ' On the last row, Enter at the end of the row sends focus to cmdSave instead
                    ' of wrapping around.
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    Else
                        ' The next row starts at GrdTag_LotNumber when that column is visible, and
                        ' at GrdTag_Param1 otherwise.
                        If KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_LotNumber)
                        Else
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                        End If

                        ' CurrentRow is already the new row here, so this test looks at the row
                        ' after it. AndAlso keeps that index in range. For example, with rows 0–4
                        ' and Enter at the end of row 2, the current row becomes 3. If row 4's
                        ' cell in the same column is Nothing and lblMainQty.Text equals MainQty,
                        ' focus jumps to cmdSave.
                        If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount AndAlso (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And lblMainQty.Text = MainQty) Then
                            cmdSave.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' Marks the key as consumed for the raiser of RowColEnter, so the grid's own handling
            ' of the same key is not applied as well.
            e.Handled = True
            Exit Sub
        End If
    End Sub

End Class
