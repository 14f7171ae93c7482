' Partial form logic for an inventory voucher screen, covering two grids: the item grid (KpGridW1)
' and the bill-sundry grid (KpGridW2) on the tax summary tab. The item-grid routine recomputes
' stock balances row by row for sale vouchers and paints rows red when the voucher would drive
' stock negative. The txtNumber handlers close a numeric overlay editor and return focus to the
' item grid. The KpGridW2 handlers show the bill-sundry picker over the current cell, add or
' modify bill-sundry masters, collect account-posting choices through a dialog and move the cursor
' on Enter. Results pass back through shared fields such as Master_F3, Master_AltM,
' udtVchBSAccounts and GlobalVariables.tmptestEnter_ProcessComplete.
Imports GALRAZO.MasterStuctures
Imports GALRAZO.MasterConfig
Imports GALRAZO.MasterGlobalConstants
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.AccountVoucherUDT
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The argument only gates the routine: zero, the default, returns at once, and any other value
    ''' is overwritten by the row loop. Only Sale vouchers are scanned, and the scan stops at the
    ''' first row whose item-name cell is empty.
    ''' </summary>
    Private Sub NegativeStockGrid_Red(Optional ByVal GridRowIndex As Integer = 0)
        Dim mColIndx As Integer
        Dim Qty, SysMainBal As Double
        If GridRowIndex = 0 Then Exit Sub
        If InventryVchtype = InventryVoucherType.Sale Then
            For I As Integer = 0 To KpGridW1.Grid.RowCount - 1
                GridRowIndex = I
                If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                ' When the material-centre box is visible, its name is turned into a code for
                ' every row. Otherwise each row's own stored centre code is used. The balance is
                ' taken as of the date in the Nepali date box, with ModVchCode passed along as
                ' well.
                If txtMatCent.Visible = True Then
                    getBal = C_MS.GetStk_Balance(vchData.GridInfo(GridRowIndex).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterNo.MaterialCentre, 0), _
                                                GlobalConstant.SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), ModVchCode, 0, 0, False, 0)

                Else
                    getBal = C_MS.GetStk_Balance(vchData.GridInfo(GridRowIndex).ItemCode, vchData.GridInfo(GridRowIndex).MatCentCode, _
                                        GlobalConstant.SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), ModVchCode, 0, 0, False, 0)

                End If
                ' Required quantity is the main quantity plus the free quantity. For example, 8
                ' main plus 2 free gives 10, so a main stock balance of 9 flags the row.
                Qty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)
                SysMainBal = getBal.MainStkBalance

                ' A row is flagged only if the item keeps a stock balance, the negative-stock
                ' warning setting equals 1, and either the total balance is already below zero or
                ' the quantity exceeds the main balance. VB's And evaluates every operand.
                If vchData.GridInfo(GridRowIndex).ItemMaintainStkBalance And GlobalConstant.ConfWarningVij.NegativeStk = 1 And (getBal.StkBalance < 0 Or Qty > SysMainBal) Then
                    For mColIndx = 0 To KpGridW1.Grid.ColumnCount - 1
                        KpGridW1.Grid.Rows(GridRowIndex).Cells(mColIndx).Style.BackColor = Color.OrangeRed
                        KpGridW1.Grid.Rows(GridRowIndex).Cells(mColIndx).Style.ForeColor = Color.White
                    Next
                End If
            Next
            ' Copies the current cell's painted colours into the selection style, so a highlighted
            ' row still shows red while selected.
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Style.BackColor
            KpGridW1.Grid.DefaultCellStyle.SelectionForeColor = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Style.ForeColor
        End If
    End Sub
    Private Async Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' An empty or zero entry is rewritten as "0.00" before anything else, even when the wait
        ' flag causes an early exit.
        If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
        ' While WaitAsyncEnterResponse is set, the overlay stays open and focus is not moved.
        If NewGlobalConstant.WaitAsyncEnterResponse = True Then
            Exit Sub
        ElseIf e.KeyCode = Short.Parse(Keys.Enter) Then
            ' Hides the numeric overlay and returns focus to the item grid, then DoEvents lets
            ' pending paint and focus messages run before the handler returns.
            txtNumber.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para1).Visible Or _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para2).Visible Or _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para3).Visible Or _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para4).Visible Or _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para5).Visible Then
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        ' Runs the same close-and-refocus steps as the Enter key, without any key check, so
        ' leaving the box by any means also closes it.
        If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
        If NewGlobalConstant.WaitAsyncEnterResponse = True Then
            Exit Sub
        Else
            txtNumber.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para1).Visible Or _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para2).Visible Or _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para3).Visible Or _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para4).Visible Or _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para5).Visible Then
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    Private Sub txtNumber_Load(sender As Object, e As EventArgs) Handles txtNumber.Load

    End Sub

    ''' <summary>
    ''' Looks up the tab captioned "Tax Summary" by text rather than by a fixed index, and passes
    ''' its index to SideWaysSetting. If no tab has that caption, SideWaysSetting is not called.
    ''' </summary>
    Private Sub KpGridW2_Grid_CellGotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW2.Grid_CellGotFocus
        Dim Tb As Integer = 0
        For I As Integer = 0 To TabControl1.TabCount - 1
            If TabControl1.TabPages(I).Text = "Tax Summary" Then
                Tb = I
                SideWaysSetting(Tb, KpGridW2)
                Exit For
            End If
        Next
        ' Hides the other floating editors (numeric box, bill-sundry list, numeric bill-sundry
        ' box), so only this grid is active while it has focus.
        txtNumber.Visible = False
        KpGridW2.BackColor = System.Drawing.Color.Transparent
        KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ListBSMaster.Visible = False
        txtBunNumeric.Visible = False
    End Sub
    Private Sub KpGridW2_Grid_CellLostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW2.Grid_CellLostFocus
        ' Selection highlight goes back to white when focus leaves, matching the silver set when
        ' focus arrives.
        KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    ''' <summary>
    ''' Key dispatcher for the bill-sundry grid. Escape does nothing, F4 goes to the tax button when
    ''' it is visible, and F9 deletes the row and then carries on with the normal checks below.
    ''' </summary>
    Private Sub KpGridW2_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW2.RowColEnter
        Dim mNextColIndx, mReturnColIndx As Integer
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.F4 And cmdTaxF4.Visible = True Then
            cmdTaxF4_Click(sender, e)
            Exit Sub
        ElseIf e.KeyCode = Keys.F9 Then
            KpGridW2_Row_DeleteRow(sender)
        End If
        ' Blocks work on any row whose previous row has no bill-sundry name. For example, on row
        ' index 3 it checks row index 2 and reports "S.No. - 3", which is the one-based serial of
        ' that empty row.
        If KpGridW2.Grid.CurrentRow.Index > 0 Then
            If Len(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentCell.RowIndex - 1).Cells(GrdTag_BSName).Value) = 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid  Bill Sundry Name (S.No. - " & KpGridW2.Grid.CurrentRow.Index & ")"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                ' Sets the shared completion flag before leaving, so callers waiting on Enter
                ' processing do not stay blocked.
                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridW2.Focus()
                Exit Sub
            End If
        End If
        ' Enter on an empty name cell opens the bill-sundry picker exactly over the current cell.
        ' The cell's display rectangle plus the grid's own offset places it in form coordinates.
        If KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSName And e.KeyCode = Keys.Return And Len(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName).Value) = 0 Then
            ListBSMaster.TextBox1.Text = ""
            ListBSMaster.TextBox1.SelectionStart = 1

            ListBSMaster.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            ListBSMaster.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            ListBSMaster.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            ListBSMaster.Visible = True
            ListBSMaster.Focus()

            ListBSMaster.TextBox1.Text = ""
            ListBSMaster.TextBox1.SelectionStart = 1

            ' If the list has items, a space then a backspace are sent to the focused picker; its
            ' text ends unchanged but passes through the picker's keyboard handling.
            If ListBSMaster.ListBox1.Items.Count > 0 Then
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
            End If
            Exit Sub
        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Or e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BillSundry_Add = False Then Exit Sub
            ' Master_F3 is cleared before the dialog, so an empty value afterwards means no master
            ' was saved and nothing else happens.
            frmBSundry2.Master_F3New = True : Master_F3 = ""
            frmBSundry2.KpBackScreen1.lblTitle.Text = "BillSundry  Master - Add"
            frmBSundry2.ShowDialog(Me) : frmBSundry2.Dispose()
            If Master_F3 = "" Then Exit Sub

            ListBSMaster.ListBox1.Items.Clear()
            ListBSMaster.ListBox1.Items.Add(Master_F3)
            ListBSMaster.ListBox1.SelectedIndex = 0
            ListBSMaster.TextBox1.Text = Master_F3
            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ' Converting the name to a code and back gives the master's stored form of the name,
            ' which then replaces what the dialog returned.
            ListBSMaster.TextBox1.Text = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListBSMaster.ListBox1.Text, MasterNo.BillSundry, 0))
            ' If the cell already held a different non-empty name, the row is removed and a blank
            ' row inserted in its place. The header numbers of all rows are then rewritten to
            ' one-based serials.
            If KpGridW2.Grid.CurrentCell.Value <> ListBSMaster.TextBox1.Text And Len(KpGridW2.Grid.CurrentCell.Value) > 0 Then
                KpGridW2.Grid.Rows.RemoveAt(KpGridW2.Grid.CurrentRow.Index)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.CurrentRow.Index)
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index - 1).Cells(0)
                For Each objRow As DataGridViewRow In KpGridW2.Grid.Rows
                    objRow.HeaderCell.Value = String.Format("{0}", objRow.Index + 1)
                Next
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(0)
            End If
            KpGridW2.Grid.CurrentCell.Value = ListBSMaster.TextBox1.Text
            KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName)

            ' BSunRow_NameChosen runs on the UI thread through RunSynchronously, so it finishes
            ' before the amounts are recalculated and the GST check runs.
            Dim t1 As New Task(Sub() BSunRow_NameChosen())
            t1.RunSynchronously()

            Me.BSundry_EditCalculate(KpGridW2.Grid.CurrentRow.Index, 0, True)
            Me.vchGST_check(False)
            GlobalVariables.tmptestEnter_ProcessComplete = True
            KpGridW2.Focus()
        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BillSundry_Modify = False Then Exit Sub
            frmBSundry2.KpBackScreen1.lblTitle.Text = "Modify BillSundry Master"
            frmBSundry2.ModMasterCode = C_MS.MasterName2Code(KpGridW2.Grid.CurrentCell.Value, MasterNo.BillSundry, 0)
            frmBSundry2.ShowDialog(Me) : frmBSundry2.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListBSMaster.ListBox1.Items.Clear()
            ListBSMaster.ListBox1.Items.Add(Master_AltM)
            ListBSMaster.ListBox1.SelectedIndex = 0
            ListBSMaster.TextBox1.Text = Master_AltM
            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = Master_AltM
            Master_AltM = ""
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ListBSMaster.TextBox1.Text = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListBSMaster.ListBox1.Text, MasterNo.BillSundry, 0))
            If KpGridW2.Grid.CurrentCell.Value <> ListBSMaster.TextBox1.Text And Len(KpGridW2.Grid.CurrentCell.Value) > 0 Then
                KpGridW2.Grid.Rows.RemoveAt(KpGridW2.Grid.CurrentRow.Index)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.CurrentRow.Index)
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index - 1).Cells(0)
                For Each objRow As DataGridViewRow In KpGridW2.Grid.Rows
                    objRow.HeaderCell.Value = String.Format("{0}", objRow.Index + 1)
                Next
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(0)
            End If
            KpGridW2.Grid.CurrentCell.Value = ListBSMaster.TextBox1.Text
            KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName)

            ' After a modify, the row's settings are refreshed with UpdateBSunRowSetting instead
            ' of the recalculation used after an add.
            Me.UpdateBSunRowSetting(KpGridW2.Grid.CurrentRow.Index, KpGridW2.Grid.CurrentCell.ColumnIndex, False, True)

            KpGridW2.Focus()
        Else
            ' Finds the first visible column to the right. If none exists, mNextColIndx stays on
            ' the current column and mReturnColIndx ends at ColumnCount.
            mNextColIndx = KpGridW2.Grid.CurrentCell.ColumnIndex
            For mReturnColIndx = KpGridW2.Grid.CurrentCell.ColumnIndex + 1 To KpGridW2.Grid.ColumnCount - 1
                If KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(mReturnColIndx).Visible = True Then
                    mNextColIndx = mReturnColIndx
                    Exit For
                End If
            Next
            ' Enter overrides the target column. From column 0, when the per/Rs cell is not "%",
            ' and always from column 1, the cursor jumps straight to the amount column, skipping
            ' any columns in between.
            If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Return And KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSPerRs).Value <> "%" Then
                mReturnColIndx = GrdTag_BSAmount
            End If
            If KpGridW2.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Return Then
                mReturnColIndx = GrdTag_BSAmount
            End If
            If e.KeyCode = Keys.Return Then
                ' Loads the bill-sundry master for the row's name, so its posting flags decide
                ' whether the account dialog is needed.
                Dim udtBS As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, MasterNo.BillSundry, 0))
                ' Sale, cash sale, credit/debit note, purchase bill, consumption, damage, other
                ' inwards and PerFrmCustomer vouchers read the Sale-prefixed flags. Every other
                ' voucher type reads the Pur-prefixed flags.
                If (InventryVchtype = InventryVoucherType.Sale Or InventryVchtype = InventryVoucherType.CreditNote Or InventryVchtype = InventryVoucherType.DebitNote) Or _
                    InventryVchtype = InventryVoucherType.CashSale Or (InventryVchtype = InventryVoucherType.PurchaseBill Or InventryVchtype = InventryVoucherType.Consumption Or _
                    InventryVchtype = InventryVoucherType.Damage Or InventryVchtype = InventryVoucherType.OtherInwards) Or InventryVchtype = InventryVoucherType.PerFrmCustomer Then
                    ' The dialog opens only from column 0 and only when all four adjust/specify
                    ' flags are False. Inside this branch the two inner tests therefore always set
                    ' both SaleAcc and PartyAcc to True.
                    If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 And udtBS.SaleAdjustInAmt = False And udtBS.SaleSpcAccHere = False And udtBS.SaleAdjustPartyAmt = False And udtBS.SaleSpcPartyHere = False Then
                        If udtBS.SaleAdjustInAmt = False And udtBS.SaleSpcAccHere = False Then
                            udtVchBSAccounts.SaleAcc = True
                        Else
                            udtVchBSAccounts.SaleAcc = False
                        End If
                        If udtBS.SaleAdjustPartyAmt = False And udtBS.SaleSpcPartyHere = False Then
                            udtVchBSAccounts.PartyAcc = True
                        Else
                            udtVchBSAccounts.PartyAcc = False
                        End If
                        ' Empty or non-numeric posting cells are stored as 0 before their values
                        ' are copied into udtVchBSAccounts, which the dialog reads and then writes
                        ' back.
                        If Val(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value = 0
                        If Val(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value = 0
                        udtVchBSAccounts.SalesAccPost = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value
                        udtVchBSAccounts.PartyAccPost = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value
                        frmVchBSAccounts.lblTitle.Text = "Bill Sundry : " & KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName).Value & " ;  Srno : " & (KpGridW2.Grid.CurrentRow.Index + 1)
                        frmVchBSAccounts.ShowDialog(Me) : frmVchBSAccounts.Dispose()
                        ' The dialog's choices are copied back into the row, and
                        ' UpdateBSunRowSetting is called for the party-post column so the row
                        ' reflects the new postings.
                        KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value = udtVchBSAccounts.SalesAccPost
                        KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value = udtVchBSAccounts.PartyAccPost
                        Me.UpdateBSunRowSetting(KpGridW2.Grid.CurrentRow.Index, GrdTag_AccountPartyPost, False, True)
                    End If
                Else
                    ' Same account-posting flow as above, driven by the purchase-side flags of the
                    ' master.
                    If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 And udtBS.PurAdjustInAmt = False And udtBS.PurSpcAccHere = False And udtBS.PurAdjustPartyAmt = False And udtBS.PurSpcPartyHere = False Then
                        If udtBS.PurAdjustInAmt = False And udtBS.PurSpcAccHere = False Then
                            udtVchBSAccounts.SaleAcc = True
                        Else
                            udtVchBSAccounts.SaleAcc = False
                        End If
                        If udtBS.PurAdjustPartyAmt = False And udtBS.PurSpcPartyHere = False Then
                            udtVchBSAccounts.PartyAcc = True
                        Else
                            udtVchBSAccounts.PartyAcc = False
                        End If
                        If Val(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value = 0
                        If Val(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value = 0
                        udtVchBSAccounts.SalesAccPost = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value
                        udtVchBSAccounts.PartyAccPost = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value
                        frmVchBSAccounts.lblTitle.Text = "Bill Sundry : " & KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName).Value & " ;  Srno : " & (KpGridW2.Grid.CurrentRow.Index + 1)
                        frmVchBSAccounts.ShowDialog(Me) : frmVchBSAccounts.Dispose()
                        KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value = udtVchBSAccounts.SalesAccPost
                        KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value = udtVchBSAccounts.PartyAccPost
                        Me.UpdateBSunRowSetting(KpGridW2.Grid.CurrentRow.Index, GrdTag_AccountPartyPost, False, True)
                    End If
                End If

                ' Because And binds tighter than Or, this means (current column is not the next
                ' visible one and is not 85) or the next visible column is above 85. For example,
                ' from column 3 with column 5 visible next, the cursor moves to column 5, or to
                ' the amount column if an override applied.
                If KpGridW2.Grid.CurrentCell.ColumnIndex <> mNextColIndx And KpGridW2.Grid.CurrentCell.ColumnIndex <> 85 Or mNextColIndx > 85 Then
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(mReturnColIndx)
                    GlobalVariables.tmptestEnter_ProcessComplete = True
                Else
                    ' When there is no visible column to the right, the cursor wraps to column 0
                    ' of the next row. On the last row it stays where it is, and the completion
                    ' flag is still set.
                    If KpGridW2.Grid.CurrentRow.Index + 1 < KpGridW2.Grid.RowCount Then KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(0)
                    GlobalVariables.tmptestEnter_ProcessComplete = True
                End If
            End If
        End If
    End Sub

End Class
