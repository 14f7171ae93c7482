' Saves the per-row parameters of a sale item from the grid. The save handler splits the item
' amount across the grid rows by quantity, then checks that supplier names are filled and that the
' total quantity matches the item's quantity. After the negative-stock check passes, it commits
' the grid, copies the totals and HSN into the tmpParameter fields and closes the form with
' YesNoClick set to 1.
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    'for Wholesale 

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        'Grid checking if Any parameter is slected in row 
        Dim I As Integer = 1
        For I = 1 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(I).Cells(0).Value = Nothing Then Exit For
        Next
        I = I - 1

        Dim J, RowCnt As Integer
        RowCnt = KpGridW1.Grid.Rows.Count - 1
        Dim tmpCumQty As Double = 0
        For J = 0 To RowCnt
            ' Rows are handled up to the first one with no parameter. Each row's amount is the
            ' item amount prorated by its quantity, e.g. 500 / 10 * 4 = 200.00, rounded on the
            ' running quantity so the shares add up to the item amount.
            If KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value = Nothing Then Exit For

            'for Wholesale 
            Dim tmpPrevQty As Double = tmpCumQty
            ' Proration works on running totals, so rounding differences land on later rows: 100
            ' over quantity 3 in three rows of 1 gives 33.33, 66.67-33.33=33.34, then
            ' 100-66.67=33.33.
            tmpCumQty = tmpCumQty + CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_MainQty).Value)
            KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Math.Round(tmpItemAmount * tmpCumQty / MainQty, 2) - Math.Round(tmpItemAmount * tmpPrevQty / MainQty, 2), 2)

            ' Amounts of earlier rows are already written when this check stops the save, and
            ' focus moves to the blank cell.
            If Len(KpGridW1.Grid.Rows(J).Cells(GrdTag_SupplierName).Value) = 0 And KpGridW1.Grid.Rows(J).Cells(GrdTag_SupplierName).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Supplier Name are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_SupplierName)
                Exit Sub
            End If
        Next

        If MainQty <> Nothing Then
            ' The label's total quantity is compared with MainQty; the check is skipped when
            ' MainQty equals Nothing.
            If lblMainQty.Text <> MainQty Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter Qty. is Not Matching With Item Qty.."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' YesNoClick is reset to 0 before the dialog, so saving stops unless the dialog
                ' sets another value besides 27.
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' A True result stops the save before anything is committed.
        If vchBeforeSave_ItemNegativeStk_check() = True Then Exit Sub
        '-----------------------------------------------------------------------------

        InsertGridChanges()
        YesNoClick = 1
        tmpParameterAmount = lblGrdAmt.Text
        tmpParameterQty = lblMainQty.Text

        ' The HSN comes only from the first row.
        tmpParameterHSN = KpGridW1.Grid.Rows(0).Cells(GrdTag_HSNNo).Value

        YesNoClick = 1
        Me.Close()
    End Sub
End Class
