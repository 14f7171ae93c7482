' Validates the opening-parameter grid when Save is clicked and, only if every check passes,
' stores the grid changes and closes the form. The checks run in a fixed order: blank parameter
' cells, negative prices in each visible sale-price column, the per-row amount split with a
' blank-supplier check, and finally a total quantity match. The first check that fails shows a
' message, selects the offending cell where there is one, and returns with the form still open.
' Every scan walks the rows from the top and stops at the first row whose five parameter cells all
' compare equal to Nothing, so rows below such a row are never checked. The handler reads MainQty
' and tmpItemAmount and passes its results back through shared state: YesNoClick, which is read
' after each prompt and left at 1 on success, and the tmpParameterAmount, tmpParameterQty and
' tmpParameterHSN fields.
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim I As Int32
        For I = 1 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(I).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next

        I = I - 1

        ' Checks blank parameter cells row by row, and within a row from Param1 to Param5. Len of
        ' Nothing is 0, so an empty cell and a Nothing cell both count as blank. A cell is flagged
        ' only while it is visible, so a cell in a hidden column or row is never prompted for.
        For J As Int32 = 0 To KpGridW1.Grid.Rows.Count - 1

            If KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value = Nothing And _
                KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value = Nothing And _
                KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value = Nothing And _
                KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value = Nothing And _
                KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value = Nothing Then Exit For

            If Len(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value) = 0 And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Visible = True Then
                ' YesNoClick is cleared before each prompt. If it is still 0 afterwards, or is 27,
                ' the save stops with the blank cell selected. Any other value lets the check move
                ' on to the next cell. For example, three blank visible cells in one row can mean
                ' three prompts before the next row is reached.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1)
                    Exit Sub
                End If
            End If

            ' The same rule applies to Param2 through Param5. A refusal on an earlier cell returns
            ' at once, so later cells in that row are not prompted.
            If Len(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value) = 0 And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Visible = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2)
                    Exit Sub
                End If
            End If

            If Len(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value) = 0 And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Visible = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3)
                    Exit Sub
                End If
            End If

            If Len(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value) = 0 And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Visible = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4)
                    Exit Sub
                End If
            End If

            If Len(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value) = 0 And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Visible = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5)
                    Exit Sub
                End If
            End If

        Next

        ' A sale-price column is checked only when it is visible, over the same rows as the loop
        ' above. Unlike a blank parameter, a negative price cannot be passed over: the OK dialog
        ' always ends the save with that price cell selected. A price of -0.01 stops the save,
        ' while 0 passes.
        If KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then
            For J As Int32 = 0 To KpGridW1.Grid.Rows.Count - 1
                ' Like the loop above, this loop stops at the first row whose five parameter cells
                ' are all Nothing. CDbl of Nothing is 0, so a blank price passes.
                If KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value = Nothing Then Exit For
                If CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice1).Value) < 0 Then

                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Negative Sale Price 1 are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice1)
                    Exit Sub
                End If
            Next
        End If

        ' This check runs only after every row has passed the Sale Price 1 check. So a negative
        ' Sale Price 1 in a later row is reported before a negative Sale Price 2 in row 0.
        If KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then
            For J As Int32 = 0 To KpGridW1.Grid.Rows.Count - 1
                If KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value = Nothing Then Exit For
                If CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice2).Value) < 0 Then

                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Negative Sale Price 2 are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice2)
                    Exit Sub
                End If
            Next
        End If

        ' The third price column follows the same rule and comes last in the order.
        If KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then
            For J As Int32 = 0 To KpGridW1.Grid.Rows.Count - 1
                If KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value = Nothing And _
                    KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value = Nothing Then Exit For
                If CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice3).Value) < 0 Then

                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Negative Sale Price 3 are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice3)
                    Exit Sub
                End If
            Next
        End If

        ' Running total of the row quantities; each row's amount share is derived from it.
        Dim tmpCumQty As Double = 0
        For J As Int32 = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value = Nothing And _
                KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value = Nothing And _
                KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value = Nothing And _
                KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value = Nothing And _
                KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value = Nothing Then Exit For
            ' Each row's share of the item amount is its quantity over the opening quantity,
            ' rounded on the running quantity so the shares add up to the item amount: amount 1000,
            ' MainQty 4 and a first row quantity of 1.5 give 1000 / 4 * 1.5 = 375. When MainQty is
            ' zero the row amount is left as it is.
            ' Amounts are written before the supplier check below, so they stay changed
            ' even when that check stops the save.
            Dim tmpPrevQty As Double = tmpCumQty
            ' With three rows of quantity 1, MainQty 3 and an item amount of 100, the running
            ' totals 1, 2 and 3 give shares of 33.33, 66.67 - 33.33 = 33.34 and 100 - 66.67 =
            ' 33.33, which add up to exactly 100. Continuing the 1000 example, a second row of 2.5
            ' gives 1000 - 375 = 625.
            tmpCumQty = tmpCumQty + CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_MainQty).Value)
            If MainQty <> 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Math.Round(tmpItemAmount * tmpCumQty / MainQty, 2) - Math.Round(tmpItemAmount * tmpPrevQty / MainQty, 2), 2)
            ' A blank supplier name in a visible cell has no override: the OK dialog is shown and
            ' the save ends with that cell selected.
            If Len(KpGridW1.Grid.Rows(J).Cells(GrdTag_SupplierName).Value) = 0 And KpGridW1.Grid.Rows(J).Cells(GrdTag_SupplierName).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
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

        ' When MainQty is nonzero, the quantity shown in lblMainQty must equal it exactly as a
        ' Double. For example, 4 against 4.0 passes, while 3.999 against 4 stops the save unless
        ' the dialog has set YesNoClick to something other than 0 or 27. When MainQty is zero, no
        ' comparison is made.
        If MainQty <> 0 Then
            If CType(lblMainQty.Text, Double) <> MainQty Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' This point is reached only when every check above has passed.
        InsertGridChanges()

        ' On success, YesNoClick is left at 1, and the label totals and the first row's HSN are
        ' copied into the tmpParameter fields before the form closes. Code that reads these fields
        ' after the form has closed therefore sees the values that were saved.
        YesNoClick = 1
        tmpParameterAmount = CType(lblGrdAmt.Text, Double)
        tmpParameterQty = CType(lblMainQty.Text, Double)
        tmpParameterHSN = KpGridW1.Grid.Rows(0).Cells(GrdTag_HSNNo).Value

        YesNoClick = 1
        Me.Close()


    End Sub

End Class
