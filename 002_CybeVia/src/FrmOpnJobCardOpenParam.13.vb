' Handles the editors that float over the KpGridW1 grid on this job-card parameter form and keeps
' the grid rows and totals in step with them. When Enter commits an editor's text to the current
' cell, a row whose main-quantity cell is still empty is filled with default quantities, prices,
' date and lot data. These come from form-level state (MainQty, AltQty, SubQty, the tmpMaster
' prices, Dated, VchNo, SupplierCode) and the running totals shown in lblMainQty, lblAltQty and
' lblSubQty. RecalculateGrid then runs, and focus moves to the next visible column, to the next
' row, or to cmdSave on the last row. Row insertion and deletion also trigger RecalculateGrid, and
' each editor hides itself when it loses focus.
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form


    Private Sub txtParaOpen_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        ' Escape jumps straight to the end, so the cell keeps its old value and focus is not
        ' moved.
        If e.KeyCode = Keys.Escape Then
            GoTo Line1
        ElseIf e.KeyCode = Keys.Enter Then

            ' Stops the Enter key from also reaching the editor or the form. The shared
            ' EnterKey_NotValid flag is set for other handlers to read.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim sleepcount As Integer
            Dim tmpJJ As Integer
            Dim tmpI As Integer
            Dim tmpCol As Integer

            ' tmpI starts at the current column and is replaced by the first later visible column,
            ' if there is one; it stays unchanged when the current column is the last visible one.
            tmpI = KpGridW1.Grid.CurrentCell.ColumnIndex
            For tmpCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol).Visible = True Then
                    tmpI = tmpCol
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            ' Defaults are filled only while the main-quantity cell is empty, so a row is seeded
            ' once and is not overwritten on later edits.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' A Vchtype of 3 takes the master sale price and any other Vchtype takes the
                ' purchase price; either way the amount starts at 0 until GridCellEditCalculate
                ' runs.
                If Vchtype = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                End If


                ' The row is given whatever quantity is still unallocated: the total minus the
                ' running total in the label, whose text VB converts to a number. For example,
                ' MainQty 10 with lblMainQty showing 4 gives 6, formatted to QtyDecimal places; a
                ' total of 0 simply gives 0.
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                End If

                ' Same remainder rule for the alternate quantity, formatted to AltQtyDecimal
                ' places.
                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                End If

                ' Same remainder rule for the sub-unit quantity, formatted to SubUnitDecimal
                ' places.
                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
                End If

                ' All three sale-price columns start from the same master sale price.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)

                ' Date, supplier name and lot number come from this voucher's Dated, SupplierCode
                ' and VchNo.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo

                ' An existing tracking number is kept; VchNo is only a fallback for an empty cell.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = VchNo
                End If


                ' From the second row onward, MRP, date, supplier and price are copied from the
                ' row above. This replaces the master values written just before, so consecutive
                ' rows share them.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value
                End If

                ' Recomputes the new row from its main quantity once all defaults are in place.
                GridCellEditCalculate(GrdTag_MainQty)
            End If
            ' Runs on every Enter, not only when defaults were filled, so the totals match the
            ' value just typed.
            RecalculateGrid()
            ' This is true exactly when a later visible column was found. For example, with the
            ' current column at 85 and the next visible column at 87, the second clause holds.
            ' tmpCol is valid here because the search loop exited on that column.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or (tmpI > 85 And KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpI) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol)
                KpGridW1.Focus()
            Else
                ' On the last row, Enter from the last visible column moves focus to cmdSave
                ' instead of adding a row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' The first visible column is found from the current row's cells, and that
                    ' index is then used on the next row.
                    For tmpCol = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol).Visible = True Then
                            tmpI = tmpCol
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tmpI)
                    KpGridW1.Focus()

                End If

            End If
        End If
