' Handles keyboard entry in an accounting voucher's debit/credit grid: one RowColEnter handler
' reads the key and current column, then opens pick lists, master, calculator, TDS, bill-by-bill
' and salesman dialogs, checks instrument numbers, fills amounts and moves the cursor. Dialogs and
' the handler pass values through shared fields such as Master_F3, Master_AltM, tmpCalulaterValue,
' the TDS_* fields and Allocated_AccAmount, several cleared before a dialog opens and read after
' it closes. Amount changes are followed by AccountBalance and ReCalculate, whose totals in
' lblDebitAmt and lblCreditAmt steer the next step. The helpers map instrument codes, walk account
' groups, list bill references, copy salesman cells and test earlier rows.
#Region " Imports "
Imports System.Windows.Forms.Keys
Imports GALRAZO
Imports ThoughtWorks.QRCode.Codec
#End Region
Partial Public Class FrmAccountingVch
    Inherits System.Windows.Forms.Form

#Region "Grid Transaction"

    ''' <summary>
    ''' Runs once per key event on the grid. The two master blocks come first and are tested on
    ''' their own: F3 or Alt+C adds an account and Alt+M or Ctrl+M modifies one, both on the account
    ''' column. After them, F9 takes one path and every other key takes the long Else path. Its
    ''' nested Else branches let at most one of these run for a key: a pick-list popup, a
    ''' zero-amount warning or the main processing. Several branches end with Exit Sub, which also
    ''' skips the totals refresh and cursor moves near the end.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' VB's And and Or evaluate both sides, so CurrentCell.ColumnIndex is read for every key;
        ' the handler needs a current cell to exist when it fires.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            ' Without add rights the whole handler exits here, so F3 or Alt+C on the account
            ' column does nothing else for that key.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is emptied before the add form opens, so a non-empty value after it closes
            ' can be taken as the name of an account added there; the test after ShowDialog relies
            ' on this.
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            ' Disposing the default form instance means the next reference to frmAccount gets a
            ' new form, so Master_F3New and the title have to be set again before each ShowDialog,
            ' as done here.
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' ListMaster is reloaded with just the new name, selected, and its text box set to it,
            ' so the pick list, its text and the cell written below all hold the same account.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            ' Both shared names are cleared after use so a later add or modify does not pick up
            ' this account again.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            ' SuppressKeyPress keeps the F3 or Alt+C key from also reaching the cell editor.
            e.SuppressKeyPress = True
            KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' ModMasterCode tells the account form which account to edit; it is the code
            ' MasterName2Code finds for the name now in the cell.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 2, 0)
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            ' An empty Master_AltM after the form closes means no name came back and the cell
            ' keeps its old value; otherwise the cell is rewritten with the returned name and
            ' Master_AltM is cleared.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
            KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        End If


        ' F9 moves every udtAccountRefArray entry from the current row's index up one place,
        ' dropping that row's entry. The
        ' shift stops at the first entry whose MasterCode is 0, which is treated as the end of the
        ' used entries. The totals are then recalculated.
        If e.KeyCode = Keys.F9 Then
            Dim tmpRowCount As Long
            tmpRowCount = KpGridW1.Grid.CurrentRow.Index
            ' Example with entries in rows 0 to 3 and MasterCode 0 at row 4, F9 on row 1: i = 1
            ' takes entry 2, i = 2 takes entry 3, i = 3 takes entry 4 (the empty one), and i = 4
            ' meets MasterCode 0 and stops. Rows 0 to 3 then hold old entries 0, 2, 3 and an empty
            ' one. The loop reads index i + 1, so the array needs a slot past the last one
            ' visited. Only second index 0 of each row is moved, and this loop does not touch the
            ' grid rows.
            For i As Long = tmpRowCount To KpGridW1.Grid.RowCount
                If GlobalConstant.udtAccountRefArray(i, 0).MasterCode = 0 Then Exit For
                GlobalConstant.udtAccountRefArray(i, 0) = GlobalConstant.udtAccountRefArray(i + 1, 0)
            Next

            ReCalculate()
        Else
            'Calculator window

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit And e.KeyCode = Keys.F10 Then
                ' The calculator is modal; after it closes its result is read from
                ' GlobalConstant.tmpCalulaterValue and written to the debit cell only if that text
                ' is non-empty, formatted to two decimals by KPCurrencyFormat. The column is
                ' tested again after the dialog, so the value is written only if the debit cell is
                ' still current.
                frmCalculator.ShowDialog(Me)
                frmCalculator.Dispose()
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then
                    If Len(GlobalConstant.tmpCalulaterValue) > 0 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(GlobalConstant.tmpCalulaterValue, 2)
                End If
            End If
            ' Credit counterpart of the debit calculator block; a key is F10 on one column at a
            ' time, so at most one of the two calculator blocks runs.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit And e.KeyCode = Keys.F10 Then
                frmCalculator.ShowDialog(Me)
                frmCalculator.Dispose()
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then
                    If Len(GlobalConstant.tmpCalulaterValue) > 0 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(GlobalConstant.tmpCalulaterValue, 2)
                End If
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And e.KeyCode = Keys.F7 Then
                Dim AccCode As Long
                e.SuppressKeyPress = True
                ' F7 on the account column asks GetLastSavedAct for an account from this voucher
                ' type and the row's column 0 value, the cell this handler compares with "D" and
                ' "C". A code above 0 fills the account name and sets the instrument type to
                ' "--N.A.--"; 0 or less leaves the row unchanged. SuppressKeyPress keeps F7 from
                ' reaching the cell.
                AccCode = GlobalConstant.C_MS.GetLastSavedAct(Vchtype, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value)
                If AccCode > 0 Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.C_MS.MasterCode2Name(AccCode)
                If AccCode > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
            End If

            ' When tmpAccountAmt equals a non-zero tmpAccountAmtCr, the cursor is on the short
            ' narration and the next row has no side yet, focus goes to the voucher narration box.
            ' The rest of the handler still runs for this key; the same test is repeated with Exit
            ' Sub in the salesman blocks below.
            If tmpAccountAmt = tmpAccountAmtCr And tmpAccountAmtCr <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_DC).Value) = 0 Then
                txtNarration1.Focus()
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
                ' Entering the D/C column records the row's current side in DefCrDr; the
                ' side-change test further down compares against it to clear the row when the side
                ' is switched.
                DefCrDr = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value
            End If

            ' An empty D/C cell opens the lstDC pick list over the cell instead of editing it in
            ' place. GetCellDisplayRectangle with cutOverflow False gives the whole cell rectangle
            ' in grid coordinates; adding KpGridW1.Left and Top places the list in the coordinates
            ' of KpGridW1's container, at the cell's width.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) = 0 Then
                lstDC.TextBox1.Text = ""
                lstDC.TextBox1.SelectionStart = 1
                lstDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                lstDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                lstDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                lstDC.Visible = True
                lstDC.Focus()

            Else

                ' Same popup placement for an empty instrument-type cell, using ListInstType.
                ' Because it sits in the Else of the D/C test, it is reached only when the D/C
                ' popup was not opened.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then
                    ListInstType.TextBox1.Text = ""
                    ListInstType.TextBox1.SelectionStart = 1
                    ListInstType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListInstType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListInstType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ListInstType.Visible = True
                    ListInstType.Focus()


                Else
                    ' Enter on a zero amount on the row's own side only shows a warning (a digit typed there
                    ' opens the amount box). Everything else in this handler sits in the Else branches, so
                    ' nothing more runs for this key.
                    If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                        ' YesNoClick is reset before the message dialog, as before the other
                        ' dialogs in this form. frmMsgOk is then given an image, title and text,
                        ' shown modally and disposed, so its next use starts with a fresh
                        ' instance.
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Amount Should not be Zero."
                        frmMsgOk.ShowDialog()
                        frmMsgOk.Dispose()

                    Else
                        ' Debit counterpart of the credit check: Enter on a debit cell whose Val
                        ' is 0 on a "D" row. Val of blank text is 0, so an empty amount counts as
                        ' zero too.
                        If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Amount Should not be Zero."
                            frmMsgOk.ShowDialog()
                            frmMsgOk.Dispose()

                        Else
                            ' An empty account cell opens ListMaster with a list kind chosen from
                            ' Vchtype and the row's side in column 0. ListBox1 is cleared first,
                            ' so the list starts empty.
                            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) = 0 Then
                                ListMaster.ListBox1.Items.Clear()
                                If Vchtype = 14 Then
                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                                        ' For voucher type 14 the first "D" row gets
                                        ' BankCashVchAcc and later "D" rows get
                                        ' AccountingVchPartyList; IsDrFirstRow counts a row as
                                        ' first when no "D" row is above it. "C" rows always get
                                        ' the party list. Example: with rows 0 "D", 1 "C", 2 "D",
                                        ' row 0 gets the bank/cash list and rows 1 and 2 get the
                                        ' party list.
                                        If IsDrFirstRow(KpGridW1.Grid.CurrentRow.Index) = True Then ListMaster.ListLoadType = ListLoadType.BankCashVchAcc Else ListMaster.ListLoadType = ListLoadType.AccountingVchPartyList 'Dr(Cash/Bank) Cr(E.i A/C)
                                    Else
                                        ListMaster.ListLoadType = ListLoadType.AccountingVchPartyList
                                    End If
                                ElseIf Vchtype = 19 Then
                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                                        ' Type 19 mirrors type 14 on "C" rows, but IsDrFirstRow
                                        ' still looks for "D" rows above, not "C" rows. Example:
                                        ' with rows 0 "C" and 1 "C", neither has a "D" above, so
                                        ' both get BankCashVchAcc; a "C" row below a "D" row gets
                                        ' the party list.
                                        If IsDrFirstRow(KpGridW1.Grid.CurrentRow.Index) = True Then ListMaster.ListLoadType = ListLoadType.BankCashVchAcc Else ListMaster.ListLoadType = ListLoadType.AccountingVchPartyList
                                    Else
                                        ListMaster.ListLoadType = ListLoadType.AccountingVchPartyList
                                    End If
                                ElseIf Vchtype = 16 Then
                                    ' Type 16 uses the general Account list on every row, whatever
                                    ' its side.
                                    ListMaster.ListLoadType = ListLoadType.Account
                                ElseIf Vchtype = 17 Then
                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                                        ' Types 17 and 18 follow the same first-row rule as 14 and
                                        ' 19, with AccountSundryDrCr in place of the bank/cash
                                        ' list and Account for the other rows.
                                        If IsDrFirstRow(KpGridW1.Grid.CurrentRow.Index) = True Then ListMaster.ListLoadType = ListLoadType.AccountSundryDrCr Else ListMaster.ListLoadType = ListLoadType.Account 'Dr(Sundry A/c) Cr Sales etc
                                    Else
                                        ListMaster.ListLoadType = ListLoadType.Account
                                    End If
                                ElseIf Vchtype = 18 Then
                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                                        If IsDrFirstRow(KpGridW1.Grid.CurrentRow.Index) = True Then ListMaster.ListLoadType = ListLoadType.AccountSundryDrCr Else ListMaster.ListLoadType = ListLoadType.Account
                                    Else
                                        ListMaster.ListLoadType = ListLoadType.Account
                                    End If
                                ElseIf Vchtype = 15 Then
                                    ' Type 15 counts "D" rows from the top, stopping at the first
                                    ' row with an empty D/C cell. Exactly one "D" row gives
                                    ' BankCashVchAcc and more than one gives Account; a count of 0
                                    ' leaves the list kind as it was. Example: with rows 0 "C" and
                                    ' 1 "D" filled and row 2 empty, the count is 1, so the
                                    ' bank/cash list is used.
                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                                        Dim DebitRowCount As Integer
                                        DebitRowCount = 0
                                        For tmpRowLoopD = 0 To KpGridW1.Grid.RowCount - 1
                                            If Len(KpGridW1.Grid.Rows(tmpRowLoopD).Cells(GrdTag_DC).Value) = 0 Then Exit For
                                            If KpGridW1.Grid.Rows(tmpRowLoopD).Cells(0).Value = "D" Then DebitRowCount = DebitRowCount + 1
                                        Next
                                        ListMaster.ListBox1.Items.Clear()
                                        If DebitRowCount = 1 Then ListMaster.ListLoadType = ListLoadType.BankCashVchAcc
                                        If DebitRowCount > 1 Then ListMaster.ListLoadType = ListLoadType.Account
                                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                                        ' The "C" side of type 15 counts "C" rows the same way. A
                                        ' row whose column 0 is neither "D" nor "C" leaves the
                                        ' list kind unchanged.
                                        Dim CreditRowCount As Integer
                                        CreditRowCount = 0
                                        For tmpRowLoopC = 0 To KpGridW1.Grid.RowCount - 1
                                            If Len(KpGridW1.Grid.Rows(tmpRowLoopC).Cells(GrdTag_DC).Value) = 0 Then Exit For
                                            If KpGridW1.Grid.Rows(tmpRowLoopC).Cells(0).Value = "C" Then CreditRowCount = CreditRowCount + 1
                                        Next
                                        ListMaster.ListBox1.Items.Clear()
                                        If CreditRowCount = 1 Then ListMaster.ListLoadType = ListLoadType.BankCashVchAcc
                                        If CreditRowCount > 1 Then ListMaster.ListLoadType = ListLoadType.Account
                                    End If
                                End If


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

                            Else
                                ' Type 16 TDS check, when leaving a filled account cell. m is the
                                ' current row's account code and expParCode its parent group;
                                ' partystCode and lastAcCode come from the row above. On row 0
                                ' those two stay 0 from their Dim, so the warning branches, which
                                ' need partystCode <> 0, cannot fire there.
                                If Vchtype = 16 Then
                                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
                                        Dim m, lastAcCode As Long
                                        m = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0)
                                        '---
                                        Dim partystCode, expParCode As Long
                                        expParCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0))

                                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                                            partystCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Account).Value, 2, 0)
                                            lastAcCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Account).Value, 2, 0))
                                        End If
                                        '---
                                        If GlobalConstant.C_MS.MasterCode2TDSApplicable(m) = True And GlobalConstant.C_MS.getExpenseAccountGrp(lastAcCode) = True And GlobalConstant.C_MS.MasterCode2TDSApplicable(partystCode) = True Then
                                            If GlobalConstant.C_MS.getBillByBillAccountGrp(expParCode) Then
                                                FrmTDSCalculate.TDS_Acc = GlobalConstant.C_MS.MasterCode2TDSAccount(partystCode)
                                                FrmTDSCalculate.Payee_Code = GlobalConstant.C_MS.MasterCode2PayeeCategory(m)
                                                FrmTDSCalculate.ExpAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Debit).Value
                                                FrmTDSCalculate.Acc_Name = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                                                FrmTDSCalculate.Vch_No = txtVchNo.TextBox1.Text
                                                FrmTDSCalculate.Vch_Date = txtDateNepali.TextBox1.Text
                                                FrmTDSCalculate.Acc_Code = m
                                                FrmTDSCalculate.ShowDialog()
                                                FrmTDSCalculate.Dispose()
                                                ' A non-empty TDS_DutyAccCode after the form closes
                                                ' writes a credit line on the next row: side "C",
                                                ' that account name and TDS_TaxAmt. It also puts
                                                ' TDS_Narr into the voucher narration.
                                                If Len(GlobalConstant.TDS_DutyAccCode) > 0 Then
                                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_DC).Value = "C"
                                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Account).Value = GlobalConstant.TDS_DutyAccCode
                                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Credit).Value = KPCurrencyFormat(GlobalConstant.TDS_TaxAmt, 2)
                                                    txtNarration1.TextBox1.Text = GlobalConstant.TDS_Narr
                                                End If
                                                If GlobalConstant.TDS_AccAmt <> 0 Then
                                                    ' In a single-line If, every statement after Then,
                                                    ' including the one after the colon, runs only when
                                                    ' the test is true. A negative TDS_AccAmt switches
                                                    ' the row to "D" and is made positive. Example: -500
                                                    ' sets "D" and puts 500 in the debit cell, while 750
                                                    ' on a "C" row goes into the credit cell. TDS_AccAmt
                                                    ' is then zeroed, so the later type 16 block that
                                                    ' reads it does not apply it again.
                                                    If GlobalConstant.TDS_AccAmt < 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" : GlobalConstant.TDS_AccAmt = GlobalConstant.TDS_AccAmt * (-1)
                                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = KPCurrencyFormat(GlobalConstant.TDS_AccAmt, 2)
                                                        GlobalConstant.TDS_AccAmt = 0
                                                    Else
                                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = KPCurrencyFormat(GlobalConstant.TDS_AccAmt, 2)
                                                        GlobalConstant.TDS_AccAmt = 0
                                                    End If
                                                End If
                                            End If
                                        ElseIf GlobalConstant.C_MS.MasterCode2TDSApplicable(m) = True And GlobalConstant.C_MS.MasterCode2TDSApplicable(partystCode) = False And partystCode <> 0 And m <> 0 Then
                                            YesNoClick = 0
                                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                                            frmMsgOk.lblTitle.Text = "Warning !"
                                            frmMsgOk.lblMsg.Text = "TDS is applicable on Party but not on Expence Account."
                                            frmMsgOk.ShowDialog()
                                            frmMsgOk.Dispose()
                                        ElseIf GlobalConstant.C_MS.MasterCode2TDSApplicable(m) = False And GlobalConstant.C_MS.MasterCode2TDSApplicable(partystCode) = True And partystCode <> 0 And m <> 0 Then
                                            YesNoClick = 0
                                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                                            frmMsgOk.lblTitle.Text = "Warning !"
                                            frmMsgOk.lblMsg.Text = "TDS is applicable on Expence Account but not on Party."
                                            frmMsgOk.ShowDialog()
                                            frmMsgOk.Dispose()
                                        End If



                                    End If
                                End If


                                ' If the side differs from the remembered one, the amounts,
                                ' instrument and short narration are cleared so a value keyed for
                                ' the other side does not stay on the row. Emptying DefCrDr
                                ' makes this clearing run once per change. An empty DefCrDr skips
                                ' the comparison.
                                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 Then
                                    If DefCrDr <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value And Len(DefCrDr) > 0 Then
                                        DefCrDr = ""
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = ""
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = ""
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value = ""
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Value = ""
                                    End If

                                    ' On the second row (index 1), once its side is set and its
                                    ' account cell is still empty, GetSecondLineAccount2 suggests
                                    ' an account from this voucher type and the first row's
                                    ' account. Type 15 gets no suggestion. The suggestion is
                                    ' filled only if IsCurrencyEnabledAct accepts it, and
                                    ' ListMaster.ListLoadType is also set by voucher type.
                                    If KpGridW1.Grid.CurrentRow.Index = 1 And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0) Then
                                        If Vchtype <> 15 Then
                                            Dim AddAcc As String = ""
                                            AddAcc = GlobalConstant.C_MS.GetSecondLineAccount2(Vchtype, GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(0).Cells(1).Value, 2, 0))
                                            ' With multi-currency off, or the voucher in the
                                            ' company currency, IsCurrencyEnabledAct returns True
                                            ' and the suggestion fills. In a foreign currency it
                                            ' fills only for an account whose B6 flag is set.
                                            If IsCurrencyEnabledAct(AddAcc) = True Then
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = AddAcc
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
                                            End If
                                            If Vchtype = 14 Or Vchtype = 19 Then ListMaster.ListLoadType = ListLoadType.BankCashVchAcc
                                            If Vchtype = 16 Then ListMaster.ListLoadType = ListLoadType.Account
                                            If Vchtype = 17 Or Vchtype = 18 Then ListMaster.ListLoadType = ListLoadType.AccountSundryDrCr
                                        End If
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
                                    Dim RowAmt As Double
                                    For tmpRowLoop = KpGridW1.Grid.CurrentRow.Index + 1 To 1000
                                        If KpGridW1.Grid.Rows(tmpRowLoop).Cells(GrdTag_Account).Value = "" Then Exit For
                                        If KpGridW1.Grid.Rows(tmpRowLoop).Cells(0).Value = "D" Then
                                            RowAmt = KpGridW1.Grid.Rows(tmpRowLoop).Cells(GrdTag_Debit).Value
                                            RowAmt = lblDebitAmt.Text - RowAmt
                                            If RowAmt = 0 Then
                                                KpGridW1.Grid.Rows(tmpRowLoop).Cells(GrdTag_Debit).Value = KPCurrencyFormat(lblCreditAmt.Text - RowAmt, 2)
                                            ElseIf lblCreditAmt.Text - RowAmt > 0 Then
                                                KpGridW1.Grid.Rows(tmpRowLoop).Cells(GrdTag_Debit).Value = KPCurrencyFormat(lblCreditAmt.Text - RowAmt, 2)
                                            End If
                                            Exit For
                                        ElseIf KpGridW1.Grid.Rows(tmpRowLoop).Cells(0).Value = "C" Then
                                            RowAmt = KpGridW1.Grid.Rows(tmpRowLoop).Cells(GrdTag_Credit).Value
                                            RowAmt = lblCreditAmt.Text - RowAmt
                                            If RowAmt = 0 Then
                                                KpGridW1.Grid.Rows(tmpRowLoop).Cells(GrdTag_Credit).Value = KPCurrencyFormat(lblDebitAmt.Text - RowAmt, 2)
                                            ElseIf lblDebitAmt.Text - RowAmt > 0 Then
                                                KpGridW1.Grid.Rows(tmpRowLoop).Cells(GrdTag_Credit).Value = KPCurrencyFormat(lblDebitAmt.Text - RowAmt, 2)
                                            End If
                                            Exit For
                                        End If
                                    Next

                                    ' For type 16 a non-zero TDS_AccAmt still set is written into
                                    ' the current row here with the same sign rule: a negative
                                    ' value makes the row "D" and is negated. It is then zeroed.
                                    If GlobalConstant.TDS_AccAmt <> 0 And Vchtype = 16 Then
                                        If GlobalConstant.TDS_AccAmt < 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" : GlobalConstant.TDS_AccAmt = GlobalConstant.TDS_AccAmt * (-1)
                                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = KPCurrencyFormat(GlobalConstant.TDS_AccAmt, 2)
                                            GlobalConstant.TDS_AccAmt = 0
                                        Else
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = KPCurrencyFormat(GlobalConstant.TDS_AccAmt, 2)
                                            GlobalConstant.TDS_AccAmt = 0
                                        End If
                                    End If

                                    If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) > 0 Then
                                        If GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value, 2, 0)) = 111 Then
                                        End If
                                    End If


                                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then

                                    Dim LastVchno As String
                                    Dim LastVchDate As String
                                    LastVchno = ""
                                    LastVchDate = ""
                                    ' GetInstNo turns the instrument-type text into its code,
                                    ' giving 0 for "--N.A.--" or unknown text. IsInstrumentExist
                                    ' gets that code, the instrument number and ModVchCode, and
                                    ' the message shows LastVchno and LastVchDate after the call.
                                    ' The Yes/No form opens with No focused. If YesNoClick is
                                    ' still 0 afterwards, the handler exits before the totals
                                    ' refresh and cursor move, so the cursor stays on the number.
                                    If GlobalConstant.C_MS.IsInstrumentExist(GetInstNo(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value), KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value, LastVchno, LastVchDate, ModVchCode) = True Then
                                        YesNoClick = 0
                                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                                        frmMsgYesNo.tmpfocusNo = True
                                        frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                                        frmMsgYesNo.lblMsg.Text = "This Instrument No. Allready Saved on Dated :" & LastVchDate & "  , VchnO : " & LastVchno & " Would you like to continue ?"
                                        frmMsgYesNo.ShowDialog()
                                        frmMsgYesNo.Dispose()
                                        If YesNoClick = 0 Then Exit Sub
                                    End If

                                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                                    If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 Then
                                        Dim udtBbB As MasterStuctures.udtMasterAcc

                                        ' Leaving the short narration of a row with a side loads
                                        ' the row's account master through LoadAccMaster with
                                        ' ModVchCode. A bill-by-bill account that is also
                                        ' multi-currency, while the voucher currency's code is
                                        ' 1391, gets a warning and no reference dialog.
                                        ' Allocated_AccAmount is set to 0 there, so the amount
                                        ' fill below does nothing.
                                        udtBbB = MasterStuctures.LoadAccMaster(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), ModVchCode)
                                        If udtBbB.BillByBill = True And udtBbB.MultiCurrency = True And GlobalConstant.C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7, 0) = 1391 Then
                                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                                            frmMsgOk.lblTitle.Text = "Warning !"
                                            frmMsgOk.lblMsg.Text = "Bill By Bill Reference for  Account ( " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value & " ) Will Be Managed In Foreign Currency Only."
                                            frmMsgOk.ShowDialog()
                                            frmMsgOk.Dispose()
                                            Allocated_AccAmount = 0

                                        ElseIf udtBbB.BillByBill = True Then
                                            ' For other bill-by-bill accounts the reference form
                                            ' is set up before it opens. It gets currency code
                                            ' 1391 and rate 1 when the currency and rate boxes are
                                            ' hidden, otherwise their values. The row's own-side
                                            ' amount goes in as both AccountAmount and
                                            ' OnAccountAmount, with the row index, date, voucher
                                            ' number and account. Allocated_AccAmount is zeroed
                                            ' first, so a positive value afterwards was set while
                                            ' the form was open.
                                            If txtCurrency.Visible = False Then frmBillByBillRefAct.MultiCurrCode = 1391
                                            If txtConRate.Visible = False Then frmBillByBillRefAct.MultiCurrRate = 1
                                            If txtCurrency.Visible = True Then frmBillByBillRefAct.MultiCurrCode = GlobalConstant.C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7, 0)
                                            If txtConRate.Visible = True Then frmBillByBillRefAct.MultiCurrRate = txtConRate.TextBox1.Text
                                            Allocated_AccAmount = 0
                                            ' tmpCurrencyConRate is taken from the rate box even
                                            ' when the box is hidden.
                                            tmpCurrencyConRate = txtConRate.TextBox1.Text
                                            frmBillByBillRefAct.MultiCurrSymbol = txtCurrency.TextBox1.Text
                                            frmBillByBillRefAct.MultiCurrency = GlobalConstant.ConfAcctVij.MultiCurrency
                                            frmBillByBillRefAct.CurrecyDecimal = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
                                            frmBillByBillRefAct.AccountRow = KpGridW1.Grid.CurrentRow.Index
                                            frmBillByBillRefAct.LimitSaleDays = udtBbB.CreditDaySale
                                            frmBillByBillRefAct.LimitPurDays = udtBbB.CreditDayPur
                                            frmBillByBillRefAct.CrOpDate = txtDateNepali.TextBox1.Text
                                            frmBillByBillRefAct.AccountDC_Nataure = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value
                                            frmBillByBillRefAct.tmpModvchcode = ModVchCode
                                            frmBillByBillRefAct.tmpVchNoForNewRef = txtVchNo.TextBox1.Text
                                            frmBillByBillRefAct.AccountName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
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
                                            ' referencelist rebuilds MastList from
                                            ' udtAccountRefArray after the form closes, showing
                                            ' the references held for the current row's account.
                                            referencelist()

                                        End If

                                        If udtBbB.BillByBill = True Then
                                            ' If references were allocated and the row's own-side
                                            ' amount is still zero, the allocated total becomes
                                            ' the amount and totals are recalculated. Example:
                                            ' 2500 allocated on a "D" row with an empty debit sets
                                            ' the debit to 2500 formatted to two decimals. An
                                            ' amount already keyed is kept.
                                            If Allocated_AccAmount > 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) = 0 Then
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = KPCurrencyFormat(Allocated_AccAmount, 2)
                                                ReCalculate()
                                            ElseIf Allocated_AccAmount > 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) = 0 Then
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = KPCurrencyFormat(Allocated_AccAmount, 2)
                                                ReCalculate()
                                            End If
                                        End If
                                        ' AllocateCostCentres gets the loaded master for each row
                                        ' whose short narration is left with a side set,
                                        ' bill-by-bill or not.
                                        AllocateCostCentres(udtBbB)

                                        ' With SalesManBroker and SMReceipt on and voucher type
                                        ' 14, a row whose account's primary group from
                                        ' MasterCode2PrimaryGroupCode is 116 or 117 opens the
                                        ' salesman form. GetOrSerSalesMan("SET") first copies the
                                        ' row's salesman cells into udtVchItemSalemanDetail. The
                                        ' form gets the party code and the row's own-side amount
                                        ' as net and taxable amount, and "GET" copies the result
                                        ' back into the row.
                                        If GlobalConstant.ConfAcctVij.SalesManBroker = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt = True And Vchtype = 14 Then
                                            Dim AccType As Long
                                            AccType = 0
                                            AccType = MasterCode2PrimaryGroupCode(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0))
                                            If AccType = 116 Or AccType = 117 Then
                                                GetOrSerSalesMan("SET")
                                                Dim PartyCode As Int64 = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2)
                                                YesNoClick = 0
                                                frmAccVchSalesMan.tmpPartyCode = PartyCode
                                                frmAccVchSalesMan.ModVchcode = (ModVchCode)
                                                frmAccVchSalesMan.tmpVchMainQty = 0
                                                frmAccVchSalesMan.tmpVchAltQty = 0
                                                frmAccVchSalesMan.tmpVchSubQty = 0
                                                frmAccVchSalesMan.tmpItemDefaultPerApplied = False
                                                frmAccVchSalesMan.tmpItemDefaultPer = 0
                                                frmAccVchSalesMan.tmpItemDefaultMode = 1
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
                                            ' When tmpAccountAmt equals a non-zero tmpAccountAmtCr
                                            ' and the next row has no side, focus goes to the
                                            ' narration box and the handler exits before the
                                            ' totals refresh and Enter navigation at the end. This
                                            ' test runs whether or not the salesman form was
                                            ' shown.
                                            If tmpAccountAmt = tmpAccountAmtCr And tmpAccountAmtCr <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_DC).Value) = 0 Then
                                                txtNarration1.Focus()
                                                Exit Sub
                                            End If
                                        End If

                                        ' Same flow for voucher type 19 under SMPayment, including
                                        ' the focus test and exit after it.
                                        If GlobalConstant.ConfAcctVij.SalesManBroker = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPayment = True And Vchtype = 19 Then
                                            Dim AccType As Long
                                            AccType = 0
                                            AccType = MasterCode2PrimaryGroupCode(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0))
                                            If AccType = 116 Or AccType = 117 Then
                                                GetOrSerSalesMan("SET")
                                                Dim PartyCode As Int64 = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2)
                                                YesNoClick = 0
                                                frmAccVchSalesMan.tmpPartyCode = PartyCode
                                                frmAccVchSalesMan.ModVchcode = (ModVchCode)
                                                frmAccVchSalesMan.tmpVchMainQty = 0
                                                frmAccVchSalesMan.tmpVchAltQty = 0
                                                frmAccVchSalesMan.tmpVchSubQty = 0
                                                frmAccVchSalesMan.tmpItemDefaultPerApplied = False
                                                frmAccVchSalesMan.tmpItemDefaultPer = 0
                                                frmAccVchSalesMan.tmpItemDefaultMode = 1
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
                                            If tmpAccountAmt = tmpAccountAmtCr And tmpAccountAmtCr <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_DC).Value) = 0 Then
                                                txtNarration1.Focus()
                                                Exit Sub
                                            End If
                                        End If
                                    End If

                                    ' For type 19 with tmpGstNature "Registered Expense(B2B)" and
                                    ' a row past row 0, a row carrying one of the two duty
                                    ' accounts gets its partner added on the next row.
                                    ' CheckTaxDuty must report the account with PrCode 1 or 2.
                                    ' CTax is set only when three things hold: the current code is
                                    ' CGST_DutyAcccode or SGST_DutyAcccode, the row above has the
                                    ' same code or neither duty code, and the next row holds
                                    ' neither.
                                    If Vchtype = 19 Then
                                        If tmpGstNature = "Registered Expense(B2B)" And KpGridW1.Grid.CurrentRow.Index > 0 Then

                                            Dim CGST_DutyAcccode As Int16 = 1113
                                            Dim SGST_DutyAcccode As Integer = 1112

                                            Dim CTax As Integer = 0
                                            Dim PrCode As Integer = 0
                                            Dim NextPrCode As Integer = 0

                                            Dim LastCode As Integer = 0
                                            Dim LastParentCode As Int16 = 0

                                            If GlobalConstant.C_MS.CheckTaxDuty(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, PrCode) = True Then
                                                If PrCode = 1 Or PrCode = 2 Then

                                                    LastParentCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0)
                                                    LastCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Account).Value, 2, 0)

                                                    ' Example: row 2 is an expense account, row 3 holds
                                                    ' CGST_DutyAcccode (1113) and row 4 holds neither
                                                    ' duty account. CTax becomes 1112, and row 4 gets
                                                    ' row 3's side, the name of account 1112 and row 3's
                                                    ' cells 2 to 6. If row 2 already held 1112, the test
                                                    ' fails and CTax stays 0, so the pair is not added
                                                    ' twice.
                                                    If ((LastCode = LastParentCode) Or (LastCode <> CGST_DutyAcccode And LastCode <> SGST_DutyAcccode)) And (LastParentCode = CGST_DutyAcccode Or LastParentCode = SGST_DutyAcccode) Then
                                                        NextPrCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Account).Value, 2, 0)
                                                        If NextPrCode <> SGST_DutyAcccode And NextPrCode <> CGST_DutyAcccode Then
                                                            If LastParentCode = CGST_DutyAcccode Then
                                                                CTax = SGST_DutyAcccode
                                                            ElseIf LastParentCode = SGST_DutyAcccode Then
                                                                CTax = CGST_DutyAcccode
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If

                                            If CTax > 0 Then
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1).Value = GlobalConstant.C_MS.MasterCode2Name(CTax)
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(4).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(4).Value
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(5).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(6).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(6).Value
                                            End If
                                        End If

                                        If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then

                                            ' The balance of the row's account is read for the
                                            ' voucher date with ModVchCode passed. The TDS_*
                                            ' shared fields are then reset, so only values set by
                                            ' the payment TDS form below are applied.
                                            getBal = GlobalConstant.C_MS.GetAccountBal(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), txtDateNepali.TextBox1.Text, 0, GlobalConstant.tmpCurrencyCode, ModVchCode, NewGlobalConstant.CompanyInfoIxdatix.FYBegin, NewGlobalConstant.LoadDetails)

                                            GlobalConstant.TDS_DutyAccCode = ""
                                            GlobalConstant.TDS_AccAmt = 0
                                            GlobalConstant.TDS_TaxAmt = 0
                                            GlobalConstant.TDS_FinalAmount = 0
                                            GlobalConstant.TDS_Narr = " "
                                            Dim expCode, expParCode As Long
                                            expCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0)
                                            expParCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0))
                                            If GlobalConstant.C_MS.MasterCode2TDSApplicable(expCode) = True Then
                                                If GlobalConstant.C_MS.getBillByBillAccountGrp(expParCode) Then
                                                    TDSPaymentCalculate.Payee_Code = GlobalConstant.C_MS.MasterCode2PayeeCategory(expCode)
                                                    TDSPaymentCalculate.ExpAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                                                    TDSPaymentCalculate.Acc_Name = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                                                    TDSPaymentCalculate.Acc_Code = expCode

                                                    ' A balance of 0 or below is treated as an advance:
                                                    ' the user is asked, and a YesNoClick other than 0
                                                    ' or 27 opens TDSPaymentCalculate. A positive
                                                    ' balance skips TDS here. If the form returns a duty
                                                    ' account with TDS_AccAmt 9,850 and TDS_TaxAmt 150,
                                                    ' the row's debit becomes 9,850 and the next row
                                                    ' gets a credit of 150 on that account.
                                                    If getBal.AccountBalance <= 0 Then
                                                        YesNoClick = 0
                                                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                                        frmMsgYesNo.lblTitle.Text = "TDS On Advance Entry !"
                                                        frmMsgYesNo.lblMsg.Text = "This seems to be advance entry. Would you like to calculate TDS ? "
                                                        frmMsgYesNo.ShowDialog(Me)
                                                        frmMsgYesNo.Dispose()
                                                        If YesNoClick <> 0 And YesNoClick <> 27 Then
                                                            TDSPaymentCalculate.ShowDialog()
                                                            TDSPaymentCalculate.Dispose()
                                                            If Len(GlobalConstant.TDS_DutyAccCode) > 0 Then
                                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_DC).Value = "C"
                                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Account).Value = GlobalConstant.TDS_DutyAccCode
                                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Credit).Value = KPCurrencyFormat(GlobalConstant.TDS_TaxAmt, 2)
                                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = KPCurrencyFormat(GlobalConstant.TDS_AccAmt, 2)
                                                                txtNarration1.TextBox1.Text = GlobalConstant.TDS_Narr
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' The balance is read again for any row that has an account, without
                                ' this voucher (ModVchCode) and without the row's amount, which
                                ' AccountBalance adds from the grid.
                                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
                                    lblCurBalance.Visible = True
                                    Dim CurAccountBalance As Double = 0
                                    ' Every GetAccountBal call in this block is the same; the
                                    ' tests on the row's credit and debit only decide whether the
                                    ' balance is read and CurAccountBalance set. A credit of 0 or
                                    ' more reads it; a negative credit reads it only with a debit
                                    ' above 0. CurAccountBalance takes the base balance when the
                                    ' voucher currency symbol equals the company's, otherwise the
                                    ' currency balance.
                                    If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) >= 0 Then
                                        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) = 0 Then
                                            getBal = GlobalConstant.C_MS.GetAccountBal(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), txtDateNepali.TextBox1.Text, 0, GlobalConstant.tmpCurrencyCode, ModVchCode, NewGlobalConstant.CompanyInfoIxdatix.FYBegin, NewGlobalConstant.LoadDetails)
                                        Else
                                            getBal = GlobalConstant.C_MS.GetAccountBal(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), txtDateNepali.TextBox1.Text, 0, GlobalConstant.tmpCurrencyCode, ModVchCode, NewGlobalConstant.CompanyInfoIxdatix.FYBegin, NewGlobalConstant.LoadDetails)
                                        End If
                                        If txtCurrency.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.CurrSymbol Then CurAccountBalance = getBal.AccountBalance Else CurAccountBalance = getBal.AccountCurrencyBalance

                                    Else
                                        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) > 0 Then
                                            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) = 0 Then
                                                getBal = GlobalConstant.C_MS.GetAccountBal(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), txtDateNepali.TextBox1.Text, 0, GlobalConstant.tmpCurrencyCode, ModVchCode, NewGlobalConstant.CompanyInfoIxdatix.FYBegin, NewGlobalConstant.LoadDetails)
                                            Else
                                                getBal = GlobalConstant.C_MS.GetAccountBal(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0), txtDateNepali.TextBox1.Text, 0, GlobalConstant.tmpCurrencyCode, ModVchCode, NewGlobalConstant.CompanyInfoIxdatix.FYBegin, NewGlobalConstant.LoadDetails)
                                            End If
                                            If txtCurrency.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.CurrSymbol Then CurAccountBalance = getBal.AccountBalance Else CurAccountBalance = getBal.AccountCurrencyBalance
                                        End If
                                    End If

                                    ' TempBaseCurrency and TempMultiCurrency take both balances
                                    ' from getBal, the result of the latest GetAccountBal call,
                                    ' before AccountBalance runs.
                                    TempBaseCurrency = getBal.AccountBalance
                                    TempMultiCurrency = getBal.AccountCurrencyBalance

                                    AccountBalance()

                                End If

                                ' The balance display and the totals in lblDebitAmt and
                                ' lblCreditAmt are refreshed for each key that gets this far, so
                                ' the Enter navigation below compares current totals.
                                AccountBalance()
                                ReCalculate()

                                If e.KeyCode = Keys.Enter Then
                                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                                        ' Enter on the short narration moves to the next row's
                                        ' side cell. If that side is empty, it is filled with the
                                        ' side that reduces the difference; for example, debits of
                                        ' 1,000 and credits of 600 give "C" on the next row. With
                                        ' equal totals, focus goes to the narration box if the
                                        ' next row has no side, or else to that row.
                                        If CDbl(lblCreditAmt.Text) < CDbl(lblDebitAmt.Text) Then
                                            If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = "C"
                                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                                            KpGridW1.Focus()
                                        Else
                                            If CDbl(lblCreditAmt.Text) > CDbl(lblDebitAmt.Text) Then
                                                If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = "D"
                                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                                                KpGridW1.Focus()
                                            Else
                                                If CDbl(lblCreditAmt.Text) = CDbl(lblDebitAmt.Text) And Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value)) = 0 Then
                                                    txtNarration1.Focus()
                                                Else
                                                    If CDbl(lblCreditAmt.Text) = CDbl(lblDebitAmt.Text) And Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value)) > 0 Then
                                                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                                                        KpGridW1.Focus()
                                                    End If

                                                End If
                                            End If
                                        End If
                                    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
                                        ' Enter on the side cell moves one column to the right.
                                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                                        KpGridW1.Focus()
                                    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account Then

                                        Dim GlCode As Long
                                        GlCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2, 0)
                                        ' A blocked account, per BlockMasterYesNo for this voucher
                                        ' type, shows its remark and keeps the cursor on the
                                        ' account cell. Otherwise the cursor goes to the row's own
                                        ' amount column. A zero in column 3 (on a "C" row) or
                                        ' column 2 (on a "D" row) is prefilled with the positive
                                        ' difference of tmpAccountAmt and tmpAccountAmtCr, else 0.
                                        ' Example: tmpAccountAmt 1,000 and tmpAccountAmtCr 600 on
                                        ' a "C" row put 400 in column 3.
                                        If MasterStuctures.BlockMasterYesNo(GlCode, Vchtype) = True Then
                                            YesNoClick = 0
                                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                                            frmMsgOk.lblTitle.Text = "Block Master"
                                            frmMsgOk.lblMsg.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value & " Master is blocked .( " & MasterStuctures.BlockMasterRemark(GlCode, Vchtype) & " )."
                                            frmMsgOk.ShowDialog()
                                            frmMsgOk.Dispose()
                                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
                                            KpGridW1.Focus()
                                        Else

                                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
                                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit)
                                                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then
                                                    If tmpAccountAmt - tmpAccountAmtCr > 0 Then
                                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = KPCurrencyFormat(tmpAccountAmt - tmpAccountAmtCr, 2)
                                                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
                                                    Else
                                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = KPCurrencyFormat(0, 2)
                                                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
                                                    End If
                                                End If
                                                KpGridW1.Focus()
                                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit)
                                                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
                                                    If tmpAccountAmtCr - tmpAccountAmt > 0 Then
                                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = KPCurrencyFormat(tmpAccountAmtCr - tmpAccountAmt, 2)
                                                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                                                    Else
                                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = KPCurrencyFormat(0, 2)
                                                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                                                    End If
                                                End If
                                                KpGridW1.Focus()
                                            End If
                                        End If

                                    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then
                                        ' Enter on an amount goes to column 4 when
                                        ' InstruMentEnable is on and the voucher type is 14, 15,
                                        ' 16 or 19; otherwise it goes straight to the short
                                        ' narration.
                                        If InstruMentEnable = True And (Vchtype = 19 Or Vchtype = 14 Or Vchtype = 16 Or Vchtype = 15) Then
                                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(4)
                                        Else
                                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                                        End If
                                        KpGridW1.Focus()
                                    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then
                                        If InstruMentEnable = True And (Vchtype = 19 Or Vchtype = 14 Or Vchtype = 16 Or Vchtype = 15) Then
                                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(4)
                                        Else
                                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                                        End If
                                        KpGridW1.Focus()

                                    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType Then
                                        ' An instrument type of "--N.A.--" skips the instrument
                                        ' number by moving two columns; any other type moves to
                                        ' the number next to it.
                                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--" Then
                                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType + 2)
                                        Else
                                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType + 1)
                                        End If
                                        KpGridW1.Focus()
                                    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then
                                        ' Enter on the instrument number moves one column right,
                                        ' reached only after the duplicate check above let the key
                                        ' through.
                                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO + 1)
                                        KpGridW1.Focus()

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub


#End Region
    ' "GET" copies the shared udtVchItemSalemanDetail into the current row; any other value copies the row into it (as in FrmReceiptVch).
    Private Sub GetOrSerSalesMan(ByVal P_ID As String)

        If P_ID = "GET" Then

            ' Both branches work on the row that is current at the call, so "SET" and the matching
            ' "GET" must run with the same row current. The salesman blocks of the grid handler do
            ' this, with the modal salesman form between the two calls.
            Dim idx As Integer = KpGridW1.Grid.CurrentRow.Index

            KpGridW1.Grid.Rows(idx).Cells(GrdTag_Saleman1).Value = udtVchItemSalemanDetail.SalesmanName1
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_Saleman2).Value = udtVchItemSalemanDetail.SalesmanName2
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_Saleman3).Value = udtVchItemSalemanDetail.SalesmanName3

            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanMode1).Value = udtVchItemSalemanDetail.Mode1
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanMode2).Value = udtVchItemSalemanDetail.Mode2
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanMode3).Value = udtVchItemSalemanDetail.Mode3

            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanPer1).Value = udtVchItemSalemanDetail.Commission1
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanPer2).Value = udtVchItemSalemanDetail.Commission2
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanPer3).Value = udtVchItemSalemanDetail.Commission3

            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt1).Value = udtVchItemSalemanDetail.CommissionAmt1
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt2).Value = udtVchItemSalemanDetail.CommissionAmt2
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt3).Value = udtVchItemSalemanDetail.CommissionAmt3

            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied1).Value = udtVchItemSalemanDetail.SpecifySalesman1
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied2).Value = udtVchItemSalemanDetail.SpecifySalesman2
            KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied3).Value = udtVchItemSalemanDetail.SpecifySalesman3

        Else ' serser

            Dim idx As Integer = KpGridW1.Grid.CurrentRow.Index

            udtVchItemSalemanDetail.SalesmanName1 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_Saleman1).Value
            udtVchItemSalemanDetail.SalesmanName2 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_Saleman2).Value
            udtVchItemSalemanDetail.SalesmanName3 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_Saleman3).Value

            udtVchItemSalemanDetail.Mode1 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanMode1).Value
            udtVchItemSalemanDetail.Mode2 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanMode2).Value
            udtVchItemSalemanDetail.Mode3 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanMode3).Value

            udtVchItemSalemanDetail.Commission1 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanPer1).Value
            udtVchItemSalemanDetail.Commission2 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanPer2).Value
            udtVchItemSalemanDetail.Commission3 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanPer3).Value

            udtVchItemSalemanDetail.CommissionAmt1 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt1).Value
            udtVchItemSalemanDetail.CommissionAmt2 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt2).Value
            udtVchItemSalemanDetail.CommissionAmt3 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanAmt3).Value

            udtVchItemSalemanDetail.SpecifySalesman1 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied1).Value
            udtVchItemSalemanDetail.SpecifySalesman2 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied2).Value
            udtVchItemSalemanDetail.SpecifySalesman3 = KpGridW1.Grid.Rows(idx).Cells(GrdTag_SalemanApplied3).Value

        End If
    End Sub
    ' Same walk up the groups as FrmReceiptVch's: stops at sundry debtors/creditors (116/117) or the top group.
    Public Function MasterCode2PrimaryGroupCode(ByVal Master_Code As Long) As Long
        Dim i As Integer
        Dim RsTemp As ADODB.Recordset
        Dim SqlStr As String

        RsTemp = New ADODB.Recordset
        ' Each pass reads the parent group of Master_Code from master1 and moves up to it.
        ' Example: account 500 under group 300 under group 116 returns 116 after two queries. A
        ' parent of 0 or a non-numeric value ends the walk and returns the last code reached, so
        ' an account with no parent returns its own code. At most 1000 levels are climbed.
        For i = 1 To 1000
            SqlStr = "Select ParentGrp  from master1 where [code] = " & Master_Code & ""

            If RsTemp.State = ADODB.ObjectStateEnum.adStateOpen Then RsTemp.Close()
            RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            RsTemp = C_EQ.RunSqlQueryReturn(SqlStr, 1)
            If Val(RsTemp.Fields(0).Value) = 116 Or Val(RsTemp.Fields(0).Value) = 117 Then
                Master_Code = RsTemp.Fields(0).Value
                Exit For
            ElseIf Val(RsTemp.Fields(0).Value) > 0 Then
                Master_Code = RsTemp.Fields(0).Value
            Else
                Exit For
            End If
        Next
        MasterCode2PrimaryGroupCode = Master_Code
    End Function
    ' Instrument codes, the reference list, the currency check and the first-row test as FrmReceiptVch has them.
    Private Function GetInstNo(ByVal P_InstStr As String) As Long
        ' Maps the instrument-type text to its code, 1 to 8; "--N.A.--", empty or any other text
        ' gives 0. Example: "CHQ" gives 3.
        GetInstNo = 0
        Select Case P_InstStr
            Case "RTGS"
                GetInstNo = 1
            Case "NEFT"
                GetInstNo = 2
            Case "CHQ"
                GetInstNo = 3
            Case "P.O."
                GetInstNo = 4
            Case "D.D."
                GetInstNo = 5
            Case "ECS"
                GetInstNo = 6
            Case "A2A"
                GetInstNo = 7
            Case "Other"
                GetInstNo = 8
            Case Else
                GetInstNo = 0
        End Select

    End Function
    ''' <summary>
    ''' Inverse of GetInstNo: codes 1 to 8 give their text and any other code, 0 included, gives
    ''' "--N.A.--". Text and code therefore round-trip for the eight types and for "--N.A.--".
    ''' </summary>
    Private Function GetInstString(ByVal P_InstStr As Long) As String
        GetInstString = ""
        Select Case P_InstStr
            Case 1
                GetInstString = "RTGS"
            Case 2
                GetInstString = "NEFT"
            Case 3
                GetInstString = "CHQ"
            Case 4
                GetInstString = "P.O."
            Case 5
                GetInstString = "D.D."
            Case 6
                GetInstString = "ECS"
            Case 7
                GetInstString = "A2A"
            Case 8
                GetInstString = "Other"
            Case Else
                GetInstString = "--N.A.--"
        End Select
    End Function
    ''' <summary>
    ''' Rebuilds MastList with nine columns and lists the filled references of grid rows 0 to PayCtr
    ''' whose MasterCode matches the current row's account. details has 14 slots but only 0 to 8 are
    ''' filled. Those nine are all rewritten for each listed reference, so no value carries over
    ''' from one item to the next.
    ''' </summary>
    Sub referencelist()
        Dim counter, ctr, listcount As Integer

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Method", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Ref No", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Amount", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("Type", 70, HorizontalAlignment.Left)
        MastList.Columns.Add("Due Date", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Currency", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Curr Amt", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("Ref Grp", 120, HorizontalAlignment.Left)
        MastList.Columns.Add("SalesMan1", 120, HorizontalAlignment.Left)

        Dim details(13) As String
        Dim ctrls_listview1 As ListViewItem

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        details(0) = ""
        details(1) = ""
        details(2) = ""
        details(3) = ""
        details(4) = ""
        details(5) = ""
        details(6) = ""
        details(7) = ""
        details(8) = ""
        details(9) = ""
        details(10) = ""
        details(11) = ""
        details(12) = ""
        details(13) = ""

        Dim PayCtr As Integer = 0
        ' PayCtr ends as the index of the last row that has both a side and an account, counting
        ' from row 0 without gaps. If row 0 is unfilled it stays 0, so row 0 is still scanned.
        For counter = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(counter).Cells(GrdTag_DC).Value) = 0 Or Len(KpGridW1.Grid.Rows(counter).Cells(GrdTag_Account).Value) = 0 Then Exit For
            PayCtr = counter
        Next

        listcount = 0
        For ctr = 0 To PayCtr
            ' The first loop stops at the first reference with an empty RefNo, leaving listcount
            ' as the number of filled references. The second loop's end, listcount - 1, is
            ' evaluated once when that For starts, so it visits exactly those. Example: RefNo
            ' filled at slots 0 to 2 and empty at 3 gives listcount 3 and a scan of slots 0 to 2.
            For listcount = 0 To UBound(udtAccountRefArray)
                If Len(udtAccountRefArray(ctr, listcount).RefNo) = 0 Then Exit For
            Next

            For listcount = 0 To listcount - 1
                If udtAccountRefArray(ctr, listcount).MasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentRow.Cells(GrdTag_Account).Value, 2, 0) Then

                    details(0) = udtAccountRefArray(ctr, listcount).Method
                    details(1) = udtAccountRefArray(ctr, listcount).RefNo
                    ' DC_Nature 2 shows the amount and currency amount negated with type "Cr.";
                    ' any other value shows them as stored with "Dr.". Example: Amount 500 with
                    ' DC_Nature 2 is listed as -500, formatted to two decimals.
                    If udtAccountRefArray(ctr, listcount).DC_Nature = 2 Then
                        details(2) = KPCurrencyFormat(udtAccountRefArray(ctr, listcount).Amount * -1, 2)
                        details(3) = "Cr."
                        details(6) = KPCurrencyFormat(udtAccountRefArray(ctr, listcount).MiltiCurrAmt * -1, 2)
                    Else
                        details(2) = KPCurrencyFormat(udtAccountRefArray(ctr, listcount).Amount, 2)
                        details(3) = "Dr."
                        details(6) = KPCurrencyFormat(udtAccountRefArray(ctr, listcount).MiltiCurrAmt, 2)
                    End If
                    ' Due dates are shown as dd-MM-yyyy. A RefGrp or Saleman1 of 0 leaves its cell
                    ' empty instead of looking up a name. Saleman1 comes from
                    ' udtPaymentGridDetails for the grid row, not from the reference.
                    details(4) = Strings.Format(udtAccountRefArray(ctr, listcount).DueDate, "dd-MM-yyyy")
                    details(5) = C_MS.MasterCode2Name(udtAccountRefArray(ctr, listcount).MultiCur)
                    If udtAccountRefArray(ctr, listcount).RefGrp = 0 Then
                        details(7) = ""
                    Else
                        details(7) = C_MS.MasterCode2Name(udtAccountRefArray(ctr, listcount).RefGrp)
                    End If
                    If udtPaymentGridDetails(ctr).Saleman1 = 0 Then
                        details(8) = ""
                    Else
                        details(8) = C_MS.MasterCode2Name(udtPaymentGridDetails(ctr).Saleman1)
                    End If
                    ctrls_listview1 = New ListViewItem(details)
                    MastList.Items.Add(ctrls_listview1)
                End If
            Next listcount
        Next
    End Sub
    ''' <summary>
    ''' Returns True without a query when multi-currency is off or the voucher currency symbol is
    ''' the company's. Otherwise it reads the B6 column of the account (MasterType 2) with this
    ''' exact name and returns it as the Boolean result.
    ''' </summary>
    Private Function IsCurrencyEnabledAct(ByRef Master_Name As String) As Boolean
        If GlobalConstant.ConfAcctVij.MultiCurrency = False Then Return True
        If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
            Return True
        End If

        Dim rs As New ADODB.Recordset
        ' Single quotes in the name are doubled so a name containing an apostrophe stays inside
        ' the SQL string literal.
        rs = C_EQ.RunSqlQueryReturn("SELECT B6 FROM Master1 where MasterType=2 and Name='" & Replace(Master_Name, "'", "''") & "'  ", 1)
        ' A name that matches no account (an empty second line) is not a multi currency account.
        If rs.EOF Then Return False
        Return rs.Fields("B6").Value
    End Function
    ''' <summary>
    ''' Returns True when no row above P_Row has "D" in column 0, scanning upward from P_Row - 1 and
    ''' stopping at the first "D". Row 0 has nothing above, so it is always True there, and the
    ''' row's own side is not looked at. Example: rows 0 "C" and 1 "C" with P_Row 2 give True; row 0
    ''' "D" with P_Row 1 gives False.
    ''' </summary>
    Private Function IsDrFirstRow(ByVal P_Row As Integer) As Boolean
        Dim intCount As Integer = 1

        For intCount = P_Row - 1 To 0 Step -1
            If KpGridW1.Grid.Rows(intCount).Cells(0).Value = "D" Then Return False
        Next

        Return True

    End Function
End Class
