' Part of the receipt voucher form. It handles the form's first activation, opens bill-by-bill
' reference entry for the current grid row, and copies salesman commission details between the
' current row and a shared structure. Every routine here works on KpGridV1's current row and finds
' its columns through the GrdTag_ indexes. The bill-by-bill routine loads the row's account master
' and copies the row's account, side, amount, currency and voucher details into
' frmBillByBillRefAct. It then shows that form as a dialog and calls referencelist once it closes.
Partial Public Class FrmReceiptVch
    Inherits System.Windows.Forms.Form

#Region "declaration"


#End Region

    Private Sub FrmReceiptVch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The flag makes this run only on the first activation, because Activated fires again
        ' whenever the form regains focus.
        If firstTimeActivate = True Then
            Exit Sub
        End If
        firstTimeActivate = True

        ' TabPage1 is taken out when the voucher series' OptFld is zero or negative.
        If VchSer.OptFld <= 0 Then
            TabControl1.TabPages.Remove(TabPage1)
        End If

        txtDate.Focus()
    End Sub

    Private Sub OpenBillByBillForcurrent()
        ' The flag stays True while this routine runs. It is reset at the end on every path,
        ' including when the row has no side or no account.
        EnterKey_NotValid = True
        ' The routine does anything only when both the side cell and the account cell hold text.
        ' Otherwise it only sets the flag and clears it again.
        If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
            Dim AcMdl As MasterStuctures.udtMasterAcc = LoadAccMaster(C_MS.MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2), ModVchCode)
            ' An account that is both bill-by-bill and multi-currency, with the currency box
            ' mapping to code 1391, gets only the warning and no reference dialog.
            If AcMdl.BillByBill And AcMdl.MultiCurrency And C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7) = 1391 Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Warning !"
                frmMsgOk.lblMsg.Text = "Bill By Bill Reference for  Account ( " & KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value & " ) Will Be Managed In Foreign Currency Only."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
            ElseIf AcMdl.BillByBill = True Then
                ' Hidden currency and rate boxes give the defaults of code 1391 and rate 1. When
                ' the boxes are visible, the code and rate come from their text instead.
                If txtCurrency.Visible = False Then
                    frmBillByBillRefAct.MultiCurrCode = 1391
                End If
                If txtConRate.Visible = False Then
                    frmBillByBillRefAct.MultiCurrRate = 1
                End If
                If txtCurrency.Visible = True Then
                    frmBillByBillRefAct.MultiCurrCode = C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7)
                End If
                If txtConRate.Visible = True Then
                    frmBillByBillRefAct.MultiCurrRate = CDbl(txtConRate.TextBox1.Text)
                End If
                ' The symbol is always taken from the currency box's text, even when the box is
                ' hidden.
                frmBillByBillRefAct.MultiCurrSymbol = txtCurrency.TextBox1.Text
                frmBillByBillRefAct.AccountRow = KpGridV1.Grid.CurrentRow.Index
                frmBillByBillRefAct.LimitSaleDays = AcMdl.CreditDaySale
                frmBillByBillRefAct.LimitPurDays = AcMdl.CreditDayPur
                frmBillByBillRefAct.CrOpDate = CDate(txtDate.TextBox1.Text)

                frmBillByBillRefAct.AccountDC_Nataure = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value
                frmBillByBillRefAct.tmpModvchcode = ModVchCode
                frmBillByBillRefAct.tmpVchNoForNewRef = txtVchNo.TextBox1.Text
                frmBillByBillRefAct.AccountName = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value

                ' A side of "C" takes the Credit cell for both the account and on-account amounts.
                ' Any other side, such as "D", takes the Debit cell. Both amounts therefore start
                ' out equal.
                If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                    frmBillByBillRefAct.AccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                    frmBillByBillRefAct.OnAccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                Else
                    frmBillByBillRefAct.AccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                    frmBillByBillRefAct.OnAccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                End If

                frmBillByBillRefAct.lblCrDayPur.Visible = True
                frmBillByBillRefAct.ShowDialog()
                ' After Dispose, the next use of frmBillByBillRefAct gets a new default instance,
                ' so every property above has to be set again on each call.
                frmBillByBillRefAct.Dispose()

                ' The list is refreshed only after a bill-by-bill dialog has closed.
                referencelist()
            End If
        End If
        EnterKey_NotValid = False
    End Sub


    Private Sub GetOrSerSalesMan(ByVal P_ID As String)

        ' "GET" writes the shared detail into the current row. Each of the three salesman slots
        ' fills five cells: name, mode, percent, amount and applied flag.
        If P_ID = "GET" Then


            Dim idx As Integer = KpGridV1.Grid.CurrentRow.Index

            KpGridV1.Grid.Rows(idx).Cells(GrdTag_Saleman1).Value = udtVchItemSalemanDetail.SalesmanName1
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_Saleman2).Value = udtVchItemSalemanDetail.SalesmanName2
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_Saleman3).Value = udtVchItemSalemanDetail.SalesmanName3

            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanMode1).Value = udtVchItemSalemanDetail.Mode1
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanMode2).Value = udtVchItemSalemanDetail.Mode2
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanMode3).Value = udtVchItemSalemanDetail.Mode3


            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanPer1).Value = udtVchItemSalemanDetail.Commission1
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanPer2).Value = udtVchItemSalemanDetail.Commission2
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanPer3).Value = udtVchItemSalemanDetail.Commission3

            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt1).Value = udtVchItemSalemanDetail.CommissionAmt1
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt2).Value = udtVchItemSalemanDetail.CommissionAmt2
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt3).Value = udtVchItemSalemanDetail.CommissionAmt3

            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied1).Value = udtVchItemSalemanDetail.SpecifySalesman1
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied2).Value = udtVchItemSalemanDetail.SpecifySalesman2
            KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied3).Value = udtVchItemSalemanDetail.SpecifySalesman3

        Else ' serser


            ' Any value other than "GET" runs the reverse copy, from the current row's cells into
            ' the shared detail. Calling with that value and then with "GET" on another row
            ' carries the salesman settings across to that row.
            Dim idx As Integer = KpGridV1.Grid.CurrentRow.Index

            udtVchItemSalemanDetail.SalesmanName1 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_Saleman1).Value
            udtVchItemSalemanDetail.SalesmanName2 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_Saleman2).Value
            udtVchItemSalemanDetail.SalesmanName3 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_Saleman3).Value

            udtVchItemSalemanDetail.Mode1 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanMode1).Value
            udtVchItemSalemanDetail.Mode2 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanMode2).Value
            udtVchItemSalemanDetail.Mode3 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanMode3).Value


            udtVchItemSalemanDetail.Commission1 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanPer1).Value
            udtVchItemSalemanDetail.Commission2 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanPer2).Value
            udtVchItemSalemanDetail.Commission3 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanPer3).Value

            udtVchItemSalemanDetail.CommissionAmt1 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt1).Value
            udtVchItemSalemanDetail.CommissionAmt2 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt2).Value
            udtVchItemSalemanDetail.CommissionAmt3 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt3).Value

            udtVchItemSalemanDetail.SpecifySalesman1 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied1).Value
            udtVchItemSalemanDetail.SpecifySalesman2 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied2).Value
            udtVchItemSalemanDetail.SpecifySalesman3 = KpGridV1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied3).Value

        End If
    End Sub

End Class
