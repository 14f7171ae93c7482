' Handles keyboard editing in a grid through overlay controls: a number box, a
' predefined-parameter list, a date box and a reference list with its text box. On Enter, each
' editor writes its value into the current grid cell and hides itself. It then moves the current
' cell to the next visible column, to the next row, or to the Save button. The state these
' handlers share is the form-level flags EnterKey_NotValid and EnterKey_GridList, and Master_F3,
' which carries a choice back from the parameter dialog. Deleting a grid row removes that row's
' VchItemRef records and renumbers the later rows so SrNo keeps matching grid position.
Imports EL
Imports BL
Imports System.Data.SqlClient
Imports GALRAZO
Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form

    '-------- Method Variable For Grid

    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim i As Integer
        Dim nxtCol As Integer
        Dim ColmnCount As Integer

        '---------------- Loop Move to next enable text
        If e.KeyCode = Keys.Escape Then
            ' Escape leaves the editor without storing anything in the cell.
            Exit Sub
        End If
        ' nxtCol starts at the current column, so it stays there when no later cell in the row is
        ' visible. The loop leaves i at the found column, or at ColumnCount if it runs out, and
        ' the Enter branch moves to cell i.
        nxtCol = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                nxtCol = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' Val returns 0 for empty or non-numeric text, so such input is stored as zero.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If
            '-------- Store Value In Tabel Cell
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                ' Each quantity column is formatted with its own decimal setting; a column other
                ' than these three gets no value from this box.
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            End If
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            End If

            ' The row is updated while its index is still the current row, before the current cell
            ' moves.
            UpdateRowSetting(Me.KpGridW1.Grid.CurrentRow.Index)

            e.Handled = True
            ' Stops the Enter key from being processed further by the text box after the value has
            ' been stored.
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' And binds tighter than Or. Example: current column 5, column 6 hidden, column 7
            ' visible gives nxtCol 7, so the cell moves to column 7. With no later visible column,
            ' nxtCol stays 5 and the else branch runs.
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> nxtCol And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or nxtCol > 75 Then
                Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Me.KpGridW1.Focus()
            Else
                ' On the last row focus goes to Save; otherwise to column 0 of the next row.
                If Me.KpGridW1.Grid.CurrentRow.Index = Me.KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    Me.KpGridW1.Focus()
                End If
            End If
            Me.txtNumber.Visible = False
            ' Recalculation runs after the new value is in the cell and the editor is hidden.
            RecalculateGrid()
        End If
    End Sub

    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        Dim ParaSplit() As String
        Dim nxtCol As Integer
        Dim i As Integer
        Dim ColmnCount As Integer
        Dim MasterCode As Long

        If e.KeyCode = Keys.F3 Then
            ' The entry is chosen by the column's offset from GrdTag_Param1, so the second
            ' parameter column reads index 1. Its first field before "@@@@@" is the width limit
            ' handed to the dialog.
            ParaSplit = Split(tmpParaSetting(Me.KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            frmParameterPreDefine.ParaMaxWidthChr = CInt(ParaSplit(0))
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            ' The parameter number 1 to 5 follows the list type of the editor.
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' Master_F3 is read as the dialog's choice, and empty means nothing was picked. It is
            ' cleared after use so a later F3 cannot reuse an old choice.
            If Master_F3 = "" Then Exit Sub
            Me.txtParaPredifine.ListBox1.Items.Clear()
            Me.txtParaPredifine.ListBox1.Items.Add(Master_F3)
            Me.txtParaPredifine.ListBox1.SelectedIndex = 0
            Me.txtParaPredifine.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        '------------------- Loop Move to next enable text
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True

            ' The next-visible-column search is the same as in the number editor, but it runs only
            ' on Enter.
            nxtCol = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
                If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    nxtCol = i
                    Exit For
                End If
            Next

            '-------- Find Master Code By Name 
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                ' Converting name to code and back to name turns the listed text into the stored
                ' parameter name for this item group. The parameter number passed matches the list
                ' type.
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, MasterCode, ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, MasterCode, ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, MasterCode, ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, MasterCode, ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, MasterCode, ItemGrpCode))
            End If

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            ' Lets the grid handle the focus change and the hidden editor before the row's cells
            ' are read.
            Application.DoEvents()

            ' On a row whose main quantity is still empty, all three quantities are prefilled with
            ' what remains. Example: MainQty 10 with lblMainQty showing 4 stores 6. The date cell
            ' is also filled from Dated.
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(AltQty - lblAltQty.Text), ConfInventoryVij.AltQtyDecimal)
                Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(SubQty - lblSubQty.Text), ConfInventoryVij.SubUnitDecimal)
                Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = SetDate_2_RomanNepali(Dated)
            End If

            Application.DoEvents()
            ' Same move rule as the number editor, with 85 in place of 75.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> nxtCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or nxtCol > 85 Then
                Me.KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Me.KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Finds the first visible column of the current row and uses that column index
                    ' on the next row.
                    For i = 0 To Me.KpGridW1.Grid.ColumnCount - 1
                        If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            nxtCol = i
                            Exit For
                        End If
                    Next
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(nxtCol)
                    Me.KpGridW1.Focus()
                End If
            End If
        End If


    End Sub

    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim i As Integer
        Dim nxtCol As Integer
        Dim ColmnCount As Integer

        ' This search runs on every key, not only on Enter.
        nxtCol = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                nxtCol = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            txtDate.Visible = False


            ' The current cell is reassigned to itself before the date text is written into it.
            Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> nxtCol And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or nxtCol > 85 Then
                Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Me.KpGridW1.Focus()
            Else
                ' When there is no later visible column and the column is not 85, the current cell
                ' is left unchanged. Only column 85 wraps to column 0 of the next row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = nxtCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then

                Else
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    Me.KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Hides any overlay editor when a grid cell gets focus, so none is left showing over a
        ' different cell.
        Me.txtRefList.Visible = False
        Me.RefList.Visible = False
        Me.txtDate.Visible = False
    End Sub
    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress

        ' Enter passes through untouched.
        If Asc(e.KeyChar) = 13 Then Exit Sub
        ' With the caret at the start, typing replaces the whole text.
        If Me.txtRefList.SelectionStart = 0 Then txtRefList.Text = ""

        If e.KeyChar <> Chr(8) Then
            ' Example: with text "AB", typing "C" selects the first list entry starting "ABC". If
            ' none exists, the character is discarded, so only prefixes of list entries can be
            ' typed.
            Me.RefList.SelectedIndex = Me.RefList.FindString(Me.txtRefList.Text & e.KeyChar)
            If Me.RefList.SelectedIndex = -1 Then e.KeyChar = ChrW(0)
        Else
            ' KeyPress comes before the text changes, so a backspace searches with the text that
            ' still holds the character about to be removed.
            Me.RefList.SelectedIndex = Me.RefList.FindString(Me.txtRefList.Text)
        End If
    End Sub

    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        Dim RsChk As ADODB.Recordset = New ADODB.Recordset

        ' The current row index plus one is taken as the deleted line's SrNo. In an adjustment
        ' voucher, the ItemSrNo above or below 1000 limits the delete to the consumed or the
        ' produced side.
        If AdjustmentConsumedItem = True And Vchtype = VchTypeCode.Adjustment Then
            ' FormID has its single quotes doubled before it is placed inside the SQL string
            ' literal.
            RsChk = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef  where  ItemSrNo > 1000 and method = 2  and FormID = '" & Replace(FormID, "'", "''") & "' and method = 2 and SrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode & "", 1)
        ElseIf AdjustmentConsumedItem = False And Vchtype = VchTypeCode.Adjustment Then
            RsChk = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef  where  ItemSrNo < 1000 and method = 2  and FormID = '" & Replace(FormID, "'", "''") & "' and method = 2 and SrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode & "", 1)
        Else
            RsChk = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef  where FormID = '" & Replace(FormID, "'", "''") & "' and method = 2 and SrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode & "", 1)
        End If


        ' Shift later lines down one so stored SrNo stays equal to grid row index + 1. Example:
        ' deleting row 3 turns SrNo 4 and 5 into 3 and 4. This affects every method other than 1
        ' for this form and item, limited in an adjustment voucher to the same ItemSrNo side.
        RsChk = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET  SrNo = SrNo -1 where Method <> 1 and  FormID = '" & Replace(FormID, "'", "''") & "' and SrNo > " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode & If(Vchtype = VchTypeCode.Adjustment, If(AdjustmentConsumedItem = True, " and ItemSrNo > 1000", " and ItemSrNo < 1000"), "") & "", 1)

    End Sub

End Class
