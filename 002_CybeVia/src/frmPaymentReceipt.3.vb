' Handles keys pressed in the voucher grid, where each row carries a D/C marker, an account, a
' debit or credit amount, instrument and PDC details and narrations. Each key goes through a fixed
' chain of checks. It can open account add or modify, a calculator, lookup lists over empty cells,
' bill-by-bill allocation or salesman dialogs. It can also reject zero amounts, repeated
' instruments and blocked accounts. When no check ends the handler early, it refreshes the balance
' and totals through AccountBalance and ReCalculate, and Enter moves the cursor along the row.
' Values pass to and from the dialogs through shared fields that are set before ShowDialog and
' read after it returns.
#Region "Imports"
Imports System.Management
Imports System.Drawing.Printing
Imports GALRAZO
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic.PowerPacks
#End Region
Partial Public Class frmPaymentReceipt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checks run in the order written. Those that open a list or reject input leave with Exit
    ''' Sub, so the balance refresh and Enter navigation at the end run only when none of them
    ''' fired. VB And and Or do not short-circuit, so every operand in these conditions is
    ''' evaluated, including each CurrentCell and Cells read.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        'BUG 13519
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            ' Adding needs the Account_Add right. Without it, F3 or Alt+C ends the handler before
            ' any later check runs.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog so that a name left over from an earlier use
            ' cannot be taken as a new account. If it is still empty afterwards, nothing was
            ' added.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            ' Disposing the default instance means the next reference to frmAccount builds a new
            ' form. The flag and title set above therefore do not carry over into a later open.
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The new name becomes the only entry in ListMaster and is selected. The cell then
            ' takes the list box text, so the list and the grid hold the same account.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            ' This stops F3 or Alt+C from also reaching the grid as an ordinary keystroke. The
            ' modify path below does not set it.
            e.SuppressKeyPress = True

            KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text

        End If

        ' This can run right after the add block, because that block does not exit. Alt+M or
        ' Ctrl+M opens the same account form in modify mode for the name now in the cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The name in the cell is turned into its master code, and that code is what the form
            ' loads for editing.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 2, 0)
            frmAccount.ShowDialog()
            frmAccount.Dispose()

            ' Master_AltM is not cleared before this dialog. It is reset after each use, here and
            ' in the add path, so an empty value means nothing was modified.
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""

            KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        End If

        ' F9 walks udtAccountRefArray from row 0 until it finds an entry whose MasterCode is 0. It
        ' then recalculates the totals and ends the handler, skipping every check below.
        If e.KeyCode = Keys.F9 Then

            Dim RowCurrentIndex As Long
            Dim ClearReftoRow As Long = 0

            RowCurrentIndex = KpGridW1.Grid.CurrentRow.Index

            For ClearReftoRow = 0 To KpGridW1.Grid.RowCount

                If udtAccountRefArray(ClearReftoRow, 0).MasterCode = 0 Then
                    Exit For
                Else
                    udtAccountRefArray(ClearReftoRow, 0) = udtAccountRefArray(ClearReftoRow, 0)
                End If

            Next
            ReCalculate()
            Exit Sub
        End If

        ' F10 on a Debit cell opens the calculator. Its result comes back in the shared
        ' tmpCalulaterValue, and the column is tested again after the dialog before anything is
        ' written.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit And e.KeyCode = Keys.F10 Then
            frmCalculator.ShowDialog(Me)
            frmCalculator.Dispose()
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then
                If Len(tmpCalulaterValue) > 0 Then
                    ' An empty result leaves the cell as it was. Otherwise the value goes through
                    ' KPCurrencyFormat with 2 before it is stored.
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(tmpCalulaterValue, 2)
                End If
            End If
        End If
        ' This is the same calculator path for the Credit column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit And e.KeyCode = Keys.F10 Then
            frmCalculator.ShowDialog(Me)
            frmCalculator.Dispose()
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then
                If Len(tmpCalulaterValue) > 0 Then
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(tmpCalulaterValue, 2)
                End If
            End If
        End If

        ' The D/C list opens only when the D/C cell is empty. A cell that is already filled falls
        ' through to the checks below.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) = 0 Then
            lstDC.TextBox1.Text = ""
            lstDC.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle is relative to the grid. Adding KpGridW1.Left and Top moves
            ' it into the grid's parent coordinates, so the list sits exactly over the cell at the
            ' same width.
            lstDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstDC.Visible = True
            lstDC.Focus()
            ' The handler stops here so that no balance refresh or Enter move runs while the list
            ' has focus.
            Exit Sub

        End If
        ' The instrument type list opens over an empty instrument type cell, placed the same way
        ' as the D/C list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then

            ListInstType.TextBox1.Text = ""
            ListInstType.TextBox1.SelectionStart = 1
            ListInstType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListInstType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListInstType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListInstType.Visible = True
            ListInstType.Focus()
            ListInstType.TextBox1.Text = ""
            ListInstType.TextBox1.SelectionStart = 1
            ' SendKeys queues a space for the focused list, and it arrives after this handler
            ' returns. EnterKey_NotValid is raised before leaving.
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub

        Else
            ' This is reached only when the instrument type check above did not match, because it
            ' sits in that check's Else branch.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCType And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value) = 0 Then
                txtTranType.TextBox1.Text = ""
                txtTranType.TextBox1.SelectionStart = 1
                txtTranType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtTranType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtTranType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtTranType.Visible = True
                txtTranType.Focus()
                txtTranType.TextBox1.Text = ""
                txtTranType.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                EnterKey_NotValid = True
                Exit Sub
            End If
        End If


        ' Val gives 0 for blank or non-numeric text, so a blank amount is blocked too. Val("") is
        ' 0 and Val("12abc") is 12. Exiting here leaves the cursor in the amount cell until a
        ' non-zero value is entered.
        ' Only Enter is checked: a digit typed there opens the amount box.
        If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
            ' The D/C cell must hold C for this check to apply. A blank Credit cell on a D row
            ' passes without a message.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Amount Should not be Zero."

            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            Exit Sub

        ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Amount Should not be Zero."
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ' No space and backspace are sent into the empty box: the list would take that
            ' backspace as one on an empty box, which clears the list and leaves it.
            EnterKey_NotValid = True
            Exit Sub

        Else
            ' DefCrDr takes the column 0 value while the cursor is on the D/C column. The reset
            ' test below compares against it.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
                DefCrDr = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 Then
                ' When the reset runs, DefCrDr drops to 0. Both amounts, the instrument number and
                ' the narrations are blanked. The instrument type goes back to "--N.A.--" and the
                ' PDC type to "Regular", and the PDC date is taken from the voucher date box.
                If DefCrDr <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value And Len(DefCrDr) > 0 Then
                    DefCrDr = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value = "Regular"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCDate).Value = txtDateNepali.TextBox1.Text
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration1).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration2).Value = ""
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" And KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
                AccountBalance()

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" And KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
                AccountBalance()
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then
                AccountBalance()
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then
                AccountBalance()

            ElseIf Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) > 0 And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit) Then
                AccountBalance()
                ReCalculate()

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then
                Dim AccVchNo As String = ""
                Dim AccVchDate As String = ""

                ' AccVchNo and AccVchDate start empty and are shown in the message only after this
                ' call, which fills them when the instrument is found.
                If C_MS.IsInstrumentExist(GetInstNo(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value), KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value, AccVchNo, AccVchDate, 0) = True Then
                    ' YesNoClick is reset so that only a choice made in the dialog lets the
                    ' handler continue. tmpfocusNo puts the initial focus on No.
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "This Instrument No. Allready Saved on Dated :" & (AccVchDate) & "  , VchnO : " & AccVchNo & " Would you like to continue ?"
                    frmMsgYesNo.ShowDialog()
                    frmMsgYesNo.Dispose()
                    ' If the answer stays 0, the handler ends before the balance refresh and Enter
                    ' move, so the cursor stays on the instrument number.
                    If YesNoClick = 0 Then
                        Exit Sub
                    End If
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                ' When narration is enabled with "Y", the row's two long narrations go out through
                ' KP_MLongNarration1 and 2 and are written back from them after the dialog. P_SRno
                ' is 1-based, so row index 0 is sent as 1.
                If txtEnableNarration.TextBox1.Text = "Y" Then
                    KP_MLongNarration1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration1).Value
                    KP_MLongNarration2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration2).Value
                    FrmMultiEntryNarration.P_SRno = KpGridW1.Grid.CurrentRow.Index + 1
                    FrmMultiEntryNarration.P_ActName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                    FrmMultiEntryNarration.ShowDialog()
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration1).Value = KP_MLongNarration1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration2).Value = KP_MLongNarration2
                End If


                ' The bill-by-bill and salesman steps run only when the row has a D/C value,
                ' because they take the amount from the column that value chooses.
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 Then

                    Dim Selectrowacct1 As udtMasterAcc = LoadAccMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), 0)


                    ' The allocation dialog is opened with currency code 1391 at rate 1.
                    ' Allocated_AccAmount and tmpCurrencyConRate are reset to 0 and 1 before each
                    ' open, so earlier allocations do not leak into this row.
                    If Selectrowacct1.BillByBill = True Then
                        'Bug 13132
                        'BUG 13354
                        frmBillByBillRefAct.MultiCurrCode = 1391
                        frmBillByBillRefAct.MultiCurrRate = 1
                        Allocated_AccAmount = 0
                        tmpCurrencyConRate = 1
                        frmBillByBillRefAct.MultiCurrSymbol = C_MS.MasterCode2Name(1391)
                        frmBillByBillRefAct.MultiCurrency = ConfAcctVij.MultiCurrency
                        frmBillByBillRefAct.CurrecyDecimal = ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
                        'End Bug 13132

                        frmBillByBillRefAct.AccountRow = KpGridW1.Grid.CurrentRow.Index
                        frmBillByBillRefAct.LimitSaleDays = Selectrowacct1.CreditDaySale
                        frmBillByBillRefAct.LimitPurDays = Selectrowacct1.CreditDayPur
                        frmBillByBillRefAct.CrOpDate = txtDateNepali.TextBox1.Text
                        frmBillByBillRefAct.AccountDC_Nataure = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value
                        frmBillByBillRefAct.tmpModvchcode = 0
                        frmBillByBillRefAct.tmpVchNoForNewRef = ""
                        frmBillByBillRefAct.AccountName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                        ' A C row sends its Credit cell and any other row sends its Debit cell.
                        ' The same value goes in as both AccountAmount and OnAccountAmount.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                            frmBillByBillRefAct.AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                            frmBillByBillRefAct.OnAccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                        Else

                            frmBillByBillRefAct.AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                            frmBillByBillRefAct.OnAccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                        End If
                        frmBillByBillRefAct.lblCrDayPur.Visible = True
                        frmBillByBillRefAct.ShowDialog()
                        frmBillByBillRefAct.Dispose()

                    End If

                    ' The salesman dialog runs only when salesman support is on for receipts or
                    ' payments and the account's parent group code is 116 or 117.
                    If ConfAcctVij.SalesManBroker = True And (ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt = True Or ConfAcctVij.udtAccountSalesManConfigDet.SMPayment = True) Then

                        Dim ParGrpCode As Long = 0
                        ParGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0))

                        If ParGrpCode = 116 Or ParGrpCode = 117 Then
                            ' GetOrSerSalesMan("SET") before the dialog and "GET" after it bracket
                            ' the salesman entry for this row.
                            GetOrSerSalesMan("SET")
                            Dim tmpAccName As Long
                            tmpAccName = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2)
                            YesNoClick = 0
                            frmAccVchSalesMan.tmpPartyCode = tmpAccName
                            frmAccVchSalesMan.ModVchcode = 0
                            frmAccVchSalesMan.tmpVchMainQty = 0
                            frmAccVchSalesMan.tmpVchAltQty = 0
                            frmAccVchSalesMan.tmpVchSubQty = 0
                            frmAccVchSalesMan.tmpItemDefaultPerApplied = Nothing
                            frmAccVchSalesMan.tmpItemDefaultPer = 0
                            frmAccVchSalesMan.tmpItemDefaultMode = 1
                            ' The net and taxable amounts both take the same amount cell, chosen
                            ' by the D/C value just as for the bill-by-bill dialog.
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

                End If
            End If



        End If


        'BUG 10258 Balance

        If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then

            ' With an account in the row, the balance label is shown and getBal is fetched as of
            ' the voucher date with "FY1". It does not include this row's amount.
            lblCurBalance.Visible = True
            Dim tmpAcctOpBal As Double = 0

            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) >= 0 Then
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) = 0 Then
                    ' The balance is read without the row's amount, which AccountBalance adds from
                    ' the grid.
                    getBal = C_MS.GetAccountBal(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), txtDateNepali.TextBox1.Text, 0, tmpCurrencyCode, 0, Date.MinValue, "FY1")
                Else
                    getBal = C_MS.GetAccountBal(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), txtDateNepali.TextBox1.Text, 0, tmpCurrencyCode, 0, Date.MinValue, "FY1")
                End If
                tmpAcctOpBal = (getBal.AccountBalance)
            ElseIf Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) > 0 Then
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) = 0 Then
                    getBal = C_MS.GetAccountBal(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), txtDateNepali.TextBox1.Text, 0, tmpCurrencyCode, 0, Date.MinValue, "FY1")
                Else
                    getBal = C_MS.GetAccountBal(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), txtDateNepali.TextBox1.Text, 0, tmpCurrencyCode, 0, Date.MinValue, "FY1")
                End If
                tmpAcctOpBal = (getBal.AccountBalance)
            End If
            ' The base and account-currency balances are copied from getBal into the shared Temp
            ' fields before AccountBalance runs.
            TempBaseCurrency = getBal.AccountBalance
            TempMultiCurrency = getBal.AccountCurrencyBalance
            AccountBalance()

        End If
        ' These run for every key that reaches this point, even on rows without an account. On
        ' rows with an account, AccountBalance therefore runs twice.
        AccountBalance()

        ReCalculate()

        ' On Enter the handler moves the current cell itself. For example, on a C row with the PDC
        ' columns hidden: Credit goes to the instrument type. A type of "--N.A.--" clears the
        ' number and goes to the short narration, and Enter there moves to column 0 of the next
        ' row with C already filled in.
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then

                ' The row's C or D marker is copied into column 0 of the next row before the
                ' cursor moves there, so consecutive rows keep the same side.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = "C"
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = "D"
                End If

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()


            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
                ' From the D/C column the cursor moves one column to the right.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account Then
                'BUG 14118
                'change for block master that show in list

                Dim h_AccountMaster As Long = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0)
                ' C rows are checked against block type 14 and D rows against type 19. The same
                ' number is passed to BlockMasterRemark for the message text.
                If (BlockMasterYesNo(h_AccountMaster, 14) = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C") Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Block Master"

                    frmMsgOk.lblMsg.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value & " Master is blocked .( " & BlockMasterRemark(h_AccountMaster, 14) & " )."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()

                    ' A blocked account keeps the cursor on the account cell and ends the handler,
                    ' so the row cannot move on to its amount.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
                    KpGridW1.Focus()
                    Exit Sub
                ElseIf (BlockMasterYesNo(h_AccountMaster, 19) = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D") Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Block Master"

                    frmMsgOk.lblMsg.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value & " Master is blocked .( " & BlockMasterRemark(h_AccountMaster, 19) & " )."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
                    KpGridW1.Focus()
                    Exit Sub
                End If

                'BUG-16147
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                    ' After an accepted account, C rows jump to Credit and D rows to Debit. With
                    ' an empty D/C cell the cursor does not move.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit)
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit)
                End If
                KpGridW1.Focus()


            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then


                ' A cell's Visible is false when its column is hidden, so hidden PDC or instrument
                ' columns are skipped. If none of the three is visible, the cursor stays where it
                ' is.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                    KpGridW1.Focus()
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then

                ' This is the same chain as for Credit: PDC type, then instrument type, then short
                ' narration, whichever is visible first.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType)
                    KpGridW1.Focus()

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                    KpGridW1.Focus()
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCType Then

                ' From the PDC type, the PDC date is tried first, then the instrument type, then
                ' the short narration.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCDate)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType)
                    KpGridW1.Focus()

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                    KpGridW1.Focus()
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCDate Then


                ' From the PDC date, the cursor goes to the instrument type if it is visible,
                ' otherwise to the short narration.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                    KpGridW1.Focus()
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType Then
                ' "--N.A.--" means no instrument. The number is cleared and skipped, and the
                ' cursor goes to the short narration. Any other type goes to the instrument number
                ' cell.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value = ""
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                        KpGridW1.Focus()
                    End If
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO)
                    KpGridW1.Focus()
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then

                ' From the instrument number, the cursor moves to the short narration when that
                ' column is visible.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                    KpGridW1.Focus()
                End If

            End If
        End If
    End Sub
End Class
