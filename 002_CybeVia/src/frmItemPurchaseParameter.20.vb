' Handles keyboard and focus events for a purchase-parameter grid (KpGridW1) that is edited
' through overlay text boxes. When Enter is pressed in txtLotNarration, its text is written into
' the grid's current cell, after an optional BCN duplicate check. A manual BCN on a row with no
' main quantity also fills that row with default prices, remaining quantities, a lot number and a
' supplier, and then recalculates the grid. Focus then moves to the next visible cell, to the next
' row, or to cmdSave. Separately, validating txtParaOpen reads the current row's parameters and
' shows that combination's stock balance in lblStk.
Imports VB = Microsoft.VisualBasic
Imports GALRAZO
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape is deliberately ignored; only Enter commits the overlay text and moves the grid
    ''' cursor.
    ''' </summary>
    Private Sub txtLotNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotNarration.Text_KeyDown
        If (e.KeyCode = Keys.Escape) Then

        ElseIf (e.KeyCode = Keys.Enter) Then
            ' Marking the key as suppressed and handled stops the Enter from also reaching the
            ' control's default processing, so only this handler's navigation happens.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            ' tmpColIndex becomes the first visible column to the right of the current one; if
            ' none exists it stays equal to the current column, which later sends the cursor to
            ' the next row. Example: current column 5, column 6 hidden, column 7 visible gives
            ' tmpColIndex 7.
            Dim tmpColIndex As Integer
            Dim i As Integer
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpColIndex = i
                    Exit For
                End If
            Next
            ' The duplicate check runs only when configuration disallows duplicate barcodes. It
            ' always applies to the manual BCN column, but applies to the automatic BCN column
            ' only in semi-barcode mode. A duplicate shows a message and exits before the cell is
            ' written, so the grid keeps its previous value.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow = False Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Then
                    If MasterStuctures.CheckBCNBatchDuplicate(txtLotNarration.TextBox1.Text, 2, Me.tmpVchCode, False, Me.ItemCode, Me.ItemGridSrno, Me.FormID) = True Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        System.Windows.Forms.Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "BCN Already Exists."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN And tmpModeBarcodeSemi = True Then
                    If MasterStuctures.CheckBCNBatchDuplicate(txtLotNarration.TextBox1.Text, 2, Me.tmpVchCode, False, Me.ItemCode, Me.ItemGridSrno, Me.FormID) = True Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        System.Windows.Forms.Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "BCN Already Exists."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' The value is committed only after it has passed the duplicate check above.
            KpGridW1.Grid.CurrentCell.Value = txtLotNarration.TextBox1.Text
            ' Defaults are applied only when a manual BCN is entered on a row whose main quantity
            ' is still empty, which treats it as a new row. A row that already has a quantity
            ' keeps its existing values.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat((Me.tmpMasterPurPrice), 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                    ' Each quantity defaults to the part not yet allocated, computed as the form's
                    ' total minus the label's running total. For example, MainQty 10 with
                    ' lblMainQty "6" gives 4. A total of zero gives zero without reading the
                    ' label.
                    If Me.MainQty = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(Me.MainQty - CDbl(lblMainQty.Text)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    If Me.AltQty = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(Me.AltQty - CDbl(lblAltQty.Text)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    End If
                    If Me.SubQty = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(Me.SubQty - CDbl(lblSubQty.Text)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(Me.tmpMasterMrp, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Me.Dated, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(Me.SupplierCode)
                    ' The lot number is copied from whichever batch column is visible, preferring
                    ' the manual one. If neither is visible, it is built from LotNoConfig: 0 gives
                    ' VchNo-ItemGridSrno (VchNo 15, serial 3 gives "15-3"), 1 inserts ItemAlias,
                    ' and 2 inserts ItemAlias and PartyAlias. Any other setting leaves the lot
                    ' number unchanged.
                    If KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value
                    ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value
                    Else
                        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = Me.VchNo & "-" & Me.ItemGridSrno
                        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig = 1 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = Me.VchNo & "-" & Me.ItemAlias & "-" & Me.ItemGridSrno
                        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig = 2 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = Me.VchNo & "-" & Me.ItemAlias & "-" & Me.PartyAlias & "-" & Me.ItemGridSrno
                        End If
                    End If
                    ' The tracking number falls back to the lot number only when it is empty, so a
                    ' tracking number entered earlier is kept.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = Nothing Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value
                    End If
                    ' On every row after the first, MRP, date, supplier and grid price are copied
                    ' from the row above, overriding the master defaults set earlier in this
                    ' block.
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

                    ' Recalculation runs after all defaults are in place, so it works from the
                    ' filled quantities and prices.
                    FirstLoadCalculate(GrdTag_MainQty)
                    RecalculateGrid()
                End If
            End If

            ' VB's And binds tighter than Or, so this reads (current <> target And current <> 85)
            ' Or target > 85. The cursor moves right when a later visible column was found, unless
            ' the current column is 85; a target beyond 85 always moves right. Otherwise column 85
            ' acts as the end of the row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)
                KpGridW1.Focus()
            Else
                ' At the end of the last row, focus goes to cmdSave instead of wrapping.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                    Exit Sub
                Else
                    ' Finds the first visible column and places the cursor there on the next row.
                    For i = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            tmpColIndex = i
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tmpColIndex)
                    KpGridW1.Focus()
                    ' CurrentRow now refers to the new row. If its first cell is empty and the
                    ' allocated main quantity already equals the total, entry is finished and
                    ' focus jumps to cmdSave.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And lblMainQty.Text = Me.MainQty Then
                        cmdSave.Focus()
                        Exit Sub
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub txtLotNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNarration.Text_LostFocus

        ' Hiding the overlay when it loses focus keeps it from staying over the grid after the
        ' user clicks elsewhere.
        txtLotNarration.Visible = False
    End Sub
    Private Sub frmItemPurchaseParameter_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Centres the form on the primary screen's working area. For example, a width of 1920 and
        ' a form 800 wide give x = 560.
        Me.Location = New Point(CInt(Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2), CInt(Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2))
    End Sub
    Private Sub txtParaOpen_Text_Validate(ByVal sender As Object) Handles txtParaOpen.Text_Validate
        Dim tmpRowIndex As Integer
        ' The array has six slots, indexed 0 to 5, but only indexes 0 to 4 are filled. Slots
        ' beyond ConfigParam.SrNo stay Nothing when passed to the balance query.
        Dim tmpParameter(5) As String
        Dim tmpCount1 As Integer
        Dim tmpStkBalance As MasterService.udtParameterStkBalance

        tmpRowIndex = KpGridW1.Grid.CurrentRow.Index
        ' Configuration is reloaded for the item's group on every validation, so the Predefine
        ' flags match the current group.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        For tmpCount1 = 0 To ConfigParam.SrNo - 1
            ' A predefined parameter's cell text is converted to its master code and prefixed with
            ' "@#@#@#". Other parameters pass the raw cell value unchanged.
            If tmpCount1 = 0 And ConfigParam.Predefine1 = 1 Then
                tmpParameter(tmpCount1) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf tmpCount1 = 1 And ConfigParam.Predefine2 = 1 Then
                tmpParameter(tmpCount1) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf tmpCount1 = 2 And ConfigParam.Predefine3 = 1 Then
                tmpParameter(tmpCount1) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf tmpCount1 = 3 And ConfigParam.Predefine4 = 1 Then
                tmpParameter(tmpCount1) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf tmpCount1 = 4 And ConfigParam.Predefine5 = 1 Then
                tmpParameter(tmpCount1) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                If tmpCount1 = 0 Then
                    tmpParameter(tmpCount1) = KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param1).Value
                ElseIf tmpCount1 = 1 Then
                    tmpParameter(tmpCount1) = KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param2).Value
                ElseIf tmpCount1 = 2 Then
                    tmpParameter(tmpCount1) = KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param3).Value
                ElseIf tmpCount1 = 3 Then
                    tmpParameter(tmpCount1) = KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param4).Value
                ElseIf tmpCount1 = 4 Then
                    tmpParameter(tmpCount1) = KpGridW1.Grid.Rows(tmpRowIndex).Cells(GrdTag_Param5).Value
                End If
            End If
        Next
        ' The balance is looked up for this item, MC, bin, date, the five parameters and the
        ' voucher code. Its display string is then shown in lblStk.
        tmpStkBalance = GlobalConstant.C_MS.GetParameterStk_Balance(Me.ItemCode, Me.MCCode, Me.BinCode, Me.Dated, tmpParameter(0), tmpParameter(1), tmpParameter(2), tmpParameter(3), tmpParameter(4), "", "", CDbl(Me.Vchcode), "")
        lblStk.Text = tmpStkBalance.StkBalanceString
        lblStk.Visible = True

    End Sub

End Class
