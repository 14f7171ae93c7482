' Handles Enter in three floating editors laid over the KpGridW1 grid: the txtNumber box, the
' txtTrackingNo box and the txtItemRow list. Each one writes its value into the current cell,
' hides itself and moves the current cell to the next visible column. At the end of a row it wraps
' to the next row, or on the last row it gives focus to Save. The number editor also formats
' quantity columns and runs GridCellEditCalculate and RecalculateGrid. The regenerate button
' deletes and reloads the stored references, then rebuilds the item-serial list that the
' txtItemRow editor offers.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter, stores the typed number in the current cell, recalculates and moves on. Escape
    ''' returns without writing anything.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown

        Dim I As Integer, J As Integer

        If e.KeyCode = Keys.Escape Then Exit Sub

        J = KpGridW1.Grid.CurrentCell.ColumnIndex
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                J = I
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Return Then
            ' Val returns 0 for empty or non-numeric text, so "" or "abc" become "0.00", while
            ' "0.5" is kept.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
            ' Only these four columns are formatted, each with its configured decimal count;
            ' Wastage shares the sub-unit precision. Other columns are not written here.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Wastage Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            ' Runs before the cell moves, so the calculation is passed the column that was just
            ' edited.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Marks Enter as consumed so the grid does not also act on the key.
            e.Handled = True
            e.SuppressKeyPress = True

            ' The tracking and item-row editors set this same flag on Enter.
            EnterKey_NotValid = True

            ' Stays on the row and moves to the next visible column. It moves to column 0 of the
            ' next row when no later column is visible (J equals the current column) or the
            ' current column is 75. J above 75 always stays on the row. On the last row, focus
            ' goes to Save instead of a next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> J And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or J > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            ' The editor is hidden only after the move. The whole grid is then recalculated after
            ' the single-column step.
            txtNumber.Visible = False

            RecalculateGrid()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the reference rows from scratch and refreshes the item-row list.
    ''' </summary>
    Private Sub BtnRegenrateRef_Click(sender As Object, e As System.EventArgs) Handles BtnRegenrateRef.Click
        Dim J As Integer

        ' Blocks repeat clicks until the rebuild finishes.
        BtnRegenrateRef.Enabled = False
        KpGridW1.Grid.Rows.Clear()
        SetGrid()
        ' The delete is scoped by FormID, RecType 41, party, item, McCode, v4 process, v5 working
        ' area and v6 mode. Rows whose T3 is '1' are kept.
        C_EQ.RunTmpSqlQueryExecute("Delete From VchItemRef  where    FormID='" & Replace(FormID, "'", "''") & "' and  RecType=41 and  ( T3<>'1' Or T3 Is Null)  and partycode = " & PartyCode & " and ItemCode =  " & ItemMasterCode & "  and McCode=" & MCCode & " and v4 = " & ProcessCode & " and v5 = " & WorkingArea & " and v6 = " & ModeType & "", 1)

        ' Refills the grid for ItemMasterCode from RefList, then recalculates it.
        Call LoadMIRECRef(RefList, ItemMasterCode)
        RecalculateGrid()
        BtnRegenrateRef.Enabled = True
        txtItemRow.ListBox1.Items.Clear()
        ' Scans at most 1000 rows and stops at the first empty RefNo cell. Each serial for which
        ' IsSrFound returns False is offered in the item-row list.
        For J = 0 To 999
            If KpGridW1.Grid.Rows(J).Cells(GrdTag_RefNo).Value = Nothing Then Exit For

            If IsSrFound(KpGridW1.Grid.Rows(J).Cells(GrdTag_ItemSrno).Value) = False Then

                txtItemRow.ListBox1.Items.Add(KpGridW1.Grid.Rows(J).Cells(GrdTag_ItemSrno).Value)

            End If
        Next

    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtParaOpen_Load(sender As Object, e As EventArgs) Handles txtParaOpen.Load

    End Sub

    Private Sub txtTrackingNo_Load(sender As Object, e As EventArgs) Handles txtTrackingNo.Load

    End Sub

    ''' <summary>
    ''' Uses the same Enter navigation as the number editor, but stores the text as typed, runs no
    ''' calculation and uses 85 as the end-of-row column.
    ''' </summary>
    Private Sub txtTrackingNo_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTrackingNo.Text_KeyDown

        Dim I, J As Integer

        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            J = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    J = I
                    Exit For
                End If
            Next
            ' The cell is written before the move, so the value lands in the column being edited.
            KpGridW1.Grid.CurrentCell.Value = txtTrackingNo.TextBox1.Text
            txtTrackingNo.Visible = False
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> J And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or J > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' On the last row, focus goes to Save and the handler returns without moving the
                ' cell.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If

                ' Wrapping goes to the first visible column, not column 0. Visibility is checked
                ' on the current row and the index is reused on the next row. With columns 0 and 1
                ' hidden and column 2 visible, the cell moves to column 2 of the next row.
                For I = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                        J = I
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(J)
                KpGridW1.Focus()
            End If
        End If

    End Sub

    Private Sub txtReference_Load(sender As Object, e As EventArgs) Handles txtReference.Load

    End Sub

    Private Sub txtParaPredifine_Load(sender As Object, e As EventArgs) Handles txtParaPredifine.Load

    End Sub

    Private Sub txtItemRow_Load(sender As Object, e As EventArgs) Handles txtItemRow.Load

    End Sub


    ''' <summary>
    ''' Enter writes the list's current text into the cell and moves on like the tracking editor. It
    ''' also sets EnterKey_GridList.
    ''' </summary>
    Private Sub txtItemRow_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtItemRow.Text_KeyDown
        Dim I, J As Integer

        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True

            J = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    J = I
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtItemRow.ListBox1.Text

            txtItemRow.Visible = False
            ' Focusing the grid and pumping messages twice lets the hide and focus changes be
            ' processed before the current cell is reassigned.
            KpGridW1.Focus()
            Application.DoEvents()
            Application.DoEvents()
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> J And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or J > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If

                ' Same first-visible-column wrap as the tracking editor.
                For I = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                        J = I
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(J)
                KpGridW1.Focus()
            End If
        End If

    End Sub
End Class
