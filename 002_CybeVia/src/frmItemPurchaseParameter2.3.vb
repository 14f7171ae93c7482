' Validates and saves a grid of item purchase parameter rows, then closes the form. The click
' handler makes two passes over the rows. The first checks that no visible parameter cell is
' blank. The second shares tmpItemAmount across rows by quantity and checks supplier names. It
' then compares the label quantity with MainQty. When barcodes are kept and must be unique, it
' splits rows so each holds at most quantity 1. State shared with other code includes YesNoClick,
' tmpItemAmount, MainQty, tmpParameterAmount and tmpParameterHSN; YesNoClick is set to 1 only on
' the path that reaches the save.
Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Returns at once if the button is disabled, so a call that reaches this handler while
        ' saving is off does nothing.
        If cmdSave.Enabled = False Then Exit Sub

        Dim I, firstrowselected As Integer
        Dim incval As Double

        Dim iSRNo As Integer
        Dim J As Integer

        Dim JCol As Integer


        ' Never changes, so the HSN number is always read from the first grid row.
        firstrowselected = 1

        ' Scanning stops at the first row whose five parameters and quantity are all Nothing; that
        ' row and those after it are not checked. Len of Nothing is 0, so an unset visible cell
        ' counts as blank. Only the first blank cell in a row is reported, in the order Param1 to
        ' Param5.
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = Nothing And KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = Nothing Then
                Exit For
            ElseIf Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value) = 0 And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Visible = True Then
                ' YesNoClick stays 0 on this early exit.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                ' The blank cell becomes current so the user lands on the value to fix.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1)
                Exit Sub
            ElseIf Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value) = 0 And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2)
                Exit Sub
            ElseIf Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value) = 0 And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3)
                Exit Sub
            ElseIf Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value) = 0 And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4)
                Exit Sub
            ElseIf Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value) = 0 And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5)
                Exit Sub
            End If
        Next I

        Dim tmpCumQty As Double = 0
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            ' This pass uses a different stop rule: it ends at the first row with an empty Param1,
            ' even if other cells in that row are filled.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = Nothing Then
                Exit For
            End If

            ' Each row gets its share of the item amount by quantity. Example: 1000 / 4 * 1.5 =
            ' 375.00. Rounding on the running quantity makes the shares add up to the item amount.
            Dim tmpPrevQty As Double = tmpCumQty
            tmpCumQty = tmpCumQty + CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value)
            ' Example with an amount of 100, MainQty 3 and three rows of 1: 33.33 - 0 = 33.33,
            ' then 66.67 - 33.33 = 33.34, then 100 - 66.67 = 33.33, for a total of 100.00.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Math.Round(tmpItemAmount * tmpCumQty / MainQty, 2) - Math.Round(tmpItemAmount * tmpPrevQty / MainQty, 2), 2)

            ' The amount is written before this check, so rows above a missing supplier keep their
            ' new amounts when the handler exits.
            If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_SupplierName).Value) = 0 And KpGridW1.Grid.Rows(I).Cells(GrdTag_SupplierName).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Supplier Name are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_SupplierName)
                Exit Sub
            End If
        Next I

        If lblMainQty.Text <> MainQty Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Saving goes on past a mismatch only if YesNoClick is neither 0 nor 27 after the
            ' dialog closes.
            If YesNoClick = 27 Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeUnique = True Then

' Each split inserts rows, which shifts indexes and RowCount, so the scan restarts from the top.
' Rows already at quantity 1 or less are passed over, so the loop ends once no row is above 1.
Ind:

            For J = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(J).Cells(GrdTag_MainQty).Value = Nothing Then Exit For
                incval = KpGridW1.Grid.Rows(J).Cells(GrdTag_MainQty).Value
                If Val(incval) > 1 Then
                    ' GridCellEditCalculate reads CurrentRow.Index, so the row is made current
                    ' before each call.
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_MainQty).Value = 1
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1)
                    GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)

                    ' Example: quantity 3.5. The source row becomes 1, and copies with quantity 1
                    ' are inserted at J+1 and J+2. AutugenrateBCN runs once for each inserted row
                    ' while that row is current.
                    For I = 1 To Int(incval) - 1
                        KpGridW1.Grid.Rows.Insert(J + I, 1)
                        For JCol = 0 To KpGridW1.Grid.ColumnCount - 1
                            ' Every column is copied from the source row, including its already
                            ' recalculated values.
                            KpGridW1.Grid.Rows(J + I).Cells(JCol).Value = KpGridW1.Grid.Rows(J).Cells(JCol).Value
                        Next

                        KpGridW1.Grid.Rows(J + I).Cells(GrdTag_MainQty).Value = 1
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J + I).Cells(GrdTag_Param1)
                        GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)
                        AutugenrateBCN(tmpPrefix, tmpLength)
                    Next


                    If incval - Int(incval) <> 0 Then
                        KpGridW1.Grid.Rows.Insert(J + I, 1)
                        For JCol = 0 To KpGridW1.Grid.ColumnCount - 1
                            KpGridW1.Grid.Rows(J + I).Cells(JCol).Value = KpGridW1.Grid.Rows(J).Cells(JCol).Value
                        Next

                        KpGridW1.Grid.Rows(J + I).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(incval - Int(incval), 2)
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J + I).Cells(GrdTag_Param1)
                        GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)
                        AutugenrateBCN(tmpPrefix, tmpLength)
                    End If

                    GoTo Ind
                End If
            Next

            ' Runs once, after all splitting has finished.
            RecalculateGrid()
        End If

        InsertGridChanges()

        YesNoClick = 1

        ' The caller receives the grid amount label text and the first row's HSN number through
        ' these shared fields.
        tmpParameterAmount = lblGrdAmt.Text
        tmpParameterHSN = KpGridW1.Grid.Rows(firstrowselected - 1).Cells(GrdTag_HSNNo).Value

        YesNoClick = 1
        Me.Close()
    End Sub

End Class
