' Handles the Enter key in two pop-up editors over the voucher grid, then checks and saves the
' grid's rows as voucher entries. The instrument-type list and the description box each write
' their text into the current grid cell, move the current cell on, hide themselves and give focus
' back to KpGridW1. Enter in the short narration column can open modal dialogs for long narration,
' bill-by-bill allocation and salesman details. Each dialog is filled from the current row's
' cells, and its results come back through shared form-level variables. Saving checks rows up to
' the first blank one, asks the user to confirm, saves each filled row in turn and then resets the
' form for the next voucher.
Option Strict Off
Option Explicit On
Imports System
Imports GALRAZO

Partial Public Class frmPaymentReceipt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Enter is handled, and the highlighted list entry becomes the value of the current cell.
    ''' A "--N.A.--" type clears the instrument number and jumps to short narration; any other type
    ''' moves on to the instrument number column.
    ''' </summary>
    Private Sub ListInstType_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListInstType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps the Enter from also reaching the control underneath.
            e.SuppressKeyPress = True
            ListInstType.TextBox1.Text = ListInstType.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = ListInstType.TextBox1.Text
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value = ""
                ' If the short narration column is hidden, the current cell stays where it is.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                End If
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO)
            End If
            KpGridW1.Focus()
            ' Clearing the text before hiding the list means it opens empty the next time it is
            ' shown.
            ListInstType.TextBox1.Text = ""
            ListInstType.Visible = False
        End If
    End Sub
    Private Sub txtDescription_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDescription.Text_KeyDown
        ' Key code 13 is Enter and 9 is Tab; Tab is deliberately ignored, so the box stays open.
        If e.KeyCode = 13 Then
            txtDescription.Visible = False
            EnterKey_NotValid = True : EnterKey_GridList = True
            e.SuppressKeyPress = True
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO)
            End If
            KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            txtDescription.TextBox1.Text = ""
            ' A row that reaches this point with no instrument type gets "--N.A.--", so a row
            ' typed through this path always carries a type.
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
            End If
            ' Only Enter in the short narration column opens the follow-up dialogs and moves to
            ' the next row. From the instrument number column, the cursor moves to short narration
            ' in the same row instead.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                ' With long narration enabled ("Y"), the row's two narration cells are copied into
                ' KP_MLongNarration1/2 before the dialog and copied back after it closes. The
                ' dialog therefore exchanges text only through those shared variables, plus the
                ' row index and account name.
                If txtEnableNarration.TextBox1.Text = "Y" Then
                    KP_MLongNarration1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration1).Value
                    KP_MLongNarration2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration2).Value
                    FrmMultiEntryNarration.P_SRno = KpGridW1.Grid.CurrentRow.Index
                    FrmMultiEntryNarration.P_ActName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                    FrmMultiEntryNarration.ShowDialog()
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration1).Value = KP_MLongNarration1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration2).Value = KP_MLongNarration2
                End If

                ' Allocation runs only when the row has a D/C value and the account master, looked
                ' up by the account name, has BillByBill set. Allocated_AccAmount and
                ' tmpCurrencyConRate are reset first.
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 Then
                    Dim udtAccount As udtMasterAcc
                    udtAccount = LoadAccMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), 0)
                    If udtAccount.BillByBill = True Then
                        Allocated_AccAmount = 0
                        tmpCurrencyConRate = 1
                        With frmBillByBillRefAct
                            ' The currency is fixed to code 1391 at rate 1 for every call.
                            .MultiCurrCode = 1391
                            .MultiCurrRate = 1
                            .MultiCurrSymbol = C_MS.MasterCode2Name(1391)
                            .MultiCurrency = ConfAcctVij.MultiCurrency
                            .CurrecyDecimal = ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal

                            .AccountRow = KpGridW1.Grid.CurrentRow.Index
                            .LimitSaleDays = udtAccount.CreditDaySale
                            .LimitPurDays = udtAccount.CreditDayPur
                            .CrOpDate = txtDateNepali.TextBox1.Text
                            .AccountDC_Nataure = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value
                            .tmpModvchcode = 0
                            .tmpVchNoForNewRef = ""
                            .AccountName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                            ' For "C" the credit cell is passed as both the total and the
                            ' on-account amount; any other D/C passes the debit cell. For example,
                            ' a "C" row of 500 opens the dialog with 500 in both properties.
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                                .AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                                .OnAccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                            Else
                                .AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                                .OnAccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                            End If
                            .lblCrDayPur.Visible = True
                            .ShowDialog()
                            ' Every property is set again before each showing, so nothing has to
                            ' carry over from an earlier row.
                            .Dispose()
                        End With
                    End If
                End If

                ' The salesman dialog needs the salesman/broker feature plus either the payment or
                ' the receipt salesman option. It also applies only to accounts whose parent group
                ' code is 116 or 117.
                If ConfAcctVij.SalesManBroker = True And (ConfAcctVij.udtAccountSalesManConfigDet.SMPayment = True Or ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt = True) Then
                    Dim tmpParGrpCode As Int64 = 0
                    tmpParGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0))
                    If tmpParGrpCode = 116 Or tmpParGrpCode = 117 Then
                        ' GetOrSerSalesMan("SET") before the dialog and ("GET") after it bracket
                        ' the exchange, so that order must be kept.
                        GetOrSerSalesMan("SET")
                        Dim tmpPartyCode As Int64 = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2)
                        YesNoClick = 0
                        frmAccVchSalesMan.tmpPartyCode = tmpPartyCode : frmAccVchSalesMan.ModVchcode = 0
                        frmAccVchSalesMan.tmpVchMainQty = 0 : frmAccVchSalesMan.tmpVchAltQty = 0 : frmAccVchSalesMan.tmpVchSubQty = 0
                        frmAccVchSalesMan.tmpItemDefaultPerApplied = False : frmAccVchSalesMan.tmpItemDefaultPer = 0 : frmAccVchSalesMan.tmpItemDefaultMode = 1

                        ' The net and taxable amounts are chosen from the credit or debit cell by
                        ' the same D/C rule as the bill-by-bill dialog.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                            frmAccVchSalesMan.tmpVchNetAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                            frmAccVchSalesMan.tmpVchTaxableAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                        Else
                            frmAccVchSalesMan.tmpVchNetAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                            frmAccVchSalesMan.tmpVchTaxableAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                        End If
                        frmAccVchSalesMan.ShowDialog()
                        frmAccVchSalesMan.Dispose()
                        GetOrSerSalesMan("GET")
                    End If
                End If

                ' The current row's column 0 value is copied to the next row before the cursor
                ' moves there. For example, finishing row 2 marked "C" puts "C" in row 3, column
                ' 0. This step needs a row after the current one.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = "C"
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = "D"
                End If
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
            End If
            txtDescription.Visible = False
            KpGridW1.Focus()
        ElseIf e.KeyCode = 9 Then
            'dont give any effect
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim i, SalesRow, AccRef, DRCR_Option As Integer, tmpOnAccountAmt As Double, tmpAllocateAmt As Double
        Dim j, tmpVchRow, tmpAddVchRow As Integer, tmpVchnarration As String
        Dim tmpDrCrOption As Integer
        ' Each row needs a debit amount if marked D, a credit amount if marked C, and an account
        ' name. UCase makes lowercase d or c count too. The first failure shows a message, puts
        ' the cursor on the offending cell and ends the save. S.No is the row index plus one, so
        ' row 0 is reported as S.No 1.
        For SalesRow = 0 To KpGridW1.Grid.RowCount - 1
            ' Validation stops at the first row with an empty D/C, or with only the D/C that Enter
            ' on the last narration carries to the next row, so rows after it are not checked.
            If Len(KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_DC).Value) = 0 Or (Len(KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_Account).Value) = 0 And Len(KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_Debit).Value) = 0 And Len(KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_Credit).Value) = 0) Then Exit For
            If UCase(KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_DC).Value) = "D" And Len(KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_Debit).Value) = 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid Debit Amount S.No " & SalesRow + 1 & "."
                frmMsgOk.ShowDialog() : frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_Debit)
                KpGridW1.Focus()
                Exit Sub
            Else
                If UCase(KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_DC).Value) = "C" And Len(KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_Credit).Value) = 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Invalid Credit Amount S.No " & SalesRow + 1 & "."
                    frmMsgOk.ShowDialog() : frmMsgOk.Dispose()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_Credit)
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
            If Len(KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_Account).Value) = 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid Account Name S.No " & SalesRow + 1 & "."
                frmMsgOk.ShowDialog() : frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(SalesRow).Cells(GrdTag_Account)
                KpGridW1.Focus()
                Exit Sub
            End If
        Next SalesRow

        ' The totals are read from the labels through Val, so "0.00" counts as zero. The save is
        ' refused only when both totals are zero.
        If Val(lblCreditAmt.Text) = 0 And Val(lblDebitAmt.Text) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Amount Should not be Zero."
            frmMsgOk.ShowDialog() : frmMsgOk.Dispose()
            KpGridW1.Focus()
        Else
            ' YesNoClick is reset to 0 first, so it stays 0 unless the confirmation dialog changes
            ' it, and a 0 cancels the save.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
            frmMsgYesNo.lblTitle.Text = "Save ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to save the voucher?"
            frmMsgYesNo.ShowDialog() : frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                Exit Sub
            End If

            ' Both buttons stay disabled from here until the form reset below re-enables them.
            cmdSave.Enabled = False : cmdQuit.Enabled = False

            ' Each row is saved separately through SaveMultiEntryVch, with option 19 for "D" and
            ' 14 for "C". The loop stops at the first row with an empty account. DRCR_Option is
            ' not reset per row, so a row matching neither value reuses the previous row's option,
            ' or 0 if it is the first row.
            DRCR_Option = 0
            For tmpVchRow = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(tmpVchRow).Cells(GrdTag_Account).Value) = 0 Then Exit For
                If KpGridW1.Grid.Rows(tmpVchRow).Cells(GrdTag_DC).Value = "D" Then DRCR_Option = 19
                If KpGridW1.Grid.Rows(tmpVchRow).Cells(GrdTag_DC).Value = "C" Then DRCR_Option = 14
                '----------Save Prog Details------------
                loadProg()
                Call SaveMultiEntryVch(tmpVchRow, DRCR_Option)
                KpBackScreen1.ProgBar.Visible = False
            Next tmpVchRow

            ' The arrays are rebuilt empty with fixed upper bounds. String(20) holds 21 items,
            ' udtPaymentGrid(999) holds 1000 and udtMasterOpn(100) holds 101.
            Call RefreshFormCntrl()
            OFld_Vch = Nothing : OFld_Vch = New String(20) {}
            udtPaymentGridDetails = Nothing : udtPaymentGridDetails = New udtPaymentGrid(999) {}
            udtAccountRef = Nothing : udtAccountRef = New udtMasterOpn(100) {}
            udtSelnoviaReceiptRef = Nothing
            lblDebitAmt.Text = "0.00" : lblCreditAmt.Text = "0.00"
            cmdSave.Enabled = True : cmdQuit.Enabled = True
            ' The transaction and GST nature fields go back to their default texts.
            txtTranType.TextBox1.Text = "Regular" : txtRGSTNature.TextBox1.Text = "Not Applicable" : txtPGSTNature.TextBox1.Text = "Not Applicable/Non-GST"
            ' The first row is preset to "C" and the cursor moves to the date box, so the next
            ' voucher starts from the date.
            KpGridW1.Grid.Rows(0).Cells(GrdTag_DC).Value = "C"
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
            txtDateNepali.Focus()
        End If

    End Sub

End Class
