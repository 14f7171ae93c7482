' Handles keys in three drop-down lists that sit over the finished-goods grid (KpGridW1): the
' parameter list, the item list and the process list. F3 or Alt+C opens a master add dialog, and
' Alt or Ctrl+M opens a modify dialog. Each dialog returns its result through the shared Master_F3
' or Master_AltM string, which the handler copies into the list and then clears. Enter writes the
' list text into the grid, fills a zero quantity if it is blank and calls RecalculateGrid. It then
' moves to the next visible column, to the first visible column of the next row, or to cmdSave on
' the last row.
Imports GALRAZO
Imports VB = Microsoft.VisualBasic
Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for the parameter list editor while it covers one of the parameter columns. F3 or Alt+C
    ''' opens frmParameterPreDefine, and Enter commits the chosen text to the cell and moves on.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        Dim WidthChr As Integer
        Dim ParamCode As Long
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            ' Any column other than the five parameter columns keeps the first parameter's width
            ' limit.
            WidthChr = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                WidthChr = ConfigParam.ParaMaxChr1
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                WidthChr = ConfigParam.ParaMaxChr2
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                WidthChr = ConfigParam.ParaMaxChr3
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                WidthChr = ConfigParam.ParaMaxChr4
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                WidthChr = ConfigParam.ParaMaxChr5
            End If

            ' The width limit and the serial 1 to 5, taken from the list's load type, are set on
            ' the dialog before it opens; the group code is set to -1 on every open.
            frmParameterPreDefine.ParaMaxWidthChr = WidthChr
            frmParameterPreDefine.ParaMasterGrpCode = -1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                frmParameterPreDefine.ParameterSrno = 1
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5
            End If
            ' Calling Dispose after ShowDialog drops the form's default instance, so the next F3
            ' builds a fresh dialog instead of reusing old field values.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 after the dialog means nothing came back, so the list is left as
            ' it was.
            If Master_F3 = "" Then
                Exit Sub
            End If

            ' The list is cut down to the one returned entry, which is then selected, so a
            ' following Enter commits exactly that value.
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3

            ' Cleared so that a later dialog which returns nothing is not mistaken for this
            ' result.
            Master_F3 = ""
        ElseIf e.KeyCode = Keys.Escape Then


        ElseIf e.KeyCode = Keys.Enter Then
            ' Swallowing the key stops Enter from reaching the text box or grid, which would
            ' otherwise move the cell before this code does.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True

            Dim ColPrev As Integer
            Dim ColCurr As Integer
            Dim ColNext As Integer
            ' ColPrev starts at the current column and becomes the first visible column to its
            ' right. If none is visible it stays equal to the current column, and the test below
            ' uses that to detect the end of the row. For example, from column 10 with column 11
            ' hidden and 12 visible, ColPrev and ColNext both end at 12.
            ColPrev = KpGridW1.Grid.CurrentCell.ColumnIndex
            For ColNext = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNext).Visible = True Then
                    ColPrev = ColNext
                    Exit For
                End If
            Next

            ' Only the branch that matches the list's load type runs. It passes the list text, the
            ' parameter number and ItemGrpCode to C_MS, and the name that comes back is what goes
            ' into the cell.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, ParamCode, ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, ParamCode, ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, ParamCode, ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, ParamCode, ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, ParamCode, ItemGrpCode))
            End If

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            ' DoEvents lets the hide and the focus change take effect before the quantity is
            ' filled in and the row is recalculated.
            Application.DoEvents()

            ' A blank quantity becomes a formatted zero with two decimals, so RecalculateGrid has
            ' a number to work with.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(0, 2)
            End If
            RecalculateGrid()
            Application.DoEvents()

            ' And binds tighter than Or, so this reads (current <> ColPrev And current <> 85) Or
            ' ColPrev > 85. When a visible column was found to the right, ColPrev differs from the
            ' current column and the cell moves to ColNext; when none was found, the else branch
            ' runs.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColPrev And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColPrev > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNext)
                KpGridW1.Focus()
            Else

                ' On the last row focus goes to cmdSave. Otherwise the loop finds the first
                ' visible column and the cell moves there on the next row, for example from row 3
                ' to row 4, column 0 if column 0 is visible.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For ColNext = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNext).Visible = True Then
                            ColPrev = ColNext
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ColPrev)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the shared ListItemForInvVch flag each time the item list's text box gains focus.
    ''' </summary>
    Private Sub ListItem_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListItem.Text_GotFocus
        ListItemForInvVch = True
    End Sub
    ''' <summary>
    ''' F3/Alt+C and Alt/Ctrl+M are allowed only when the user's item add or modify right is set.
    ''' After a dialog returns a value the code does not stop here; it falls through to the same
    ''' commit and navigation steps as Enter. Any other key exits at once.
    ''' </summary>
    Private Sub ListItem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListItem.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            ListItem.ListBox1.Items.Clear()
            ListItem.ListBox1.Items.Add(Master_F3)
            ListItem.ListBox1.SelectedIndex = 0
            ListItem.TextBox1.Text = Master_F3

            Master_F3 = ""
            EnterKey_GridList = True
        ElseIf e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The modify dialog learns which record to load from the list text, turned into a code
            ' by MasterName2Code with the fixed argument 6.
            frmItem.ModMasterCode = C_MS.MasterName2Code(ListItem.TextBox1.Text, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListItem.ListBox1.Items.Clear()
            ListItem.ListBox1.Items.Add(Master_AltM)
            ListItem.ListBox1.SelectedIndex = 0
            ListItem.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If

        Dim ColPrev As Integer
        Dim ColCurr As Integer
        Dim ColNext As Integer
        ' The same next-visible-column scan as in the parameter handler.
        ColPrev = KpGridW1.Grid.CurrentCell.ColumnIndex
        ColCurr = ColPrev
        ColNext = 0
        For ColNext = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNext).Visible = True Then
                ColPrev = ColNext
                Exit For
            End If
        Next

        ListItem.TextBox1.Text = ListItem.ListBox1.Text
        ' The item name is written together with the track ID, the process name from ProcessCode
        ' and the due date, which is Dated converted by SetDate_2_RomanNepali. This happens before
        ' the empty check below, so an empty selection still sets these cells and leaves the item
        ' name blank.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = ListItem.TextBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = TrackID
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = C_MS.MasterCode2Name(ProcessCode)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(Dated)

        ' With no item text, a message box reports it and the handler stops. The list stays
        ' visible and the current cell stays where it was, so the user can choose again.
        If ListItem.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListItem.TextBox1.Text = "" Then
            Exit Sub
        End If

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(0, 2)
        End If
        RecalculateGrid()

        If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColPrev And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColPrev > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNext)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                For ColNext = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNext).Visible = True Then
                        ColPrev = ColNext
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ColPrev)
                KpGridW1.Focus()

            End If
        End If
        ' The list is hidden only after the cell has moved, with DoEvents on both sides so the
        ' grid can repaint.
        Application.DoEvents()
        ListItem.Visible = False
        Application.DoEvents()


    End Sub
    ''' <summary>
    ''' Mirrors the item list handler for processes. It uses the process master rights,
    ''' FrmProcessMaster and the argument 206 for the name-to-code lookup. On commit only the
    ''' process name cell is written.
    ''' </summary>
    Private Sub ListProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListProcess.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            ListProcess.ListBox1.Items.Clear()
            ListProcess.ListBox1.Items.Add(Master_F3)
            ListProcess.ListBox1.SelectedIndex = 0
            ListProcess.TextBox1.Text = Master_F3

            Master_F3 = ""
            EnterKey_GridList = True
        ElseIf e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process  Master"
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(ListProcess.TextBox1.Text, 206)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListProcess.ListBox1.Items.Clear()
            ListProcess.ListBox1.Items.Add(Master_AltM)
            ListProcess.ListBox1.SelectedIndex = 0
            ListProcess.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If

        Dim ColPrev As Integer
        Dim ColCurr As Integer
        Dim ColNext As Integer
        ColPrev = KpGridW1.Grid.CurrentCell.ColumnIndex
        ColCurr = ColPrev
        ColNext = 0
        For ColNext = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNext).Visible = True Then
                ColPrev = ColNext
                Exit For
            End If
        Next

        ListProcess.TextBox1.Text = ListProcess.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = ListProcess.TextBox1.Text
        ' An empty process text shows a message and exits before the quantity default, the
        ' recalculation and the navigation.
        If ListProcess.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Process Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListProcess.TextBox1.Text = "" Then
            Exit Sub
        End If

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(0, 2)
        End If
        RecalculateGrid()

        If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColPrev And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColPrev > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNext)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                For ColNext = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNext).Visible = True Then
                        ColPrev = ColNext
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ColPrev)
                KpGridW1.Focus()

            End If
        End If
        Application.DoEvents()
        ListProcess.Visible = False
        Application.DoEvents()


    End Sub
    ''' <summary>
    ''' Handles value changes in the grid; only the item name column is tested.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellValueChange(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles KpGridW1.Grid_CellValueChange
        If e.ColumnIndex = GrdTag_ItemName Then
            GrdTag_SubQty = GrdTag_SubQty
        End If

    End Sub
    Private Sub KpGridW1_PaddingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.PaddingChanged

    End Sub

End Class
