' Handles Enter in the description editor of a receipt voucher grid. It copies the text into the
' current row's narration cell. If that row has a D/C side, it may open the bill-by-bill
' allocation dialog and then the salesman dialog. It then moves to the next row and presets that
' row's side from the two running totals tmpAccountAmt and tmpAccountAmtCr. Allocated_AccAmount is
' cleared before the allocation dialog and read after it and referencelist return. That value
' fills a blank amount cell, and ReCalculate then refreshes the totals that the final branch
' compares.
Partial Public Class FrmReceiptVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only Enter is handled here; every other key passes through untouched.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDescription.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDescription.Visible = True
            ' EnterKey_NotValid is set back to False only in the allocation-dialog branch below,
            ' so in every other path it stays True when this handler ends.
            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' Stops the Enter key from also reaching the text box.
            e.SuppressKeyPress = True

            ' The current cell moves to the narration column first, so the next line writes into
            ' that cell and not into whichever cell was current.
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
            KpGridV1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text

            ' Len of an empty or Nothing cell value is 0, so a row with no side skips the
            ' allocation and salesman steps and goes straight to the row advance.
            If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 Then
                '============= For Bill By Bill Ref Object Add =====================================
                Dim Rs_AccountRef As MasterStuctures.udtMasterAcc = LoadAccMaster(C_MS.MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), ModVchCode)

                ' For this combination no allocation dialog opens and only the warning is shown.
                ' Allocated_AccAmount is cleared, so the check below has no total to apply.
                If Rs_AccountRef.BillByBill And Rs_AccountRef.MultiCurrency And C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7, 0) = 1391 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "Bill By Bill Reference for  Account ( " & KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value & " ) Will Be Managed In Foreign Currency Only."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                    Allocated_AccAmount = 0

                ElseIf Rs_AccountRef.BillByBill Then
                    ' Hidden currency or rate boxes fall back to code 1391 and rate 1, and visible
                    ' boxes override them. With both hidden, the dialog gets 1391 and rate 1.
                    If txtCurrency.Visible = False Then frmBillByBillRefAct.MultiCurrCode = 1391
                    If txtConRate.Visible = False Then frmBillByBillRefAct.MultiCurrRate = 1
                    If txtCurrency.Visible Then frmBillByBillRefAct.MultiCurrCode = C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7, 0)
                    If txtConRate.Visible Then frmBillByBillRefAct.MultiCurrRate = CDbl(txtConRate.TextBox1.Text)

                    Allocated_AccAmount = 0
                    ' CDbl requires numeric text in the rate box, even when that box is hidden.
                    tmpCurrencyConRate = CDbl(txtConRate.TextBox1.Text)

                    frmBillByBillRefAct.MultiCurrSymbol = txtCurrency.TextBox1.Text
                    frmBillByBillRefAct.MultiCurrency = GlobalConstant.ConfAcctVij.MultiCurrency
                    frmBillByBillRefAct.CurrecyDecimal = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal

                    frmBillByBillRefAct.AccountRow = KpGridV1.Grid.CurrentRow.Index
                    frmBillByBillRefAct.LimitSaleDays = Rs_AccountRef.CreditDaySale
                    frmBillByBillRefAct.LimitPurDays = Rs_AccountRef.CreditDayPur
                    frmBillByBillRefAct.CrOpDate = CDate(txtDate.TextBox1.Text)
                    frmBillByBillRefAct.AccountDC_Nataure = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value
                    frmBillByBillRefAct.tmpModvchcode = ModVchCode
                    frmBillByBillRefAct.tmpVchNoForNewRef = txtVchNo.TextBox1.Text
                    frmBillByBillRefAct.AccountName = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                    ' The row's side picks the amount column. A "C" row passes its Credit value as
                    ' both AccountAmount and OnAccountAmount, so the whole amount starts out
                    ' unallocated.
                    If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                        frmBillByBillRefAct.AccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                        frmBillByBillRefAct.OnAccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                    Else
                        frmBillByBillRefAct.AccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                        frmBillByBillRefAct.OnAccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                    End If

                    frmBillByBillRefAct.lblCrDayPur.Visible = True
                    frmBillByBillRefAct.ShowDialog()
                    ' The dialog is disposed only after ShowDialog returns, and referencelist runs
                    ' after that with the allocation results in place.
                    frmBillByBillRefAct.Dispose()
                    Call referencelist()
                    EnterKey_NotValid = False
                End If

                If Rs_AccountRef.BillByBill Then
                    ' Allocation fills only an amount cell that Val reads as 0, and never
                    ' overwrites a typed amount. For example, if 1500 was allocated on a "C" row
                    ' with a blank Credit cell, Credit becomes KPCurrencyFormat(1500, 2) and
                    ' ReCalculate refreshes the totals.
                    If (Allocated_AccAmount > 0) And KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" And Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) = 0 Then
                        KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = KPCurrencyFormat(Allocated_AccAmount, 2)
                        Call ReCalculate()
                    ElseIf (Allocated_AccAmount > 0) And KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" And Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) = 0 Then
                        KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = KPCurrencyFormat(Allocated_AccAmount, 2)
                        Call ReCalculate()
                    End If
                End If
                '=============== End : Bill By Bill Ref ================================================


                If GlobalConstant.ConfAcctVij.SalesManBroker And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt Then

                    Dim UserSelectedGroupCode As Long = 0
                    ' The salesman dialog opens only for accounts whose primary group code is 116
                    ' or 117. The other checks on this branch are the configuration flags above.
                    UserSelectedGroupCode = MasterCode2PrimaryGroupCode(C_MS.MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0))

                    If UserSelectedGroupCode = 116 Or UserSelectedGroupCode = 117 Then

                        ' The "SET" and "GET" calls to GetOrSerSalesMan bracket the dialog, and
                        ' YesNoClick is reset before the dialog opens.
                        Call GetOrSerSalesMan("SET")
                        Dim tmpPartyCode As Long = MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2)
                        YesNoClick = 0

                        frmAccVchSalesMan.tmpPartyCode = tmpPartyCode
                        frmAccVchSalesMan.ModVchcode = ModVchCode

                        ' The quantity and default-percentage fields are zeroed so that only the
                        ' row amount drives the salesman dialog.
                        frmAccVchSalesMan.tmpVchMainQty = 0
                        frmAccVchSalesMan.tmpVchAltQty = 0
                        frmAccVchSalesMan.tmpVchSubQty = 0
                        frmAccVchSalesMan.tmpItemDefaultPerApplied = False
                        frmAccVchSalesMan.tmpItemDefaultPer = 0
                        frmAccVchSalesMan.tmpItemDefaultMode = 1

                        ' As with the allocation dialog, the row's side decides whether the Credit
                        ' or the Debit cell becomes both the net and the taxable amount.
                        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                            frmAccVchSalesMan.tmpVchNetAmt = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                            frmAccVchSalesMan.tmpVchTaxableAmt = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                        Else
                            frmAccVchSalesMan.tmpVchNetAmt = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                            frmAccVchSalesMan.tmpVchTaxableAmt = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                        End If

                        frmAccVchSalesMan.ShowDialog()
                        frmAccVchSalesMan.Dispose()
                        Call GetOrSerSalesMan("GET")
                    End If

                    ' Inside the salesman branch, balanced nonzero totals and an empty side on the
                    ' next row send focus to narration before the grid moves.
                    If tmpAccountAmt = tmpAccountAmtCr And tmpAccountAmtCr <> 0 _
                        And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(GrdTag_DC).Value) = 0 Then
                        txtNarration1.Focus()
                        Exit Sub
                    End If
                End If

            End If

            ' Moves to the first column of the next row, where the D/C side is entered.
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)

            ' Equal totals, including both zero, end entry here and leave the new row's side
            ' blank.
            If tmpAccountAmt = tmpAccountAmtCr Then
                txtNarration1.Focus()
                Exit Sub
            ElseIf tmpAccountAmt > tmpAccountAmtCr Then
                If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
                    KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "C"
                End If
            ElseIf tmpAccountAmt < tmpAccountAmtCr Then
                If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
                    KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "D"
                End If
            End If
            ' Focus returns to the grid so entry continues on the new row.
            KpGridV1.Focus()
        End If
    End Sub

End Class
