' Records quality-check quantities for each parameter row in the grid and saves them to
' VchQCItems_Parameter. For each row, the accepted quantity in the main, alternate and sub unit is
' derived as quantity minus short minus rejected. Footer labels under the grid show column totals,
' and the alternate and sub totals appear only when the matching ConfInventoryVij flags are on.
' Pressing Enter in the grid moves the cursor across visible cells and down the rows, and finally
' to the Save button. Saving deletes the rows stored for the current ItemSrno, ModVchCode and
' FormID, inserts one row per grid row, and closes the form.
Partial Public Class frmVchQC_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the accepted quantities of one row and then refreshes every footer total. The
    ''' accepted cells it writes are read back by the totals loop below and by cmdSave_Click, which
    ''' stores them as the received quantities.
    ''' </summary>
    Private Sub recalculate(ByRef rowindex As Integer)
        ' Accepted = quantity - (short + rejected) for each unit, formatted by KPCurrencyFormat
        ' with that unit's configured decimals. For example, quantity 10, short 1.5 and rejected 2
        ' give 6.5. CDbl throws on a short or rejected cell holding non-numeric text, including an
        ' empty string.
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainAccepted).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value - (CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainShort).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainRejected).Value)), ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltAccepted).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value - (CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltShort).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltRejected).Value)), ConfInventoryVij.AltQtyDecimal)
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubAccepted).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value - (CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubShort).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubRejected).Value)), ConfInventoryVij.SubUnitDecimal)


        ' There are twelve running totals. The letter after TotValue picks the unit (M main, A
        ' alternate, S sub), and the last letter picks the column (m quantity, s short, r
        ' rejected, a accepted).
        Dim TotValueMm, TotValueMs, TotValueMr, TotValueMa As Double
        Dim TotValueAm, TotValueAs, TotValueAr, TotValueAa As Double
        Dim TotValueSm, TotValueSs, TotValueSr, TotValueSa As Double
        TotValueMm = 0
        TotValueMs = 0
        TotValueMr = 0
        TotValueMa = 0

        TotValueAm = 0
        TotValueAs = 0
        TotValueAr = 0
        TotValueAa = 0


        TotValueSm = 0
        TotValueSs = 0
        TotValueSr = 0
        TotValueSa = 0

        For mnRowCntr = 0 To KpGridW1.Grid.RowCount - 1
            ' Summing stops at the first row whose Param1 cell is empty or Nothing, since Len
            ' returns 0 for both. Rows below that point are left out of the totals even if they
            ' hold quantities.
            If Len(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_Param1).Value) = 0 Then
                Exit For
            End If
            ' Each counted row must hold numeric text in all twelve quantity cells, or CDbl throws
            ' and no label is updated.
            TotValueMm = TotValueMm + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_MainQty).Value)
            TotValueMs = TotValueMs + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_MainShort).Value)
            TotValueMr = TotValueMr + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_MainRejected).Value)
            TotValueMa = TotValueMa + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_MainAccepted).Value)


            TotValueAm = TotValueAm + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_AltQty).Value)
            TotValueAs = TotValueAs + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_AltShort).Value)
            TotValueAr = TotValueAr + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_AltRejected).Value)
            TotValueAa = TotValueAa + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_AltAccepted).Value)

            TotValueSm = TotValueSm + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_SubQty).Value)
            TotValueSs = TotValueSs + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_SubShort).Value)
            TotValueSr = TotValueSr + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_SubRejected).Value)
            TotValueSa = TotValueSa + CDbl(KpGridW1.Grid.Rows(mnRowCntr).Cells(GrdTag_SubAccepted).Value)
        Next

        ' Totals always use two decimals regardless of the per-unit decimal settings used in the
        ' row cells. Every footer label sits at the fixed Top of 310.
        lblMain1.Text = KPCurrencyFormat(TotValueMm, 2)
        lblMain1.Top = 310
        ' Labels line up with the column's display rectangle. It is empty when the column is not
        ' displayed, which leaves the label at the grid's left edge with zero width.
        lblMain1.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainQty, False).Left + KpGridW1.Left
        lblMain1.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainQty, False).Width
        lblMain2.Text = KPCurrencyFormat(TotValueMs, 2)
        lblMain2.Top = 310
        lblMain2.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainShort, False).Left + KpGridW1.Left
        lblMain2.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainShort, False).Width
        lblMain3.Text = KPCurrencyFormat(TotValueMr, 2)
        lblMain3.Top = 310
        lblMain3.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainRejected, False).Left + KpGridW1.Left
        lblMain3.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainRejected, False).Width
        lblMain4.Text = KPCurrencyFormat(TotValueMa, 2)
        lblMain4.Top = 310
        lblMain4.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainAccepted, False).Left + KpGridW1.Left
        lblMain4.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainAccepted, False).Width
        ' The alternate-unit labels are positioned and made visible only when the alternate unit
        ' is enabled. This method does not hide them when the flag is off.
        If ConfInventoryVij.AltUnit = True Then
            lblAlt1.Text = KPCurrencyFormat(TotValueAm, 2)
            lblAlt1.Top = 310
            lblAlt1.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltQty, False).Left + KpGridW1.Left
            lblAlt1.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltQty, False).Width
            lblAlt1.Visible = True
            lblAlt2.Text = KPCurrencyFormat(TotValueAs, 2)
            lblAlt2.Top = 310
            lblAlt2.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltShort, False).Left + KpGridW1.Left
            lblAlt2.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltShort, False).Width
            lblAlt2.Visible = True
            lblAlt3.Text = KPCurrencyFormat(TotValueAr, 2)
            lblAlt3.Top = 310
            lblAlt3.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltRejected, False).Left + KpGridW1.Left
            lblAlt3.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltRejected, False).Width
            lblAlt3.Visible = True
            lblAlt4.Text = KPCurrencyFormat(TotValueAa, 2)
            lblAlt4.Top = 310
            lblAlt4.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltAccepted, False).Left + KpGridW1.Left
            lblAlt4.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltAccepted, False).Width
            lblAlt4.Visible = True

        End If
        ' The sub-unit labels get the same treatment, governed by ConfInventoryVij.SubUnit.
        If ConfInventoryVij.SubUnit = True Then
            lblSub1.Text = KPCurrencyFormat(TotValueSm, 2)
            lblSub1.Top = 310
            lblSub1.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubQty, False).Left + KpGridW1.Left
            lblSub1.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubQty, False).Width
            lblSub1.Visible = True
            lblSub2.Text = KPCurrencyFormat(TotValueSs, 2)
            lblSub2.Top = 310
            lblSub2.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubShort, False).Left + KpGridW1.Left
            lblSub2.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubShort, False).Width
            lblSub2.Visible = True
            lblSub3.Text = KPCurrencyFormat(TotValueSr, 2)
            lblSub3.Top = 310
            lblSub3.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubRejected, False).Left + KpGridW1.Left
            lblSub3.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubRejected, False).Width
            lblSub3.Visible = True
            lblSub4.Text = KPCurrencyFormat(TotValueSa, 2)
            lblSub4.Top = 310
            lblSub4.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubAccepted, False).Left + KpGridW1.Left
            lblSub4.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubAccepted, False).Width
            lblSub4.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Replaces the stored parameter rows for this item line of the voucher with the current grid
    ''' contents, then closes the form.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Deleting first means a repeated save rewrites the set instead of adding duplicates.
        ' Single quotes in FormID are doubled for the SQL literal, while ItemSrno and ModVchCode
        ' are concatenated without quotes.
        C_EQ.RunTmpSqlQueryExecute(" delete from VchQCItems_Parameter where ItemSrno = " & ItemSrno & " and  vchcode = " & ModVchCode & " and FormID = '" & Replace(FormID, "'", "''") & "'", 1)
        ' Every grid row is inserted, including any rows past the first empty Param1 where
        ' recalculate stops summing.
        For mrow = 0 To KpGridW1.Grid.RowCount - 1
            Dim vQuery As String
            vQuery = ""
            ' RecCol pairs each column name with its value. Names and values are later joined in
            ' the same list order, so both halves of the INSERT stay aligned.
            Dim RecCol As List(Of Galaxy) = New List(Of Galaxy)
            RecCol.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            RecCol.Add(New Galaxy("Vchcode", ModVchCode))
            RecCol.Add(New Galaxy("ItemSrno", KP_LongValue(ItemSrno)))
            ' SrNo is the 1-based grid position, so row 0 is stored as 1.
            RecCol.Add(New Galaxy("SrNo", KP_LongValue(mrow + 1)))
            RecCol.Add(New Galaxy("MCCode", MCCode))
            RecCol.Add(New Galaxy("ItemCode", +KP_LongValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_ItemCode).Value)))
            RecCol.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_MainQty).Value, 0)))
            RecCol.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_AltQty).Value, 0)))
            RecCol.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_SubQty).Value, 0)))
            RecCol.Add(New Galaxy("MainUnit", KP_LongValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_MainUnitCode).Value)))
            RecCol.Add(New Galaxy("AltUnit", KP_LongValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_AltUnitCode).Value)))
            RecCol.Add(New Galaxy("SubUnit", KP_LongValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_SubUnitCode).Value)))
            RecCol.Add(New Galaxy("ConFAU", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_ConFAU).Value, 0)))
            RecCol.Add(New Galaxy("ConFSU", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_ConFSU).Value, 0)))
            ' The conversion direction is stored as a code by matching the cell text against the
            ' unit names joined with '/'. With alternate unit BOX and main unit PCS, 'BOX/PCS'
            ' gives 0 and 'PCS/BOX' gives 1. If neither matches, no ConFTypeAU entry is added and
            ' the INSERT leaves that column out.
            If KpGridW1.Grid.Rows(mrow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(mrow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(mrow).Cells(GrdTag_MainUnit).Value Then
                RecCol.Add(New Galaxy("ConFTypeAU", 0))
            ElseIf KpGridW1.Grid.Rows(mrow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(mrow).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(mrow).Cells(GrdTag_AltUnit).Value Then
                RecCol.Add(New Galaxy("ConFTypeAU", 1))
            End If

            ' The sub-unit direction codes are Sub/Alt 0, Alt/Sub 1, Sub/Main 2 and Main/Sub 3,
            ' checked in that order. A cell that matches none of them again leaves the column out
            ' of the INSERT.
            If KpGridW1.Grid.Rows(mrow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(mrow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(mrow).Cells(GrdTag_AltUnit).Value Then
                RecCol.Add(New Galaxy("ConFTypeSU", 0))
            ElseIf KpGridW1.Grid.Rows(mrow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(mrow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(mrow).Cells(GrdTag_SubUnit).Value Then
                RecCol.Add(New Galaxy("ConFTypeSU", 1))
            ElseIf KpGridW1.Grid.Rows(mrow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(mrow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(mrow).Cells(GrdTag_MainUnit).Value Then
                RecCol.Add(New Galaxy("ConFTypeSU", 2))
            ElseIf KpGridW1.Grid.Rows(mrow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(mrow).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(mrow).Cells(GrdTag_SubUnit).Value Then
                RecCol.Add(New Galaxy("ConFTypeSU", 3))
            End If


            RecCol.Add(New Galaxy("MainShort", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_MainShort).Value, 0)))
            RecCol.Add(New Galaxy("AltShort", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_AltShort).Value, 0)))
            RecCol.Add(New Galaxy("SubShort", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_SubShort).Value, 0)))
            RecCol.Add(New Galaxy("MainRejected", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_MainRejected).Value, 0)))
            RecCol.Add(New Galaxy("AltRejected", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_AltRejected).Value, 0)))
            RecCol.Add(New Galaxy("SubRejected", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_SubRejected).Value, 0)))
            ' The accepted grid columns are saved under the Received column names.
            RecCol.Add(New Galaxy("MainReceived", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_MainAccepted).Value, 0)))
            RecCol.Add(New Galaxy("AltReceived", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_AltAccepted).Value, 0)))
            RecCol.Add(New Galaxy("SubReceived", KP_DoubleValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_SubAccepted).Value, 0)))
            RecCol.Add(New Galaxy("BCN", KP_StringValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_BCN).Value)))

            ' The parameter code columns are stored, not the Param text columns that recalculate
            ' tests.
            RecCol.Add(New Galaxy("Para1", KP_StringValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_Param1_Code).Value)))
            RecCol.Add(New Galaxy("Para2", KP_StringValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_Param2_Code).Value)))
            RecCol.Add(New Galaxy("Para3", KP_StringValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_Param3_Code).Value)))
            RecCol.Add(New Galaxy("Para4", KP_StringValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_Param4_Code).Value)))
            RecCol.Add(New Galaxy("Para5", KP_StringValue(KpGridW1.Grid.Rows(mrow).Cells(GrdTag_Param5_Code).Value)))

            Dim myCtr As Integer
            vQuery = ""
            ' The statement is built as Insert into VchQCItems_Parameter (name1,name2,...) values
            ' (value1,value2,...), with a comma before every entry except the first.
            vQuery = vQuery & "Insert into VchQCItems_Parameter " & " ("

            For myCtr = 0 To RecCol.Count - 1
                If myCtr > 0 Then
                    vQuery = vQuery & ","
                End If
                vQuery = vQuery & RecCol(myCtr).ColumnName
            Next
            vQuery = vQuery & ") values ("
            myCtr = 0
            For myCtr = 0 To RecCol.Count - 1
                If myCtr > 0 Then
                    vQuery = vQuery & ","
                End If
                ' ColumnValue is appended exactly as returned, and no quoting is added here.
                vQuery = vQuery & RecCol(myCtr).ColumnValue
            Next

            vQuery = vQuery & " )"
            C_EQ.RunTmpSqlQueryExecute(vQuery, 1)

        Next
        ' The form closes only after the loop has issued every insert.
        Me.Close()

    End Sub
    ''' <summary>
    ''' Handles keyboard navigation in the grid. Escape, Up, Shift and Tab leave the cursor where it
    ''' is, while Enter moves to the next visible cell, the next row, or the Save button.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.ShiftKey Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Tab Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            ' nextIndex starts as the current column, so it still equals that column when no
            ' visible cell follows.
            Dim nextIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim colIndex As Integer
            ' Scans rightward for the first visible cell in the current row. If none is found, the
            ' loop counter ends at ColumnCount, which makes the first test below false.
            For colIndex = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To (KpGridW1.Grid.ColumnCount - 1)

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(colIndex).Visible = True Then
                    nextIndex = colIndex
                    Exit For
                End If

            Next


            ' Moves right when a visible cell was found and either the current column is not
            ' SubRejected or the found column lies past SubRejected.
            If colIndex < KpGridW1.Grid.ColumnCount And (Not (KpGridW1.Grid.CurrentCell.ColumnIndex = nextIndex) And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubRejected) Or nextIndex > GrdTag_SubRejected) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(colIndex)
            ElseIf KpGridW1.Grid.RowCount = KpGridW1.Grid.CurrentRow.Index + 1 Then
                cmdSave.Focus()
                Exit Sub
            Else
                ' Otherwise the next row starts at BCN when that column is visible, and at MainQty
                ' when it is not. The last-row check above ensures that this next row exists.
                If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_MainQty)
                ElseIf KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN)
                End If
            End If

            ' Returns focus to the grid so typing continues in the newly selected cell.
            KpGridW1.Focus()
        End If

    End Sub

End Class
