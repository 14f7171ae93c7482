' Handles keys and grid events for a reference-entry grid on this form. Editor controls laid over
' the grid write their text into the current cell on Enter. Focus then moves to the next visible
' cell, to the next row, or to the save button. F3 on the parameter editor opens a separate
' dialog, and the chosen value comes back through GlobalConstant.Master_F3. Deleting a grid row
' removes its records from MatIssRecRef and VchItemRef, shifts the later serial numbers down, and
' then recalculates the grid.
Partial Public Class frmVchItemRef
    Inherits System.Windows.Forms.Form



    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown

        If e.KeyCode = Keys.F3 Then
            ' tmpParaSetting is indexed by the current column's offset from GrdTag_Param1, so
            ' column GrdTag_Param1 + 2 reads the third entry; the part before the first "@@@@@"
            ' becomes the dialog's maximum width.
            Dim PSetting() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            frmParameterPreDefine.ParaMaxWidthChr = PSetting(0)
            frmParameterPreDefine.ParaMasterGrpCode = Me.ItemGrpCode

            ' Each list type Parameter1 to Parameter5 sets serial 1 to 5; for any other list type,
            ' ParameterSrno keeps whatever value it already had.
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
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 means the dialog returned nothing, so the editor is left as it
            ' was; it is reset after use so the next F3 starts empty.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled and suppressed keeps Enter from also acting inside the
            ' editor control after the value is committed.
            e.SuppressKeyPress = True
            e.Handled = True

            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True

            Dim i, ColX As Int32
            ColX = KpGridW1.Grid.CurrentCell.ColumnIndex

            ' After this loop, ColX and i hold the first visible column to the right in the
            ' current row; i is used later as the target cell.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    ColX = i
                    Exit For
                End If
            Next

            ' The list text is turned into a master code and back into a name for that parameter
            ' number within the item group, so the cell gets the stored name rather than the typed
            ' text.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, Me.ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, Me.ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, Me.ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, Me.ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, Me.ItemGrpCode))
            End If

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text

            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' A row with no main quantity is prefilled with what remains; for example, MainQty 10
            ' with lblMainQty showing 4 gives 6, rounded to the configured decimals; the due date
            ' defaults to the voucher date.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = GlobalConstant.SetDate_2_RomanNepali(Dated)

            End If

            Application.DoEvents()

            ' And binds tighter than Or, so this reads (column <> ColX And column <> 85) Or ColX >
            ' 85; when true, focus stays on the row and moves to column i.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColX And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColX > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()

            Else
                ' On the last row there is no next row, so Enter moves on to saving.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If

                For i = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        ColX = i
                        Exit For
                    End If
                Next

                ' The next row is entered at its first visible column.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ColX)
                KpGridW1.Focus()
            End If

        End If
    End Sub

    Private Sub txtDateNepali_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim i, ColX As Int32
        ' The next visible column is found before the key is checked, so this scan runs on every
        ' key press.
        ColX = KpGridW1.Grid.CurrentCell.ColumnIndex

        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ColX = i
                Exit For
            End If
        Next


        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' A due date earlier than the voucher date is reset to the voucher date after the
            ' message, and focus stays on the same cell instead of moving on.
            If (GlobalConstant.SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value, False)) < Dated Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Due date can't be old than Voucher date. "
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = GlobalConstant.SetDate_2_RomanNepali(Dated)

                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                txtDate.Visible = False
                KpGridW1.Focus()
                Application.DoEvents()
                Exit Sub
            End If

            ' Same precedence as the parameter editor: (column <> ColX And column <> 75) Or ColX >
            ' 75.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColX And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColX > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                ' Unlike the parameter editor, this goes to column 0 of the next row whether or
                ' not it is visible.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
                ' If the new row is empty and the label quantity equals MainQty, entry is treated
                ' as complete and focus goes to save.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty Then
                    cmdSave.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Hides every overlay editor, so none stays on screen once the grid cell itself has focus.
        txtRefList.Visible = False
        RefList.Visible = False
        txtDate.Visible = False
    End Sub

    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        ' Enter (code 13) is left to the key-down handling and is not used for the search.
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        ' With the caret at the start, the old text is cleared so typing starts a new search.
        If txtRefList.SelectionStart = 0 Then txtRefList.Text = ""
        If e.KeyChar <> Chr(8) Then
            ' Each key selects the first entry beginning with the current text plus the new
            ' character; with no match, the key is changed to Chr(0) and blocked.
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text & e.KeyChar)
            If RefList.SelectedIndex = -1 Then
                e.KeyChar = Chr(0)
            End If
        Else
            ' Backspace searches again with the text as it was before the deletion is applied.
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
        End If
    End Sub


    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow

        Dim objDest As ADODB.Recordset

        objDest = New ADODB.Recordset

        ' The grid row index is used as SrNo, so serial numbers are zero-based and follow the grid
        ' order; quotes in FormID are doubled.
        objDest = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  MatIssRecRef  where FormID = '" & Replace(FormID, "'", "''") & "' and SrNo = " & KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)

        ' Running the delete first and then shifting the higher serials keeps them contiguous:
        ' deleting row 2 of rows 0 to 4 turns 3 and 4 into 2 and 3.
        objDest = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE MatIssRecRef SET  SrNo = SrNo -1 where FormID = '" & Replace(FormID, "'", "''") & "' and SrNo > " & KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)

        ' The same delete and shift is done in VchItemRef, so both tables keep matching serial
        ' numbers for this item.
        objDest = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef  where FormID = '" & Replace(FormID, "'", "''") & "' and SrNo = " & KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)

        objDest = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET  SrNo = SrNo -1 where FormID = '" & Replace(FormID, "'", "''") & "' and SrNo > " & KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)

        ' Totals are recalculated only after both tables have been updated.
        RecalculateGrid()

    End Sub

End Class
