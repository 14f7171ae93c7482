' Handles keys pressed in the job-card parameter grid. F7 and F9 call RecalculateGrid, F3/Alt+C
' and Alt/Ctrl+M open modal account or predefined-parameter dialogs, and Enter on a blank supplier
' or predefined parameter cell opens a lookup list laid over that cell. Dialogs hand back their
' pick through the shared GlobalConstant.Master_F3 or Master_AltM strings, and message boxes
' report through CompInfo.YesNoClick. Otherwise Enter checks the current parameter column for a
' blank value, then moves to the next visible column, to Param1 of the next row, or to cmdSave.
' Only paths that reach the end set e.Handled, apart from Escape, which sets it up front.
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The checks run in a fixed order and many blocks end in Exit Sub, so the first matching block
    ''' decides the outcome. F7 recalculates and still falls through to the rest of the handler,
    ''' while F9 recalculates and returns before any cell logic.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.F7 Then
            RecalculateGrid()
        End If
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
            Return
        End If

        ' Escape is marked handled but the handler does not return here, so the key still passes
        ' through the column checks below.
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
            ' VB's And binds tighter than Or, so the key test reads as F3, or C with Alt.
            ' EnterKey_GridList must also be False. VB's And does not short-circuit, so every
            ' operand is evaluated.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) And CompInfo.EnterKey_GridList = False Then
                ' Without the add right the handler leaves before any dialog state is touched.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then
                    Exit Sub
                End If
                frmAccount.Master_F3New = True
                ' Master_F3 is emptied before the dialog so that an empty value afterwards means
                ' nothing was added, while a non-empty value is the name to put in the supplier
                ' cell.
                GlobalConstant.Master_F3 = ""
                frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                ' ShowDialog(Me) blocks until the account form closes. The form is then disposed,
                ' and the result is read from the shared string rather than from the form.
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()
                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.Master_F3
                ' Cleared after copying so the shared string is empty again for the next dialog
                ' that reports through it.
                GlobalConstant.Master_F3 = ""
            End If
            ' Alt+M or Ctrl+M opens the account form in modify mode on the supplier already in the
            ' cell, gated by the Account_Modify right.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then
                    Exit Sub
                End If
                frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                ' The cell holds an account name, and MasterName2Code turns it into the code the
                ' form takes as ModMasterCode.
                frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value, 2, 0)
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()
                ' Master_AltM carries the result back. When it is empty nothing is written;
                ' otherwise the cell takes the returned name and the string is cleared.
                If GlobalConstant.Master_AltM = "" Then Exit Sub
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.Master_AltM
                GlobalConstant.Master_AltM = ""
            End If

            ' Enter on an empty supplier cell opens the ListSupplier lookup instead of moving on.
            ' Len gives 0 for a Nothing cell value, so a never-filled cell also counts as empty.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = 0 Then
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' The popup is placed over the current cell. The cell rectangle is relative to the
                ' grid, so the grid's own Left and Top are added to get form coordinates, and the
                ' popup width matches the cell.
                ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSupplier.Visible = True
                ListSupplier.Focus()
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' When the list has items, a space then a backspace are sent, leaving the popup
                ' text empty again while running its key handling. SendKeys goes to the focused
                ' control, which is why Focus is called first.
                If ListSupplier.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Application.DoEvents()
                ' Exit Sub skips the column navigation below and leaves e.Handled as it was.
                Exit Sub
            End If
        End If

        ' The five parameter blocks differ only in column, Predefine flag and ListLoadType. When a
        ' column's flag is 1, Enter on its empty cell opens the shared txtParaPredifine list for
        ' that parameter. Otherwise control falls through to the blank-value check further down.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            If ConfigParam.Predefine1 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ' The list is emptied and its load type set for this parameter before it is shown.
                ' Sleep(2) and DoEvents then let queued window messages run first.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' In this Param1 block the space/backspace pair is sent only when the list has
                ' items. The Param2 to Param5 blocks send it unconditionally.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Application.DoEvents()
                Exit Sub
            End If
        End If
        ' Same popup for the second parameter, driven by Predefine2 and ListLoadType.Parameter2.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            If ConfigParam.Predefine2 = 1 Then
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
            If ConfigParam.Predefine3 = 1 Then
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
            If ConfigParam.Predefine4 = 1 Then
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

        ' Same popup for the fifth parameter, driven by Predefine5 and ListLoadType.Parameter5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            If ConfigParam.Predefine5 = 1 Then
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

        ' F3 or Alt+C on a predefined parameter column opens frmParameterPreDefine for that
        ' parameter. It passes the item group code, the parameter serial number (1 to 5) and that
        ' parameter's maximum character width from ConfigParam.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfigParam.Predefine1 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' An empty Master_F3 after the dialog means nothing was chosen. On a pick the
                ' current cell takes the value, and because there is no Exit Sub, execution
                ' reaches the navigation step and the final e.Handled. The Enter block is skipped
                ' since the key is not Enter.
                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                Application.DoEvents()
            End If
        End If
        ' Parameters 2 to 5 repeat this dialog with their own serial number and ParaMaxChr width.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfigParam.Predefine2 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                Application.DoEvents()
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfigParam.Predefine3 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                Application.DoEvents()
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfigParam.Predefine4 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                Application.DoEvents()
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfigParam.Predefine5 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                Application.DoEvents()
            End If
        End If
        ' Finds the next visible column to the right in the current row. K1 keeps the current
        ' index when no such column exists. The For loop overwrites the i1 = K1 assignment: on a
        ' hit i1 is that column, and otherwise VB leaves i1 one past the last column, equal to
        ' ColumnCount.
        Dim K1 As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim i1 As Integer
        i1 = K1
        ' Example: the current cell is at column 3, column 4 is hidden and column 5 is visible.
        ' The loop stops at 5, giving K1 = 5 and i1 = 5.
        For i1 = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To (KpGridW1.Grid.ColumnCount - 1)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i1).Visible = True Then
                K1 = i1
                Exit For
            End If
        Next

        ' On Enter, a blank value in the current parameter cell is checked before moving. Value =
        ' "" is a late-bound comparison in which a Nothing value also counts as blank.
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                ' A predefined parameter may not be blank. An OK box is shown and focus returns to
                ' the grid without moving.
                If ConfigParam.Predefine1 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    ' A free parameter may be left blank after confirmation. YesNoClick is reset
                    ' to 0 and read after the OK/Cancel box. A result of 0 or 27 keeps the cursor
                    ' in place, and any other value lets Enter move on.
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Same check for the second parameter column. Each block tests the current column
            ' index, so only the block for the current column can fire.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                If ConfigParam.Predefine2 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                If ConfigParam.Predefine3 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                If ConfigParam.Predefine4 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Same check for the fifth parameter column, the last one before navigation.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                If ConfigParam.Predefine5 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Moves to cell i1 when a later visible column was found, so K1 differs from the
            ' current index. In the example above, current 3 with K1 = i1 = 5 moves to column 5.
            ' On the last visible column K1 equals the current index, so for indexes up to 75 the
            ' Else branch runs.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> K1 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or K1 > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i1)
            Else
                ' On the last row focus goes to cmdSave. On any other row the cursor wraps to
                ' Param1 of the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                End If
                ' After the wrap CurrentRow is the new row, so this tests the newly entered cell,
                ' or the unchanged cell on the last row. If that cell is empty and the label's
                ' quantity equals MainQty, focus goes to cmdSave. CDbl throws if lblMainQty.Text
                ' is not numeric.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                End If
            End If
        End If
        ' Reached by every path not ended early, including F7, Escape, completed supplier dialogs,
        ' parameter dialog picks and Enter moves. It marks the key as handled.
        e.Handled = True

    End Sub


End Class
