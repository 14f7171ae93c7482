' Drives in-place editing of the KpGridW1 grid: a key typed in a cell opens a floating editor (a
' list, number box, date box or free-text box) over that cell, seeded with the typed character.
' The editors' key handlers later write the value back and move the grid's current cell. For a
' parameter column, the configuration of the row item's group decides whether the column gets a
' free-text box, a predefined list or no editor. The Enter paths raise the shared
' EnterKey_NotValid flag, and the quit paths read the message dialogs' answer through the shared
' CompInfo.YesNoClick. The free-text and number overlays hide themselves when they lose focus.
Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs for each key typed in a grid cell, and the current cell's column picks which overlay
    ''' opens. Every overlay is placed by adding the grid control's Left/Top to the cell's display
    ''' rectangle, which is in grid coordinates, so it lands over the cell in form coordinates. The
    ''' typed KeyChar usually becomes the overlay's first text with the caret after it, so the
    ''' keystroke that opened the editor is not lost.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If AdjRecType = TRANSACTIONTYPE.JOB_CHALLAN_IN Then
            ' For a TRANSACTIONTYPE.JOB_CHALLAN_IN voucher, a row whose job id cell is still empty
            ' picks its item from the FinishGoodsList reference list instead of the master list.
            ' Rows that already carry a job id fall through to the column handling below.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobId).Value = "" Then
                ' The list is filled before it is shown. Unlike the other overlays, the search box
                ' starts empty here because the typed character is not copied into it.
                LoadFinishGoodsRef(FinishGoodsList)
                txtRefFinishGoods.Text = ""
                txtRefFinishGoods.SelectionStart = 1
                txtRefFinishGoods.Visible = True
                txtRefFinishGoods.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefFinishGoods.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefFinishGoods.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefFinishGoods.Focus()
                ' The list sits 5 pixels under the search box and is stretched to the full grid
                ' width rather than the cell width.
                FinishGoodsList.Left = KpGridW1.Left
                FinishGoodsList.Top = txtRefFinishGoods.Top + txtRefFinishGoods.Height + 5
                FinishGoodsList.Visible = True
                FinishGoodsList.Width = KpGridW1.Width
                ' When the list has entries, its top visible item is preselected and focus moves
                ' to the list, so the user can pick with the keyboard at once. On an empty list,
                ' focus stays in the search box.
                If FinishGoodsList.Items.Count > 0 And FinishGoodsList.Visible = True Then
                    FinishGoodsList.TopItem.Selected = True
                    FinishGoodsList.Focus()
                End If
                Exit Sub
            End If
        End If

        ' Outside JOB_CHALLAN_IN, an item-name key opens the master list over the cell at the
        ' cell's width.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And AdjRecType <> TRANSACTIONTYPE.JOB_CHALLAN_IN Then
            ListMasters.TextBox1.Text = ""
            ListMasters.TextBox1.SelectionStart = 1
            ListMasters.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMasters.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMasters.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMasters.Visible = True
            ListMasters.Focus()
            ListMasters.TextBox1.Text = e.KeyChar
            ListMasters.TextBox1.SelectionStart = 1
            ' SendKeys queues a space and then a backspace. They reach the list control that now
            ' has focus after this handler returns. With the caret after the seeded character, the
            ' text ends as it was typed, but the list has received real keystrokes.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName Then
            ListProcess.TextBox1.Text = ""
            ListProcess.TextBox1.SelectionStart = 1
            ListProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListProcess.Visible = True
            ListProcess.Focus()
            ListProcess.TextBox1.Text = e.KeyChar
            ListProcess.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        Else

            ' For any of the five parameter columns, the row's item name is resolved to its master
            ' code and then to its parent group code. A group whose ParameterConfigType is 0 falls
            ' back to group code -1 when the configuration is loaded. The result stays in the
            ' form-level ConfigParam and ItemGrpCode, and the group code is handed to the
            ' predefined-list overlay.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 _
                Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 _
                Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                ItemGrpCode = C_MS.MasterCode2ParGrpCode((C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) _
                                                    , MasterType.Item, 0)))

                Dim ItemGrpInfo As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
                If ItemGrpInfo.ParameterConfigType = 0 Then
                    ItemGrpCode = -1
                Else
                End If
                ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
                txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

            End If


            ' A parameter can be edited only on a row whose Refcode cell gives 0 through Val; an
            ' empty or non-numeric cell also gives 0. A row with a nonzero reference code gets no
            ' parameter editor.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 _
                Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 _
                Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5) And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refcode).Value) = 0 Then

                ' ConfigParam.SrNo sets how many parameter columns are in use, and a column whose
                ' position is above SrNo lands in one of these empty branches, so no editor opens.
                ' Example: with SrNo = 3, a key in Param4 meets 3 < 4 and stops here, while Param1
                ' to Param3 reach the Else.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And ConfigParam.SrNo < 1) Then
                ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And ConfigParam.SrNo < 2) Then
                ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And ConfigParam.SrNo < 3) Then
                ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And ConfigParam.SrNo < 4) Then
                ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And ConfigParam.SrNo < 5) Then
                Else

                    ' The group and configuration are loaded again under the same -1 fallback rule
                    ' before the editor is chosen.
                    ItemGrpCode = C_MS.MasterCode2ParGrpCode((C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) _
                                                    , MasterType.Item, 0)))

                    Dim ItemGrpInfo As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
                    If ItemGrpInfo.ParameterConfigType = 0 Then
                        ItemGrpCode = -1
                    Else
                    End If

                    ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
                    txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refcode).Value) = 0 Then
                        txtParaOpen.TextBox1.SelectionStart = 1
                        txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaOpen.Visible = True
                        txtParaOpen.Focus()
                        txtParaOpen.TextBox1.Text = e.KeyChar
                        txtParaOpen.TextBox1.SelectionStart = 1
                        Exit Sub
                    End If

                    ' PredefinedParameter starts at Predefine1 and is then replaced by the flag of
                    ' the current parameter column. A value of 0 opens the free-text box, 1 opens
                    ' the predefined list, and any other value opens nothing.
                    Dim PredefinedParameter As Integer
                    PredefinedParameter = ConfigParam.Predefine1
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                        PredefinedParameter = ConfigParam.Predefine1
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                        PredefinedParameter = ConfigParam.Predefine2
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                        PredefinedParameter = ConfigParam.Predefine3
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                        PredefinedParameter = ConfigParam.Predefine4
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                        PredefinedParameter = ConfigParam.Predefine5
                    End If

                    ' Free text is set to proper case and capped at that column's ParaMaxChr
                    ' length from the loaded configuration.
                    If PredefinedParameter = 0 Then
                        txtParaOpen.TextLoadType = TextLoadType.ProperCase
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                            txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                            txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                            txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                            txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                            txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5
                        End If

                        txtParaOpen.TextBox1.SelectionStart = 1
                        txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaOpen.Visible = True
                        txtParaOpen.Focus()
                        txtParaOpen.TextBox1.Text = e.KeyChar
                        txtParaOpen.TextBox1.SelectionStart = 1
                    ElseIf PredefinedParameter = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                        End If

                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.Text = e.KeyChar
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        ' This is the same space/backspace pair as the master list. The Exit then
                        ' skips the quantity, date and track-id checks below.
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        Exit Sub
                    End If
                End If
            End If

            ' The three quantity columns share one numeric overlay, and each of them raises
            ' EnterKey_NotValid when it opens.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDated Then
                ' The date overlay gets the voucher date Dated as its TextDateBefore. It first
                ' loads the cell's current value, and the typed character then replaces that
                ' value.
                txtDateNepali.TextDateBefore = Dated
                txtDateNepali.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value()
                txtDateNepali.TextBox1.SelectionStart = 1
                txtDateNepali.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDateNepali.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDateNepali.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDateNepali.Visible = True
                txtDateNepali.Focus()
                txtDateNepali.TextBox1.Text = e.KeyChar
                txtDateNepali.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackID Then
                txtParaOpen.TextBox1.SelectionStart = 1
                txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles keys in the date overlay. The next visible column to the right in the current row is
    ''' looked up on every key, but only Enter uses it. Firstctrl and index end on that column; when
    ''' none is visible, Firstctrl stays at the current column and index ends one past the last
    ''' column.
    ''' </summary>
    Private Sub txtDateNepali_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateNepali.Text_KeyDown
        Dim Firstctrl As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim Ctrl As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        Dim mColumnCount As Integer = KpGridW1.Grid.ColumnCount - 1
        Dim index As Integer

        For index = Ctrl To mColumnCount
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(index).Visible = True) Then
                Firstctrl = index
                Exit For
            End If
        Next index

        ' Enter writes the overlay text into the current cell, hides the overlay and returns focus
        ' to the grid. DoEvents lets pending messages run before the date is checked.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            txtDateNepali.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDateNepali.TextBox1.Text
            txtDateNepali.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' The due-date text is converted by SetDateString_2_DateDDMM and compared with the
            ' voucher date Dated. An earlier due date is reset to Dated through
            ' SetDate_2_RomanNepali, an error box is shown, and the current cell does not move.
            ' Disposing the default dialog instance means the next use builds a fresh form.
            If SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDated).Value, False) < Dated Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Due date can't be old than Voucher date. "
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(Dated)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtDateNepali.Visible = False
                KpGridW1.Focus()
                Application.DoEvents()
                Exit Sub

            End If

            ' And binds tighter than Or in VB, so this reads (current column is not Firstctrl and
            ' not 85) or Firstctrl > 85. Example: at column 5 with column 6 hidden and column 7
            ' visible, Firstctrl and index are 7, so the cell moves to column 7. With no visible
            ' column to the right, Firstctrl equals the current column: any column other than 85
            ' stays put, and column 85 goes to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> Firstctrl And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or Firstctrl > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(index)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Firstctrl And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Exit Sub
            Else
                ' Moves to column 0 of the following row, so Rows(CurrentRow.Index + 1) must
                ' exist.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Handles keys in the free-text overlay. Escape returns without writing anything, so the cell
    ''' keeps its old value.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParaOpen.Text_KeyDown

        If (e.KeyCode = Keys.Escape) Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            ' Marking the Enter key suppressed and handled keeps the text box from processing it
            ' after the value has been taken.
            e.SuppressKeyPress = True
            e.Handled = True

            EnterKey_NotValid = True

            ' This is the same next-visible-column search as in the date handler. Firstctrl and
            ' index end on the first visible column right of the current one, or Firstctrl stays
            ' on the current column if there is none.
            Dim Firstctrl As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim Ctrl As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            Dim mColumnCount As Integer = KpGridW1.Grid.ColumnCount - 1
            Dim index As Integer

            For index = Ctrl To mColumnCount
                If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(index).Visible = True) Then
                    Firstctrl = index
                    Exit For
                End If
            Next index

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            ' An empty main quantity is set to a zero formatted with 2 decimals before
            ' RecalculateGrid runs, so the recalculation sees a number in that cell.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(0, 2)
            End If

            Call RecalculateGrid()

            ' Precedence matches the date handler: if (not on Firstctrl and not 85) or Firstctrl >
            ' 85 holds, the cell moves right within the row. Otherwise, on the last row focus goes
            ' to the Save button, and on any other row the cell moves down to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> Firstctrl And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or Firstctrl > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(index)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                ' index and Firstctrl are reused to find the leftmost visible cell of the current
                ' row, and that column is used in the next row. Example: with columns 0 and 1
                ' hidden, the next row is entered at column 2.
                For index = 0 To KpGridW1.Grid.ColumnCount - 1
                    If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(index).Visible = True) Then
                        Firstctrl = index
                        Exit For
                    End If
                Next index
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(Firstctrl)
                KpGridW1.Focus()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Hiding on focus loss means a click elsewhere closes the box without writing its text; only
    ''' Enter writes to the cell.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(sender As Object, e As EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    ''' <summary>
    ''' Handles the quit button. YesNoClick is cleared before the confirmation dialog, so the form
    ''' closes only when the value read after the dialog is 1. It is cleared again before closing.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        If CompInfo.YesNoClick = 1 Then
            CompInfo.YesNoClick = 0
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The close label closes the form at once without asking, and only clears YesNoClick first.
    ''' </summary>
    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' The numeric overlay also hides when it loses focus, and nothing is written to the cell here.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(sender As Object, e As EventArgs) Handles txtNumber.Text_LostFocus
        txtNumber.Visible = False
    End Sub

End Class