Line1:
    End Sub

    Private Sub txtParaOpen_Text_LostFocus(sender As Object, e As EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        ' YesNoClick is a shared flag that the dialog sets. It is cleared before showing the
        ' dialog so a stale 1 cannot close the form, and it is cleared again after a confirmed
        ' quit.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 1 Then
            YesNoClick = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes at once with no confirmation; the flag is reset so no earlier answer carries over.
    ''' </summary>
    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose2.Click
        YesNoClick = 0
        Me.Close()
    End Sub


    ''' <summary>
    ''' Same commit-and-navigate flow as the txtParaOpen handler, except that no row defaults are
    ''' filled and RecalculateGrid is not called.
    ''' </summary>
    Private Sub txtLotNarration_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLotNarration.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            GoTo Line1
        ElseIf e.KeyCode = Keys.Enter Then

            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim sleepcount As Integer
            Dim tmpJJ As Integer
            Dim tmpI As Integer
            Dim tmpCol As Integer

            ' tmpI becomes the first visible column to the right of the current one, or stays on
            ' the current column if none is visible.
            tmpI = KpGridW1.Grid.CurrentCell.ColumnIndex
            For tmpCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol).Visible = True Then
                    tmpI = tmpCol
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtLotNarration.TextBox1.Text
            ' Taken exactly when a later visible column exists, so tmpCol holds that column's
            ' index.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or (tmpI > 85 And KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpI) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For tmpCol = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol).Visible = True Then
                            tmpI = tmpCol
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tmpI)
                    KpGridW1.Focus()
                    ' After moving to the next row, an empty first cell together with lblMainQty
                    ' equal to MainQty (the whole quantity allocated) sends focus to cmdSave
                    ' instead of the grid.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And lblMainQty.Text = MainQty Then
                        cmdSave.Focus()
                    End If
                End If

            End If
        End If
Line1:
    End Sub
    Private Sub txtLotNarration_Text_LostFocus(sender As Object, e As EventArgs) Handles txtLotNarration.Text_LostFocus
        txtLotNarration.Visible = False
    End Sub

    Private Sub frmItemPurchaseParameter_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Centres the form in the primary screen's working area, which excludes the taskbar. The
        ' halves are computed as Double and converted to Integer for the Point.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2, Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2)
    End Sub

    ''' <summary>
    ''' Reloads the shared ConfigParam for ItemGrpCode and walks the first SrNo parameter slots of
    ''' the current row.
    ''' </summary>
    Private Sub txtParaOpen_Text_Validate(ByVal sender As System.Object) Handles txtParaOpen.Text_Validate
        Dim Tmprow As Integer
        Tmprow = KpGridW1.Grid.CurrentRow.Index
        Dim ParaVal(5) As String
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)


        For I = 0 To (ConfigParam.SrNo - 1)
            ' A slot whose PredefineN flag is 1 holds a name that is converted to its master code
            ' and prefixed with the "@#@#@#" marker; other slots take the cell text as it stands.
            If I = 0 And ConfigParam.Predefine1 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf I = 1 And ConfigParam.Predefine2 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf I = 2 And ConfigParam.Predefine3 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf I = 3 And ConfigParam.Predefine4 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf I = 4 And ConfigParam.Predefine5 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                If I = 0 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param1).Value
                ElseIf I = 1 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param2).Value
                ElseIf I = 2 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param3).Value
                ElseIf I = 3 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param4).Value
                ElseIf I = 4 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param5).Value
                End If
            End If

        Next


    End Sub

    ''' <summary>
    ''' Repeats the same slot walk as Text_Validate, again reloading ConfigParam first, once the
    ''' editor has passed validation.
    ''' </summary>
    Private Sub txtParaOpen_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaOpen.Validated
        Dim Tmprow As Integer
        Tmprow = KpGridW1.Grid.CurrentRow.Index
        Dim ParaVal(5) As String
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)


        ' Slots run from 0 to SrNo - 1, so an SrNo of 0 leaves ParaVal empty; only indexes 0 to 4
        ' map to parameter columns.
        For I = 0 To (ConfigParam.SrNo - 1)
            If I = 0 And ConfigParam.Predefine1 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf I = 1 And ConfigParam.Predefine2 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf I = 2 And ConfigParam.Predefine3 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf I = 3 And ConfigParam.Predefine4 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf I = 4 And ConfigParam.Predefine5 = 1 Then
                ParaVal(I) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                If I = 0 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param1).Value
                ElseIf I = 1 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param2).Value
                ElseIf I = 2 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param3).Value
                ElseIf I = 3 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param4).Value
                ElseIf I = 4 Then
                    ParaVal(I) = KpGridW1.Grid.Rows(Tmprow).Cells(GrdTag_Param5).Value
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Acts only when the date editor raises its event with InValidEntry True and errString
    ''' "Error_1"; any other combination leaves the grid untouched.
    ''' </summary>
    Private Sub txtDate_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDate.Text_Validvij
        If InValidEntry = True And errString = "Error_1" Then
            Dim sleepcount As Integer
            Dim tmpJJ As Integer
            Dim tmpI As Integer
            Dim TmpCol As Integer
            ' tmpI becomes the next visible column to the right, or stays on the current column
            ' when none exists.
            tmpI = KpGridW1.Grid.CurrentCell.ColumnIndex
            For TmpCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TmpCol).Visible = True Then
                    tmpI = TmpCol
                    Exit For
                End If
            Next
            txtDate.Visible = False

            ' Reselecting the current cell before writing makes sure the date lands in the cell
            ' the editor was covering.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            ' Lets pending focus and paint messages finish before the row is seeded and totals are
            ' recalculated.
            Application.DoEvents()

            ' Fills an unseeded row with remaining quantities, master prices and the voucher date.
            ' Unlike the Enter handler, it does not set price, supplier, lot or tracking number,
            ' and nothing is copied from the previous row.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                End If

                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                End If

                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
                End If


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")

            End If
            ' Totals are recomputed after the date write and any defaults, before focus moves.
            RecalculateGrid()
            ' Taken exactly when a later visible column was found; focus then moves to it in the
            ' same row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or (tmpI > 85 And KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpI) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TmpCol)
                KpGridW1.Focus()
            Else
                ' In this branch tmpI equals the current column, so this test reduces to "not
                ' column 85". Focus moves to the next row only when the date sat in column 85.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = tmpI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                    GoTo SkipNextRow
                End If
                ' On the last row, focus goes to cmdSave rather than past the end of the grid.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                    GoTo SkipNextRow
                End If
                ' The next row is entered at column 1, not at the first visible column as in the
                ' Enter handlers.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                KpGridW1.Focus()
            End If
SkipNextRow:
        End If
    End Sub

    ''' <summary>
    ''' Hides the number editor once focus leaves it, so the grid cell shows through again.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(sender As Object, e As EventArgs) Handles txtNumber.Text_LostFocus
        txtNumber.Visible = False
    End Sub

    ''' <summary>
    ''' Totals are recomputed whenever the grid removes a row, so they never include a deleted line.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(sender As Object) Handles KpGridW1.Row_DeleteRow
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' Totals are recomputed whenever the grid adds a row, keeping them in step with the row count.
    ''' </summary>
    Private Sub KpGridW1_Row_InsertRow(sender As Object) Handles KpGridW1.Row_InsertRow
        RecalculateGrid()
    End Sub
End Class
