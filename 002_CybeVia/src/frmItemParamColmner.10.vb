' Commits the value picked in one of two editor controls, the supplier list `ListSupplier` and the
' date box `txtDate`, into the current row of `KpGridW1`, then moves the cursor onward. Both
' handlers follow the same sequence: find the next visible column to the right, write the value
' into the cell, fill an empty row's quantities and prices from form-level totals and master
' prices, run `RecalculateGrid`, then pick the next cell, or hand focus to `cmdSave` once
' `lblMainQty` matches `Opnqty`. The supplier handler can also open `frmAccount` to add or modify
' an account, and reads the result back through the shared `Master_F3` and `Master_AltM` strings.
' The flags `EnterKey_GridList`, `EnterKey_NotValid` and `vvalidDate` are only written here, never
' read.
Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------


    '======================================================================================================================================================================================
    ' Listbox Events
    '======================================================================================================================================================================================

    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown
        ' F3 or Alt+C adds an account and then falls through to the Enter path below, so a newly
        ' added account is also committed to the row.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            'F3 New Account Master Add
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            ' `Master_F3` is cleared before the dialog because the check after it treats any
            ' non-empty value as the new account's name.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is cut down to the one new name and that name is selected, so the later
            ' copy from `ListBox1.Text` commits exactly this name.
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True

        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            ' Alt+M or Ctrl+M edits the account named in `TextBox1`, and needs `Account_Modify`
            ' rights or the key is silently ignored.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The dialog is pointed at the account by turning the typed name into its code through
            ' `C_MS.MasterName2Code`.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Only a non-empty `Master_AltM` after the dialog reloads the list and goes on to
            ' commit; otherwise nothing in the grid changes.
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' Finds the next visible cell to the right in the current row. For example, with the
        ' current column 3, column 4 hidden and column 5 visible, both `tmpindex` and `tmpindex4`
        ' become 5. If none is visible, `tmpindex` stays at the current column and `tmpindex4`
        ' ends at `ColumnCount`.
        Dim tmpindex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim tmpindex4 As Integer = 0
        For tmpindex4 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpindex4).Visible = True Then
                tmpindex = tmpindex4
                Exit For
            End If
        Next

        ' The committed name comes from the list's selection, not the typed text, so a list with
        ' nothing selected gives an empty name.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = ListSupplier.TextBox1.Text

        ' The empty name has already been written to the supplier cell, so the cell is cleared
        ' before the message shows and the handler stops.
        If ListSupplier.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListSupplier.TextBox1.Text = "" Then
            Exit Sub
        End If

        ' Only a row whose `MainQty` cell is still empty gets filled, so re-editing a row that
        ' already has quantities keeps them.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

            ' A barcode is generated from `tmpPrefix` and `tmpLength` only when the `BCN` column
            ' is visible and its cell is empty.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If
            ' Each quantity is the balance still unallocated, the total minus the label's running
            ' figure. For example, `MainQty` 10 with `lblMainQty` "6" gives 4, formatted to
            ' `QtyDecimal`. `CDbl` throws if the label text is not numeric.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' All three sale prices take the same master sale price, and the MRP comes from the
            ' master MRP, each formatted to two decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
        End If
        ' The grid is recalculated on every commit, including when the row already held
        ' quantities.
        RecalculateGrid()

        ' Column 99 is handled as a special index. The cursor moves to `tmpindex4` in the same row
        ' when the current column differs from the next visible one and is not 99, or when
        ' `tmpindex` is above 99.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 99) Or tmpindex > 99 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpindex4)
            KpGridW1.Focus()
        ElseIf GlobalConstant.KPCurrencyFormat(lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Opnqty, 2) Then
            cmdSave.Focus()
            Exit Sub
        Else

            ' Otherwise the cursor drops to the next row, at the first visible column in this
            ' order: manual barcode, batch, manufacture date, expiry date, `Param1_1`, and
            ' `Param1` as the fallback. This needs a row below the current one.
            If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
            ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
            ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
            ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
            ElseIf KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1_1)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
            End If


            ' After the move, `CurrentRow` is the next row, so these checks test that row's
            ' `Param1` and `Param1_1` cells.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And (GlobalConstant.KPCurrencyFormat(lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Opnqty, 2)) Then
                cmdSave.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1_1).Value = Nothing And (GlobalConstant.KPCurrencyFormat(lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Opnqty, 2)) Then
                cmdSave.Focus()
                Exit Sub
            End If

        End If
        ' `DoEvents` lets pending focus and grid messages run before the list is hidden. The exits
        ' to `cmdSave` above return before this, so the list stays visible on those paths.
        Application.DoEvents()
        Application.DoEvents()
        ListSupplier.Visible = False
        Application.DoEvents()
    End Sub
    '======================================================================================================================================================================================
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        ' The scan runs before the key is checked, so it happens for every key. `tmpi` ends at the
        ' found column, or at `ColumnCount` if no visible column follows.
        Dim tmpindex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim tmpi As Integer
        For tmpi = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpi).Visible = True Then
                tmpindex = tmpi
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the Enter press from also reaching the date box or the
            ' grid as input.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            txtDate.Visible = False
            ' The current cell is set again to its own row and column before the value is written
            ' into it.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The date box text is stored as a plain string; it is not parsed or checked as a date
            ' here.
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()


            ' Fills an empty row the same way as the supplier path: a barcode if needed, the
            ' remaining quantities, then the master prices.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
            End If
            RecalculateGrid()

            ' This repeats the outer test, so it is always true inside the Enter block.
            If e.KeyCode = Keys.Enter Then

                ' `tmpi` holds the next visible column found by the earlier scan and is used here
                ' for the same-row move.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 99) Or tmpindex > 99 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpi)
                    KpGridW1.Focus()
                ElseIf GlobalConstant.KPCurrencyFormat(lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Opnqty, 2) Then
                    cmdSave.Focus()
                    Exit Sub
                Else

                    ' The next-row column order matches the supplier handler, so both editors land
                    ' on the same cell.
                    If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                    ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
                    ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                    ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                    ElseIf KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1_1)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    End If


                    ' These checks read the row just moved to, and return focus to `cmdSave` when
                    ' its `Param1` or `Param1_1` cell is empty and the totals agree.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And (GlobalConstant.KPCurrencyFormat(lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Opnqty, 2)) Then
                        cmdSave.Focus()
                        Exit Sub
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1_1).Value = Nothing And (GlobalConstant.KPCurrencyFormat(lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(Opnqty, 2)) Then
                        cmdSave.Focus()
                        Exit Sub
                    End If

                End If
            End If

        End If
        ' Runs for every key, including non-Enter keys, but not after any exit that sends focus to
        ' `cmdSave`.
        vvalidDate = False
    End Sub
End Class
