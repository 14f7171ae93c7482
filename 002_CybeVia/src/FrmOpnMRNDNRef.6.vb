' Handles Enter in two grid cell editors, plus the Save and Quit buttons. On Enter, the
' quantity/price editor writes its value into the current cell of KpGridW1. A main-quantity edit
' also recomputes the alternate and sub quantities from the row's conversion cells, and a price
' edit recomputes the amount. Both editors then move the current cell to the next visible column,
' to the next row's first cell, or to Save. Saving asks for confirmation and checks reference
' numbers for returnable goods. It then calls GenerateVchItemRef or GenerateJobWork according to
' the two list selections, reports success and closes the form.
Partial Public Class FrmOpnMRNDNRef
    Inherits System.Windows.Forms.Form

    Private Sub txtMainQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMainQty.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub
        Dim CurrentRow_Left, Next_col As Integer
        Dim strKey_act_sub As String

        ' Finds the first visible cell right of the current one. Example: current column 3, column
        ' 4 hidden, column 5 visible gives CurrentRow_Left = 5 and Next_col = 5. With no visible
        ' cell further right, CurrentRow_Left keeps the current column and the navigation below
        ' falls to the next row.
        CurrentRow_Left = KpGridW1.Grid.CurrentCell.ColumnIndex
        For Next_col = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Next_col).Visible = True Then

                CurrentRow_Left = Next_col
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' Any text that Val reads as zero, blank included, becomes "0.00" before it is
            ' formatted or passed to CDbl.
            If Val(txtMainQty.TextBox1.Text) = 0 Then txtMainQty.TextBox1.Text = "0.00"
            Dim dblConvFact, dblsubConvFact As Double
            Dim strActFact, strType, strsubType, strsub As String


            ' For the main quantity column, the formatted value is stored first, and the derived
            ' quantities below read it back from the cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MQ Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtMainQty.TextBox1.Text, ConfInventoryVij.QtyDecimal)

                dblConvFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFAU).Value
                strActFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeAU).Value

                dblsubConvFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFSU).Value
                strsubType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value

                strType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MU).Value
                strKey_act_sub = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AU).Value
                strsub = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SU).Value

                ' The factor-type cell names a unit pair. Alternate/main multiplies and
                ' main/alternate divides. Example: main unit BOX, alternate PCS, type "PCS/BOX",
                ' factor 12, quantity 10 gives AQ 120. Type "BOX/PCS" gives 10/12. If neither
                ' pattern matches, AQ is left as it was.
                If strActFact = strKey_act_sub & "/" & strType Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) * dblConvFact, ConfInventoryVij.AltQtyDecimal)
                ElseIf strActFact = strType & "/" & strKey_act_sub Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) / dblConvFact, ConfInventoryVij.AltQtyDecimal)
                End If

                ' The first matching pattern wins. The first two pairs derive the sub quantity
                ' from the AQ just written above. The last two derive it from the main quantity.
                ' If no pattern matches, SQ is left unchanged.
                If strsubType = strsub & "/" & strKey_act_sub Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value) * dblsubConvFact, ConfInventoryVij.SubUnitDecimal)
                ElseIf strsubType = strKey_act_sub & "/" & strsub Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value) / dblsubConvFact, ConfInventoryVij.SubUnitDecimal)
                ElseIf strsubType = strsub & "/" & strType Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) * dblsubConvFact, ConfInventoryVij.SubUnitDecimal)
                ElseIf strsubType = strType & "/" & strsub Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) / dblsubConvFact, ConfInventoryVij.SubUnitDecimal)
                End If
            End If
            ' For the price column, the price is stored with two decimals and the amount is the
            ' row's main quantity times the typed price. Example: quantity 4, price 2.5 gives
            ' 10.00.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtMainQty.TextBox1.Text), 2)


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) * CDbl(txtMainQty.TextBox1.Text), 2)

            End If
            ' Marking the key handled and suppressing it keeps Enter from also being processed by
            ' the editor or grid after this handler has moved the cell.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            txtMainQty.Visible = False
            ' The caret moves right only when a later visible column exists and either the current
            ' column isn't 85 or that later column is past 85. Otherwise it moves to the first cell
            ' of the next row, or to Save on the last row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurrentRow_Left And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurrentRow_Left > 85) Then

                ' Next_col still holds the visible column found by the scan, because Exit For left
                ' it there.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Next_col)
                KpGridW1.Focus()

            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()

                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same column scan and navigation as the quantity editor. The only value it writes is
    ''' the typed text, unformatted, into the reference-number column.
    ''' </summary>
    Private Sub txtVchNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchNo.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub
        Dim CurrentRow_Left, Next_col As Integer
        CurrentRow_Left = KpGridW1.Grid.CurrentCell.ColumnIndex

        For Next_col = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Next_col).Visible = True Then
                CurrentRow_Left = Next_col
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                KpGridW1.Grid.CurrentCell.Value = txtVchNo.TextBox1.Text
            End If

            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            txtMainQty.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurrentRow_Left And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurrentRow_Left > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Next_col)
                KpGridW1.Focus()

            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If

            End If
        End If
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' YesNoClick is reset so that a dialog closed without a choice counts as a refusal. A value of
    ''' 0 or 27 afterwards ends the save. VchType picks the prompt, and other values leave lblMsg as
    ''' it was.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        If VchType = 1302 Then
            frmMsgYesNo.lblMsg.Text = "Do you want to save Delivery Note Refences ?"
        ElseIf VchType = 1301 Then
            frmMsgYesNo.lblMsg.Text = "Do you want to save Material Receipt Note ?"
        End If

        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
        ' Both buttons stay disabled while saving. Each validation failure below re-enables them
        ' before returning.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        Dim i As Integer
        If txtType2.TextBox1.Text = "RGP - Returnable Goods" Then
            ' Rows are checked top down, and the first row whose MC cell is empty ends the scan,
            ' so rows after it are never validated. The first blank or duplicate reference number
            ' aborts the save. The row number shown is 1-based, so index 2 is reported as Row No
            ' 3.
            For i = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = Nothing Then Exit For
                If Len(Trim(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value)) = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Warning "
                    frmMsgOk.lblMsg.Text = "Ref. No. is Blank. Row No " & i + 1
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    cmdSave.Enabled = True
                    cmdQuit.Enabled = True
                    Exit Sub
                End If
                ' DuplicateRefNO receives the trimmed reference number, and a True result aborts
                ' like a blank one.
                If DuplicateRefNO(Trim(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value)) = True Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Warning "
                    frmMsgOk.lblMsg.Text = "Duplicate Ref. No.. Row No " & i + 1
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    cmdSave.Enabled = True
                    cmdQuit.Enabled = True
                    Exit Sub
                End If
            Next
            ' Runs only once every scanned row has passed both checks.
            GenerateVchItemRef()
        ElseIf txtType2.TextBox1.Text = "Issued for Job Work" And KpListDefault1.TextBox1.Text = "Raw Material" Then
            GenerateJobWork()
        ElseIf txtType2.TextBox1.Text = "Received for Job Work" And KpListDefault1.TextBox1.Text = "Raw Material" Then
            GenerateJobWork()
        End If
        ' Reached after any generation branch, or none. The message wording again follows VchType,
        ' and the buttons are re-enabled before Me.Close.
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Save"
        If VchType = 1302 Then
            frmMsgOk.lblMsg.Text = "Delivery Note Refences Succesfully Saved."
        ElseIf VchType = 1301 Then
            frmMsgOk.lblMsg.Text = "Material Receipt Note Refences Succesfully Saved."
        End If

        frmMsgOk.ShowDialog()
        frmMsgOk.Dispose()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        Me.Close()
    End Sub
End Class
