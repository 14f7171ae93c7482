' Handles grid editing and saving of job-card opening references. Two overlay text editors,
' txtMainQty and txtVchNo, write their text into the current grid cell on Enter. Each then hides
' itself and moves the grid cursor to the next visible column, to the next row, or to the Save
' button. Entering a main quantity recalculates the alternate and sub quantities from the row's
' conversion cells, and entering a price recalculates the amount. Saving validates every filled
' row first and only then writes each row through SaveZeroRef or SaveNonZeroRef, so a failed check
' leaves nothing written.
Partial Public Class FrmOpnJobCardOpenRef
    Inherits System.Windows.Forms.Form

    Private Sub txtMainQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMainQty.Text_KeyDown
        Dim N As Integer
        Dim i As Integer
        Dim CvType As String, Main_Unit As String, Sub_Unit As String
        Dim CvRate As Double, SubUnitCoverRate As Double
        Dim Alter_Unit As String, SubCvType As String

        ' Only Enter does anything below; Escape simply returns before the column scan.
        If (e.KeyCode = Keys.Escape) Then
            Exit Sub
        End If

        ' Finds the next visible column to the right in the current row. When one exists, both i
        ' and N hold its index. When none exists, i stays at the current column and N ends at
        ' ColumnCount, so the navigation test further down uses i to tell the two cases apart.
        i = KpGridW1.Grid.CurrentCell.ColumnIndex
        For N = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To (KpGridW1.Grid.ColumnCount - 1)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(N).Visible = True Then
                i = N
                Exit For
            End If
        Next N

        If (e.KeyCode = Keys.Enter) Then
            ' Zero or non-numeric input becomes "0.00", so the CDbl on the price
            ' path gets a number.
            If (Val(txtMainQty.TextBox1.Text) = 0) Or Not IsNumeric(txtMainQty.TextBox1.Text) Then
                txtMainQty.TextBox1.Text = "0.00"
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MQ Then
                ' The quantity is stored with the configured quantity decimals. The conversion
                ' rates, conversion types and unit names are then read from other cells of the
                ' same row.
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtMainQty.TextBox1.Text, ConfInventoryVij.QtyDecimal)
                CvRate = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFAU).Value
                CvType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeAU).Value
                SubUnitCoverRate = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFSU).Value
                SubCvType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value
                Main_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MU).Value
                Alter_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AU).Value
                Sub_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SU).Value

                ' The conversion type is a unit-pair string, and its order decides whether to
                ' multiply or divide. Example: alternate BOX, main PCS, type "BOX/PCS", rate 0.1
                ' and quantity 20 give an alternate quantity of 2. A type that matches neither
                ' order leaves the alternate quantity unchanged.
                If CvType = Alter_Unit & "/" & Main_Unit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = _
                    KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) * CvRate, ConfInventoryVij.AltQtyDecimal)
                ElseIf CvType = Main_Unit & "/" & Alter_Unit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = _
                    KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) / CvRate, ConfInventoryVij.AltQtyDecimal)
                End If

                ' The sub quantity comes from the alternate quantity when the type pairs the sub
                ' unit with the alternate unit, and from the main quantity when it pairs the sub
                ' unit with the main unit. The alternate-based branches read the cell written just
                ' above, so this step must follow it.
                If SubCvType = Sub_Unit & "/" & Alter_Unit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = _
                    KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value) * SubUnitCoverRate, ConfInventoryVij.SubUnitDecimal)
                ElseIf SubCvType = Alter_Unit & "/" & Sub_Unit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = _
                    KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value) / SubUnitCoverRate, ConfInventoryVij.SubUnitDecimal)
                ElseIf SubCvType = Sub_Unit & "/" & Main_Unit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = _
                    KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) * SubUnitCoverRate, ConfInventoryVij.SubUnitDecimal)
                ElseIf SubCvType = Main_Unit & "/" & Sub_Unit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = _
                    KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) / SubUnitCoverRate, ConfInventoryVij.SubUnitDecimal)
                End If
            End If

            ' A price entry stores the price and recomputes the amount as main quantity times
            ' price at two decimals; for example, 5 times 12.5 gives 62.5.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtMainQty.TextBox1.Text, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value) * CDbl(txtMainQty.TextBox1.Text), 2)
            End If

            ' Marking the key handled and suppressing it keeps the grid from also acting on this
            ' Enter. The form-level EnterKey_NotValid flag is raised here as well.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            txtMainQty.Visible = False
            ' And binds tighter than Or, so this reads (a later visible column exists and the
            ' current column is not 85) or i > 85. In that case the cursor jumps to column N.
            ' Otherwise, on the last row focus goes to Save, and on any other row the cursor moves
            ' to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or i > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(N)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same commit-and-advance flow as the quantity editor, but for the
    ''' reference-number column. The text is stored exactly as typed, with no numeric check or
    ''' formatting.
    ''' </summary>
    Private Sub txtVchNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchNo.Text_KeyDown
        Dim N As Integer
        Dim i As Integer

        If (e.KeyCode = Keys.Escape) Then
            Exit Sub
        End If

        i = KpGridW1.Grid.CurrentCell.ColumnIndex
        For N = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To (KpGridW1.Grid.ColumnCount - 1)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(N).Visible = True Then
                i = N
                Exit For
            End If
        Next N

        If (e.KeyCode = Keys.Enter) Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                KpGridW1.Grid.CurrentCell.Value = txtVchNo.TextBox1.Text
            End If
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            txtVchNo.Visible = False

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or i > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(N)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Confirmation is asked only while Save is enabled. While it is disabled, as it is during
        ' a save, the click does nothing. The form closes only when YesNoClick equals 1 after the
        ' dialog.
        If cmdSave.Enabled = True Then
            YesNoClick = False
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            Else
                Exit Sub
            End If
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer, N As Long

        YesNoClick = False
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to save the Job Card No Opening Refences ?"
        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()
        ' A YesNoClick value of 0 or 27 after the dialog abandons the save; any other value goes
        ' ahead.
        If YesNoClick = 0 Or YesNoClick = 27 Then
            Exit Sub
        Else
            ' Both buttons stay disabled for the whole save, and every exit path below re-enables
            ' them.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
            N = 1

            '---------------- Checking
            For i = 0 To KpGridW1.Grid.RowCount - 1
                ' Rows are processed up to the first one whose GrdTag_MC cell is empty. The save
                ' loop uses the same stop, so it covers exactly the rows that were validated.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = Nothing Then
                    Exit For
                End If

                ' ...........CHECK BLANK
                If Len(Trim(CStr(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value))) = 0 Then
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

                ' DuplicateRefNO receives the trimmed reference number and the row's reference
                ' code, which Val turns into 0 when blank. Any failure reports a 1-based row
                ' number and returns before any row is saved.
                If DuplicateRefNO(Trim(CStr(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value)), Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value)) = True Then '.... Check Existing or not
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
            Next i

            For i = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = Nothing Then
                    Exit For
                End If
                ' Rows with reference code 0 go to SaveZeroRef and all others to SaveNonZeroRef.
                ' For example, a blank or 0 code takes the first path and a code of 7 takes the
                ' second.
                If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value) = 0 Then
                    SaveZeroRef(i)
                Else
                    SaveNonZeroRef(i)
                End If

            Next i

            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Save"
            frmMsgOk.lblMsg.Text = "Job Card No Opening Refences Succesfully Saved."
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()

            ' The buttons are re-enabled before the form closes itself.
            cmdSave.Enabled = True
            cmdQuit.Enabled = True

            Me.Close()
        End If
    End Sub
End Class
