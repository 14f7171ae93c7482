' Handles Enter in the parameter text box of a grid editor. It writes the typed text into the
' current grid cell, fills defaults for a row whose main quantity is still empty, reruns the grid
' and price-list calculations, then moves to the next visible column, the next row, or the save
' button. A second routine acts on a date validation result: for "Error_1" it shows a modal
' message, and it records the outcome in vvalidDate. Both work on form-level state such as
' KpGridW1, the GrdTag_ column indexes and the master price fields.
Partial Public Class frmBundlePurcParameter
    Inherits Form

    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Escape falls through with no action; only Enter is handled.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then

            ' Suppressing the key keeps Enter from reaching the text box as input once the value
            ' has been taken.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            ' tag starts at the current column, so if no visible column lies to the right it stays
            ' equal and the navigation below wraps to the next row.
            Dim tag As Integer
            tag = KpGridW1.Grid.CurrentCell.ColumnIndex

            Dim CurrentColumn As Integer
            ' Example: from column 5 with column 6 hidden and column 7 visible, the loop stops
            ' with tag = 7 and CurrentColumn = 7.
            For CurrentColumn = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                'Check if column is visible
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumn).Visible = True Then
                    tag = CurrentColumn
                    Exit For
                End If
            Next CurrentColumn

            ' The typed text is stored before the row checks, so the calculations below see it.
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                Call AutugenrateBCN(tmpPrefix, tmpLength)
            End If
            ' Defaults are filled only while MainQty is empty, so pressing Enter again on a filled
            ' row keeps its values.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    Call AutugenrateBCN(tmpPrefix, tmpLength)
                End If
                ' Vchtype 3 prices the row from the master sale price; every other type uses the
                ' master purchase price.
                If Vchtype = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)

                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)

                End If
                ' Each quantity is the form total minus the label value, e.g. MainQty 10 and label
                ' "4" gives 6, formatted to the configured decimals. The label text is converted
                ' to a number implicitly, so it must hold numeric text.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat((AltQty - lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat((SubQty - lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo

                ' For any row after the first, these four blocks copy MRP, date, supplier and grid
                ' price from the row above. They override the master values just set, while row 0
                ' keeps the master values.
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

                ' Runs the same recalculation as a manual edit of the main quantity.
                Call GridCellEditCalculate(GrdTag_MainQty)
            End If
            RecalculateGrid()
            ' Passes the current row's five parameter values with party, item, date and current
            ' column so the price list can be applied to this row.
            Call ConfigSettingParameterPriceList(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, PartyCode, ItemCode, Dated, KpGridW1.Grid.CurrentCell.ColumnIndex)

            ' This reads as column is not tag And (column is not 85 Or tag > 85), so it only
            ' moves right when a visible column to the right was found.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tag) And ((KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or tag > 85) Then
                ' CurrentColumn equals tag here because the scan exited on it.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumn)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = (KpGridW1.Grid.RowCount - 1) Then
                ' With no visible column to the right on the last row, focus moves on to saving.
                cmdSave.Focus()
            Else
                ' The first visible column is found in the current row and then used in the next
                ' row.
                For CurrentColumn = 0 To KpGridW1.Grid.ColumnCount - 1
                    'Check if column is visible
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumn).Visible = True Then
                        tag = CurrentColumn
                        Exit For
                    End If
                Next CurrentColumn
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tag)
                KpGridW1.Focus()
            End If
        End If

    End Sub

    Private Sub txtDate_Text_Validvij(errString As String, InValidEntry As Boolean)
        ' Only an invalid entry tagged "Error_1" shows a message; every other result clears
        ' vvalidDate.
        If (InValidEntry And errString = "Error_1") Then
            YesNoClick = 0
            ' vvalidDate is set True when the error is reported.
            vvalidDate = True
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Manufacturing date can't be greater than first date of current fy. " & Format(txtDate.TextDateEnd, "dd-MM-yyyy")
            frmMsgOk.ShowDialog(Me)
            ' The shared message form is disposed after its modal dialog closes.
            frmMsgOk.Dispose()
        Else
            vvalidDate = False
        End If
    End Sub

End Class
