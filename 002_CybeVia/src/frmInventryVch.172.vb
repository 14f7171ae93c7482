' Handles key input for the numeric editor (txtNumber) that floats over the voucher item grid. On
' Enter it commits the typed value into the current cell and moves on. The text is first
' normalised, then the current column picks the path. Quantity columns run serial, MRP and
' negative-stock warnings before awaiting an asynchronous grid update. Price, discount, markup,
' list-price and net-price columns format the value, recalculate the row and sometimes write it to
' the tran2 and VchBinItem scratch tables, keyed by FormID. Warnings use the shared frmMsgOk and
' frmMsgYesNo dialogs, which report back through CompInfo.YesNoClick (reset to 0 before each one),
' and the handler ends by hiding txtNumber and moving to the next editable column or row.
Imports System.Math
Imports GALRAZO.frmCommon

Partial Public Class frmInventryVch

#Region "Grid Section Field & Property"

    ''' <summary>
    ''' Runs on KpEnterLevelEvents from the grid wrapper. As an Async Sub it gives control back to
    ''' its caller at the first Await of an unfinished task, so key events can arrive again while an
    ''' update is still pending. The flag tested first and the WaitAsyncEnterResponse assignments
    ''' around each Await are what the code uses to cope with that. Many branches end in Exit Sub,
    ''' so the later parts of the method run only for columns that were not routed away earlier.
    ''' </summary>
    Private Async Sub grdkp_KpEnterLevelEvents(ByVal sender As Object, ByVal eventArgs As KPKeyEventArgs)
        If NewGlobalConstant.WaitAsyncEnterResponse = True Then Exit Sub
        ' Escape is not handled here and passes through with Handled left unset.
        If eventArgs.KeyCode = Keys.Escape Then Exit Sub

        ' For voucher type 9 without sale returns allowed, both the keypad minus and the
        ' main-keyboard minus are swallowed in the Qty column. Neither key then reaches the cell
        ' editor.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And InventryVchtype = 9 And ConfInventoryVij.AllowSaleRetInSalesVch = False Then
            If eventArgs.KeyCode = Keys.Subtract Or eventArgs.KeyCode = Keys.OemMinus Then
                eventArgs.SuppressKeyPress = True
                eventArgs.Handled = True
                ' EnterKey_NotValid is raised together with Handled and SuppressKeyPress when a
                ' key is consumed here. The ListPriceMU popup further down lowers it while its
                ' dialog is open and raises it again afterwards.
                CompInfo.EnterKey_NotValid = True
                Exit Sub
            End If
        End If
        ' For type 2 without purchase returns allowed, only the keypad minus is tested; OemMinus
        ' is not checked in this block.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And InventryVchtype = 2 And ConfInventoryVij.AllowPurcRetInPurVch = False Then
            If eventArgs.KeyCode = Keys.Subtract Then
                eventArgs.SuppressKeyPress = True
                eventArgs.Handled = True
                CompInfo.EnterKey_NotValid = True
                Exit Sub
            End If
        End If
        ' Keypad minus in the Qty column is swallowed whatever the voucher type, so the two
        ' type-specific checks above only add OemMinus blocking for type 9.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
            If eventArgs.KeyCode = Keys.Subtract Then
                eventArgs.SuppressKeyPress = True
                eventArgs.Handled = True
                CompInfo.EnterKey_NotValid = True
                Exit Sub
            End If
        End If

        ' Everything below runs on Enter only; other keys that passed the checks above are left
        ' unhandled.
        If eventArgs.KeyCode = Keys.Enter Then
            ' Item flags for the current row's item. SerialNoWise is read by the serial-quantity
            ' check and SetCritical decides whether the minimum and reorder level warnings run.
            Dim tmpItemMasterInfo = MasterStuctures.LoadItemEnableInfo(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)
            ' Assigned only inside the Qty/MainQty branch; the critical-level projections further
            ' down read it for the Qty column.
            Dim tmpStkBalance As ItemStkBalance
            ' In QC in/out mode the typed value is written straight into the cell with QtyDecimal
            ' places, and none of the validation below runs. The cursor steps from MainQty to
            ' AltQty to SubQty when those columns are visible; otherwise it goes to column 0 of
            ' the row below.
            If QCINOUT_Type = True Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_MainQty And KpGridW1.Grid.Columns(GrdTag_QC_AltQty).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_QC_AltQty)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_AltQty And KpGridW1.Grid.Columns(GrdTag_QC_SubQty).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_QC_SubQty)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                txtNumber.Visible = False
                Exit Sub
            End If
            If eventArgs.KeyCode = Keys.Subtract And InventryVchtype = 9 And ConfInventoryVij.AllowSaleRetInSalesVch = False Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & " Quantity is not Matched with Serial Number Quantity."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            ElseIf eventArgs.KeyCode = Keys.Subtract And InventryVchtype = 2 And ConfInventoryVij.AllowPurcRetInPurVch = False Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & " Quantity is not Matched with Serial Number Quantity."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            ElseIf eventArgs.KeyCode = Keys.Return And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or _
                                                    InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) And _
                                                    Val(txtNumber.TextBox1.Text) <> 1 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Visible = True _
                                                    And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpItemMasterInfo.SerialNoWise = True Then
                ' Reached for Enter on the Qty column of a serial-number-wise item in the listed
                ' voucher types, when the serial column is visible and the typed quantity is
                ' anything but 1. For example, typing 3 shows the mismatch message.
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & " Quantity is not Matched with Serial Number Quantity."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' A YesNoClick of 0 or 27 abandons the commit and returns focus to the grid,
                ' leaving the editor as it was; any other value lets processing continue.
                If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
            ' From here on the key is consumed, so the grid does not also act on the Enter press.
            eventArgs.SuppressKeyPress = True
            eventArgs.Handled = True
            CompInfo.EnterKey_NotValid = True
            ' tmpNxtCol starts as the current column and becomes the first visible column to the
            ' right whose grdTypes entry is 1. After Exit For, i equals tmpNxtCol.
            Dim tmpNxtCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            ' The loop variable i is read again at the end of the method, where the cursor moves
            ' to Cells(i). Its final value therefore decides the landing column.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True And grdTypes(i) = 1 Then
                    tmpNxtCol = i
                    Exit For
                End If
            Next
            ' A value that Val reads as 0 (empty, non-numeric or zero) becomes "0.00". Negatives
            ' are kept only in Qty, MainQty, AltQty and SubQty. For example, -5 typed in Discount1
            ' becomes 0.00, while -5 in Qty stays -5.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Qty And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_MainQty And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_AltQty And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_SubQty And Val(txtNumber.TextBox1.Text) < 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If
            ' Qty and MainQty share one path: stock lookup, MRP and negative-stock warnings, then
            ' the awaited Update_GridAsync, after which the handler exits.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                ' Raised before the stock and MRP checks. Each early exit below lowers it again
                ' before returning, so the next Enter is not held back.
                WaitAsyncEnterResponse = True

                Dim SrNo As String = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value
                SrNo = KpGridW1.Grid.CurrentCell.Value

                ' With the header material centre box shown, stock is looked up for that centre,
                ' its name converted with master type 11; otherwise the row's own MatCentCode is
                ' used. The date comes from the Nepali date box through SetDateString_2_DateDDMM,
                ' and ModVchCode is passed with the item code.
                If txtMatCent.Visible = True Then
                    tmpStkBalance = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, _
                                                        C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), _
                                                        SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), _
                                                        ModVchCode, 0, 0, False, 0)
                Else
                    tmpStkBalance = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, _
                                                    vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, _
                                                    SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), _
                                                    ModVchCode, 0, 0, False, 0)
                End If
                ' tmpFreeQty is the typed quantity plus the free quantity in the row's selling
                ' unit, and tmpStkBal is the balance in that same unit, so the two can be compared
                ' directly. If Unit matches none of the three unit names, both stay 0.
                Dim tmpFreeQty As Double = 0
                Dim tmpStkBal As Double = 0

                ' Example: Unit equals MainUnit, typed 10 and FreeMU 2 give tmpFreeQty 12,
                ' compared against a MainStkBalance of, say, 11.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    tmpFreeQty = CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)
                    tmpStkBal = tmpStkBalance.MainStkBalance
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    tmpFreeQty = CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)
                    tmpStkBal = tmpStkBalance.AltStkBalance
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    tmpFreeQty = CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)
                    tmpStkBal = tmpStkBalance.SubStkBalance
                End If
                ' The MRP-wise check runs only when the configuration enables it and
                ' CheckMRPRowCount returns True. tmpCheckEditMRPPrice_MRPMainQty, tested next, is
                ' one of the fields passed to that call.
                If ConfInventoryVij.MRPWiseDetails = True _
                    And C_MS.CheckMRPRowCount(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, _
                                                 C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), _
                                                 C_MS.MasterMC2BinDefCode(vchData.MatCent), _
                                                 vchData.VchCode, _
                                                 False, _
                                                 tmpCheckEditMRPPrice_MRP, _
                                                 tmpCheckEditMRPPrice_SalePrice1, _
                                                 tmpCheckEditMRPPrice_SalePrice2, _
                                                 tmpCheckEditMRPPrice_SalePrice3, _
                                                 tmpCheckEditMRPPrice_MRPMainQty) = True Then
                    ' Applies to types 9 and 10 with a positive MRPMainQty. It compares the Qty
                    ' cell as it stands, not the text being typed. Example: MRPMainQty 5 with a
                    ' Qty cell of 8 raises the warning; a cell of 5 does not.
                    If ((InventryVchtype = 9 Or InventryVchtype = 10) And tmpCheckEditMRPPrice_MRPMainQty > 0 And (tmpCheckEditMRPPrice_MRPMainQty < 0 Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value > tmpCheckEditMRPPrice_MRPMainQty)) Then
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                        frmMsgYesNo.lblMsg.Text = "MRP wise stock of Item ( " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ) is going negative. Do you want to Continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' For a result of 0 or 27 the editor is repositioned over the current
                        ' cell, using GetCellDisplayRectangle offset by the grid's position, and
                        ' refilled with the cell's existing Qty. The async flag is lowered before
                        ' exiting, so the user can enter the quantity again.
                        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                            CompInfo.YesNoClick = 0
                            txtNumber.TextBox1.Text = ""
                            txtNumber.TextBox1.SelectionStart = 1
                            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                            txtNumber.Visible = True
                            txtNumber.Focus()
                            txtNumber.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                            WaitAsyncEnterResponse = False
                            Exit Sub
                        End If
                    End If
                End If

                ' Negative-stock warning for types 9, 11, 10, 40 and 5 when NegativeStk is 1
                ' (Yes/No dialog); setting 2 is handled by the OK-only block that follows. It
                ' fires when the balance is already negative or tmpFreeQty exceeds tmpStkBal. It
                ' is skipped for "Against Challan" and "Against Order" entries and for items whose
                ' stock is not maintained in both the row data and the item master.
                If (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 10 Or _
                        InventryVchtype = 40 Or InventryVchtype = 5) _
                            And vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance = True _
                            And ConfWarningVij.NegativeStk = 1 _
                            And (tmpStkBalance.StkBalance < 0 Or tmpFreeQty > tmpStkBal) _
                            And txtType2.TextBox1.Text <> "Against Challan" _
                            And txtMode.TextBox1.Text <> "Against Order" _
                            And C_MS.ItemMasterMaintainStk(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) = True Then
                    ' Example: typed 8 with free 1 against a unit balance of 6 gives 9 > 6, so
                    ' this prompt appears.
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        CompInfo.YesNoClick = 0
                        ' Unlike the other retry paths, this one does not clear or reload the
                        ' editor text, so what the user typed stays in the box.
                        txtNumber.TextBox1.SelectionStart = 1
                        txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtNumber.Visible = True
                        txtNumber.Focus()
                        WaitAsyncEnterResponse = False
                        Exit Sub
                    End If
                End If
                ' Same condition for NegativeStk 2, reported with frmMsgOk. A 0 or 27 result puts
                ' the editor back with the cell's Qty and exits.
                If (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 10 Or _
                        InventryVchtype = 40 Or InventryVchtype = 5) _
                            And vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance = True _
                            And ConfWarningVij.NegativeStk = 2 _
                            And (tmpStkBalance.StkBalance < 0 Or tmpFreeQty > tmpStkBal) _
                            And txtType2.TextBox1.Text <> "Against Challan" _
                            And txtMode.TextBox1.Text <> "Against Order" _
                            And C_MS.ItemMasterMaintainStk(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) = True Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        CompInfo.YesNoClick = 0
                        txtNumber.TextBox1.Text = ""
                        txtNumber.TextBox1.SelectionStart = 1
                        txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtNumber.Visible = True
                        txtNumber.Focus()
                        ' The text is cleared and then set to the cell's Qty, so the editor
                        ' reopens showing the quantity already in the cell.
                        txtNumber.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        WaitAsyncEnterResponse = False
                        Exit Sub
                    End If
                End If
                ' Separate check for a negative entry that brings stock exactly to zero; the
                ' editor text is converted implicitly in the arithmetic. Example: StkBalance 5 and
                ' typed -5 sum to 0 and the entry is below 0, so the Yes/No warning shows.
                If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance = True And tmpStkBalance.StkBalance + txtNumber.TextBox1.Text = 0 _
                        And txtNumber.TextBox1.Text < 0 And _
                        C_MS.ItemMasterMaintainStk(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) = True Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        CompInfo.YesNoClick = 0
                        txtNumber.TextBox1.Text = ""
                        txtNumber.TextBox1.SelectionStart = 1
                        txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtNumber.Visible = True
                        txtNumber.Focus()
                        txtNumber.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        WaitAsyncEnterResponse = False
                        Exit Sub
                    End If
                End If
                ' All checks passed. The grid update is awaited and its result becomes the new
                ' WaitAsyncEnterResponse; DoEvents then lets pending UI messages run before the
                ' exit.
                WaitAsyncEnterResponse = Await Update_GridAsync()
                Application.DoEvents()
                Exit Sub
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                WaitAsyncEnterResponse = True
                WaitAsyncEnterResponse = Await Update_TagQtyAsync()
                Application.DoEvents()
                Exit Sub
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                WaitAsyncEnterResponse = True
                WaitAsyncEnterResponse = Await Update_TagQtyAsync()
                Application.DoEvents()
                Exit Sub
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
                ' Minimum-price check on net price entry for types 9, 11, 12, 40, 41, 5, 31 and
                ' 26. MinimumSalePrice 1 asks with Yes/No; setting 2, in the next block, uses
                ' frmMsgOk. TreatPurPriceMSP switches the floor to the item's minimum purchase
                ' price, and both lookups use the voucher date.
                If (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or
                  InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or
                  InventryVchtype = 31 Or InventryVchtype = 26) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And ConfWarningVij.MinimumSalePrice = 1 Then
                    Dim tmpSaleorPurPrice As Double
                    If ConfWarningVij.TreatPurPriceMSP = False Then
                        tmpSaleorPurPrice = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                    Else
                        tmpSaleorPurPrice = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                    End If
                    ' Compares the typed text before it is committed. Example: a floor of 50 with
                    ' 45 typed shows the prompt; a 0 or 27 result leaves the cell uncommitted with
                    ' focus on the grid.
                    If CDbl(txtNumber.TextBox1.Text) < tmpSaleorPurPrice Then
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Minimum Sale Price !"
                        frmMsgYesNo.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & GlobalConstant.KPCurrencyFormat(tmpSaleorPurPrice, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). Would you like to continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                If (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or
                  InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or
                  InventryVchtype = 31 Or InventryVchtype = 26) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And ConfWarningVij.MinimumSalePrice = 2 Then
                    Dim tmpSaleorPurPrice As Double
                    If ConfWarningVij.TreatPurPriceMSP = False Then
                        tmpSaleorPurPrice = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                    Else
                        tmpSaleorPurPrice = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                    End If
                    ' Same floor comparison for setting 2. A 0 or 27 result from the OK dialog
                    ' leaves the edit uncommitted.
                    If CDbl(txtNumber.TextBox1.Text) < tmpSaleorPurPrice Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Minimum Sale Price !"
                        frmMsgOk.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & GlobalConstant.KPCurrencyFormat(tmpSaleorPurPrice, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                ' Commits the price through the awaited Update_TagNetPriceAllUnit with the flag
                ' raised, then exits.
                WaitAsyncEnterResponse = True
                WaitAsyncEnterResponse = Await Update_TagNetPriceAllUnit()
                Exit Sub
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Then

                ' A True result from ValidDiscountMarkup is treated as invalid input. The second
                ' argument is True for discount columns and False for markup columns. The error
                ' exits before the cell is written, so the old value stays.
                If ValidDiscountMarkup(txtNumber.TextBox1.Text, True) = True Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Percentage can't be more than 100%"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
                ' Discounts are stored with ItemDiscountPriceDecimal places rather than the
                ' 2-decimal currency format used for the fall-through columns.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.ItemDiscountPriceDecimal)

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Then

                If ValidDiscountMarkup(txtNumber.TextBox1.Text, False) = True Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Percentage can't be more than 100%"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.ItemDiscountPriceDecimal)

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Then
                ' ConFAU is formatted with AltQtyDecimal and ConFSU with SubUnitDecimal.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            Else
                ' Columns that reach this point are written in currency format with 2 decimals,
                ' including NetAmt and the net-price columns handled later.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            ' Rate, list-price and discount changes recompute the row through Update_GridValues,
            ' anchored on the Qty column; markups go through CalculateMark instead.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RatePerUnit Then
                Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 _
                    Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceSU Then
                Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Then
                CalculateMark(0, False)
            End If
            ' Free quantity is copied into whichever of FreeMU, FreeAU or FreeSU matches FreeUnit.
            ' Those per-unit free columns feed the stock comparison on the quantity path and the
            ' quantities written to VchBinItem.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeQty Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                End If
            End If
            ' Opens the price/discount popup when Enter lands on ListPriceMU, item discount is on
            ' for the voucher series and all five discount columns are hidden. Discounts are then
            ' entered in the popup instead of the grid.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU And eventArgs.KeyCode = Keys.Enter And _
                    VchSer.ItmDiscount = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible = False And _
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible = False And _
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible = False Then
                ' EnterKey_NotValid is lowered while the popup is open and raised again once it
                ' closes.
                CompInfo.EnterKey_NotValid = False
                FrmItemPriceDiscount.tmpItemDiscount = True
                FrmItemPriceDiscount.tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                ' The conversion factors are quantity ratios. The second pair replaces the first,
                ' so the factors passed are relative to MainQty. Example: AltQty 24 and MainQty 2
                ' give tmpAltConFact 12.
                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value

                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                ' Units, list price, discount percentages and structure name are handed over as
                ' they stand in the row cells.
                FrmItemPriceDiscount.tmpUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                FrmItemPriceDiscount.tmpDisPer1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
                FrmItemPriceDiscount.tmpStructureName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value
                ' Places the popup 50 pixels below the current cell's top, offset by the grid's
                ' own top.
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                FrmItemPriceDiscount.ShowDialog(Me)
                ' The chosen discount structure name goes back into the grid and into the tran2
                ' scratch row. Apostrophes are doubled so a name containing one stays a single SQL
                ' string literal.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName

                ' tran2 rows are matched on SrNo equal to the zero-based grid row index and on
                ' this form's FormID. VchBinItem below uses GridSrNo equal to the row index plus
                ' 1.
                tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(CStr(FrmItemPriceDiscount.tmpStructureName), "'", "''") & "'" & _
                "    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & _
                "  and FormID = '" & Me.FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' SettingDiscountAccounts receives the structure name and row index before the
                ' popup is disposed.
                SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridW1.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                CompInfo.EnterKey_NotValid = True
                KpGridW1.Focus()

                ' The Vch_tmp values read from here on are form-level fields that this handler
                ' does not set. The grid is refreshed from them after the popup closes.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = Vch_tmpListPrice
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = GlobalConstant.KPQuantityFormat(Vch_tmpDisPer1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = GlobalConstant.KPQuantityFormat(Vch_tmpDisPer2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = GlobalConstant.KPQuantityFormat(Vch_tmpDisPer3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = GlobalConstant.KPQuantityFormat(Vch_tmpDisPer4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = GlobalConstant.KPQuantityFormat(Vch_tmpDisPer5, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5

                ' With tmpMainListPrice set, the discounted price becomes the net price. NetAmt is
                ' written twice, and the value left is MainQty times Vch_tmpDisEffectPrice.
                If tmpMainListPrice = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' With a positive Qty, prices go to the list-price column of the unit chosen in
                ' PerUnitSelection and are saved to tran2. Example for the main unit: list 100,
                ' effective price 90 and MainQty 3 give NetAmt 270.
                If tmpMainListPrice = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                        ' The SQL computes NetAmt itself as MainQty times the effective price,
                        ' matching the grid value. Discount amounts are written to both the
                        ' DiscountAmount and DisAmt columns.
                        tmpQry_vchdata = "UPDATE tran2 SET ListPriceMU = " & Vch_tmpListPrice & " , AfterDiscount = " & Vch_tmpDisEffectPrice & _
                        ", NetPriceAllUnit = " & Vch_tmpDisEffectPrice & ", NetAmt = MainQty * " & Vch_tmpDisEffectPrice & " ,  ListPriceAllUnit = " & Vch_tmpListPrice & ",Discount1 = " & Vch_tmpDisPer1 & _
                        ",Discount2 = " & Vch_tmpDisPer2 & " ,Discount3 = " & Vch_tmpDisPer3 & _
                        " ,Discount4 = " & Vch_tmpDisPer4 & " ,Discount5 = " & Vch_tmpDisPer5 & "     ,DiscountAmount1 = " & Vch_tmpDisAmt1 & _
                        ",DiscountAmount2 = " & Vch_tmpDisAmt2 & " ,DiscountAmount3 = " & Vch_tmpDisAmt3 & _
                        " ,DiscountAmount4 = " & Vch_tmpDisAmt4 & " ,DiscountAmount5 = " & Vch_tmpDisAmt5 & _
                        " , DisAmt1  = " & Vch_tmpDisAmt1 & ",DisAmt2 = " & Vch_tmpDisAmt2 & " ,DisAmt3 = " & Vch_tmpDisAmt3 & _
                        " ,DisAmt4 = " & Vch_tmpDisAmt4 & " ,DisAmt5 = " & Vch_tmpDisAmt5 & _
                        "    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & _
                        "  and FormID = '" & Me.FormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        ' ListPriceAU is rounded to 2 decimals here, while the main-unit branch
                        ' uses ItemPriceDecimal.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpListPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)

                        End If
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                        ' Unlike the main-unit case, NetAmt and NetPriceAllUnit are sent as the
                        ' values already computed in the grid, converted with CDbl.
                        tmpQry_vchdata = "UPDATE tran2 SET AltQty  = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) & _
                        " , ListPriceAU = " & Vch_tmpListPrice & " , AfterDiscount = " & Vch_tmpDisEffectPrice & ", NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) & ", NetAmt =  " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & _
                        " ,  ListPriceAllUnit = " & Vch_tmpListPrice & ",Discount1 = " & Vch_tmpDisPer1 & _
                        ",Discount2 = " & Vch_tmpDisPer2 & " ,Discount3 = " & Vch_tmpDisPer3 & _
                        " ,Discount4 = " & Vch_tmpDisPer4 & " ,Discount5 = " & Vch_tmpDisPer5 & "     ,DiscountAmount1 = " & Vch_tmpDisAmt1 & _
                        ",DiscountAmount2 = " & Vch_tmpDisAmt2 & " ,DiscountAmount3 = " & Vch_tmpDisAmt3 & _
                        " ,DiscountAmount4 = " & Vch_tmpDisAmt4 & " ,DiscountAmount5 = " & Vch_tmpDisAmt5 & _
                        " , DisAmt1  = " & Vch_tmpDisAmt1 & ",DisAmt2 = " & Vch_tmpDisAmt2 & " ,DisAmt3 = " & Vch_tmpDisAmt3 & _
                        " ,DisAmt4 = " & Vch_tmpDisAmt4 & " ,DisAmt5 = " & Vch_tmpDisAmt5 & _
                        "    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & _
                        "  and FormID = '" & Me.FormID & "'"

                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpListPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                        End If
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                        tmpQry_vchdata = "UPDATE tran2 SET SubQty  = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) & _
                        " , ListPriceSU = " & Vch_tmpListPrice & " , AfterDiscount = " & Vch_tmpDisEffectPrice & ", NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) & ", NetAmt =  " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & _
                        " ,  ListPriceAllUnit = " & Vch_tmpListPrice & ",Discount1 = " & Vch_tmpDisPer1 & _
                        ",Discount2 = " & Vch_tmpDisPer2 & " ,Discount3 = " & Vch_tmpDisPer3 & _
                        " ,Discount4 = " & Vch_tmpDisPer4 & " ,Discount5 = " & Vch_tmpDisPer5 & "     ,DiscountAmount1 = " & Vch_tmpDisAmt1 & _
                        ",DiscountAmount2 = " & Vch_tmpDisAmt2 & " ,DiscountAmount3 = " & Vch_tmpDisAmt3 & _
                        " ,DiscountAmount4 = " & Vch_tmpDisAmt4 & " ,DiscountAmount5 = " & Vch_tmpDisAmt5 & _
                        " , DisAmt1  = " & Vch_tmpDisAmt1 & ",DisAmt2 = " & Vch_tmpDisAmt2 & " ,DisAmt3 = " & Vch_tmpDisAmt3 & _
                        " ,DisAmt4 = " & Vch_tmpDisAmt4 & " ,DisAmt5 = " & Vch_tmpDisAmt5 & _
                        "    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & _
                        "  and FormID = '" & Me.FormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    End If
                End If

                ' Per-unit net prices are derived again from NetAmt for each quantity that is
                ' positive; a zero or negative quantity leaves that column as it was. NetPriceMU
                ' is computed from Qty and then from MainQty, so MainQty wins when positive.
                ' Example: NetAmt 108, MainQty 2 and AltQty 24 give 54 and 4.5.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / _
                     KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If

                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / _
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / _
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                ' Saves the three net prices to tran2; the WHERE clause leaves rows with MainQty 0
                ' untouched.
                tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value) & " , NetPriceAU = " & _
                                    CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value) & _
                                    "  where SrNo = " & KpGridW1.Grid.CurrentRow.Index & " and MainQty <> 0 " & _
                                    " and FormID = '" & Me.FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ' GridItemCalculation then recomputes the row from the updated cells.
                GridItemCalculation(KpGridW1.Grid.CurrentRow.Index)
            End If

            ' A main-unit net price typed directly also becomes the main list price, rounded to
            ' ItemPriceDecimal.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceMU And eventArgs.KeyCode = Keys.Enter Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.CurrentCell.Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Alt-unit net price entry. The value also becomes the alt list price, a zero list
            ' price for the row's Unit is filled from NetPriceAllUnit, and the main list price is
            ' then rebuilt from the alt figures.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAU And eventArgs.KeyCode = Keys.Enter Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.CurrentCell.Value, 2)

                ' Each unit's list price is filled only when it is 0, so a price already present
                ' is kept.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value _
                    And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = _
                        GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value _
                    And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = _
                        GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value _
                   And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = _
                        GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                ' ListPriceMU is AltQty times ListPriceAU divided by MainQty; both branches use
                ' the same formula. Example: AltQty 24, ListPriceAU 5 and MainQty 2 give 60.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & _
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * _
                         KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                ' With the list prices settled, discounts are recalculated. ListPriceAllUnit and
                ' AfterDiscount are then copied from the net price and the main list price,
                ' GridCellEditCalculate runs on SubQty, and UpdateRowSetting is called for the
                ' row.
                CalculateDis(0, False)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                GridCellEditCalculate(GrdTag_SubQty, 0, False)

                UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, 0, 0)
            End If

            ' Sub-unit net price entry. The main or alt list price is rebuilt from tmpSubQty times
            ' tmpSubPrice, form-level values this handler reads but does not set.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceSU And eventArgs.KeyCode = Keys.Enter Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value _
                    And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = _
                        GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value _
                    And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = _
                        GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value _
                   And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = _
                        GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                ' With the per-unit selection on the main unit, the total tmpSubQty times
                ' tmpSubPrice is spread over MainQty; the second assignment replaces the Qty-based
                ' one. Example: 36 times 2 is 72, and 72 over MainQty 3 gives 24.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value =
                        GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value =
                        GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                    ' When ConFTypeAU reads AltUnit/MainUnit, ListPriceAU is ListPriceMU divided
                    ' by ConFAU. Example: 24 divided by 12 gives 2.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                    End If
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value =
                        GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
                End If

                CalculateDis(0, False)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                GridCellEditCalculate(GrdTag_SubQty, 0, False)
                UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, 0, 0)
            End If
            ' AltQty path: SubQty is derived from the conversion label ConFTypeSU. The label is
            ' matched against "SubUnit/MainUnit", "AltUnit/SubUnit" and "MainUnit/SubUnit" strings
            ' built from the row's unit names.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                ' Example: the SubUnit/MainUnit label with ConFSU 12 and MainQty 3 gives SubQty
                ' 36. AltUnit/SubUnit divides AltQty by ConFSU, MainUnit/SubUnit divides MainQty
                ' by ConFSU, and any other label multiplies AltQty by ConFSU. Results use
                ' AltQtyDecimal.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), ConfInventoryVij.AltQtyDecimal)
                End If
                ' NetAmt is first the net price times Qty. When ListPriceAU is positive and
                ' ConFTypeAU names the alt and main units in either order, the net price is reset
                ' to ListPriceAU times AltQty divided by Qty. Example: 5 times 24 divided by 2
                ' gives 60.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & _
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = _
                        GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & _
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = _
                        GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                ' The list price of the row's Unit is then brought in line with the net price.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)

                End If
                ' A positive tmpSubPrice replaces NetAmt with tmpSubQty times tmpSubPrice and
                ' spreads that total over MainQty; the Qty-based line is overwritten.
                If tmpSubPrice > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(tmpSubQty * tmpSubPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value =
                        GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value =
                        GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                ' NetAmt is recomputed from the final net price and Qty, so it follows whichever
                ' price the steps above left in place.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * _
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                If tmpSubPrice > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value =
                        GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value =
                        GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                GridCellEditCalculate(GrdTag_SubQty, 0, False)
                UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
            End If

            ' SubQty path: NetAmt is tmpSubQty times tmpSubPrice. The net price is SubQty times
            ' ListPriceSU divided by MainQty, the second assignment replacing the Qty-based one.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(tmpSubQty * tmpSubPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value =
                        GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value =
                        GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * _
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), ConfInventoryVij.ItemPriceDecimal)
            End If

            ' NetAmt entry: GrdAutuCalculateQty runs for the row first, then the awaited
            ' Update_TagNetAmtAsync with the flag raised. The editor is then hidden and the
            ' handler exits.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
                GrdAutuCalculateQty(KpGridW1.Grid.CurrentRow.Index)
                CompInfo.EnterKey_NotValid = True
                WaitAsyncEnterResponse = True
                WaitAsyncEnterResponse = Await Update_TagNetAmtAsync()
                txtNumber.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If

            ' Columns not routed elsewhere get GridCellEditCalculate with their own column index.
            ' Qty, NetAmt, NetPriceAllUnit, the discounts and the markups are left out, since the
            ' code above makes their own calls.
            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
                    And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 _
                    And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 _
                    And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 _
                    And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 _
                    And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 _
                    And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 _
                        Then
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex, 0, False)
            End If
            ' For types 26, 12, 31, 27 and 13, the VchBinItem row for this grid line is deleted
            ' and inserted again with the current quantities, so repeated entries do not stack up
            ' duplicate rows.
            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                Dim tmpItemMaterialCenter = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0))
                Dim tmpItemMaterialCenter2 = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0))
                If InventryVchtype = 26 Or InventryVchtype = 12 Or InventryVchtype = 31 Or _
                InventryVchtype = 27 Or InventryVchtype = 13 Then
                    ' GridSrNo is the row index plus 1. Deleting first keeps this path to one row
                    ' per FormID and line.
                    C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
                    ' VALUES is positional and must follow the table's column order. The order is:
                    ' FormID, line, 1, item, material centre, that centre's default bin, then
                    ' either the same bin (txtMatCent2 hidden) or the bin from vchData.Party, then
                    ' quantity plus free quantity for main, alt and sub units, NetAmt three times,
                    ' and 0, 0. Example: MainQty 10 with FreeMU 2 stores 12.
                    If txtMatCent2.Visible = False Then
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    Else
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    End If


                ElseIf ConfInventoryVij.EnableBin = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And (tmpItemMaterialCenter.EnableBin = True Or tmpItemMaterialCenter2.EnableBin = True) Then
                    ' The bin dialog label names both material centres for types 5 and 31 and one
                    ' centre otherwise.
                    If InventryVchtype = 5 Or InventryVchtype = 31 Then
                        frmVchBinInfo.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Source Material Centre : " & txtMatCent.TextBox1.Text & " ; Target Material Centre : " & txtMatCent2.TextBox1.Text
                    Else
                        frmVchBinInfo.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Material Centre : " & txtMatCent.TextBox1.Text
                    End If
                    ' The quantity summary shows only the units that differ. Example: main unit
                    ' Box with alt and sub unit Pcs shows "Main Qty : 2 Box (24 Pcs)".
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & _
                      KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & _
                      KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")"
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & _
                      KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & _
                      KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")" & " (" & GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfInventoryVij.SubUnitDecimal) & " " & _
                      KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & ") "
                    End If
                    ' SubFormValid is cleared before the dialog opens. If it is still False
                    ' afterwards, the handler exits after disposal without moving the cursor.
                    CompInfo.SubFormValid = False
                    frmVchBinInfo.Vchtype = vchData.VchType
                    frmVchBinInfo.Vchcode = vchData.VchCode
                    frmVchBinInfo.Dated = vchData.VchDate
                    ' ZeroMainQty is set only when MainQty is 0 and is not cleared by this code.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0 Then frmVchBinInfo.ZeroMainQty = True
                    frmVchBinInfo.VchBinType = True
                    frmVchBinInfo.MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    frmVchBinInfo.AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    frmVchBinInfo.SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    frmVchBinInfo.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmVchBinInfo.AltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmVchBinInfo.SubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmVchBinInfo.MainAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                    frmVchBinInfo.tmpAltContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                    frmVchBinInfo.tmpSubContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                    frmVchBinInfo.tmpConFAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                    frmVchBinInfo.tmpConFSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value
                    frmVchBinInfo.GridSrNo = KpGridW1.Grid.CurrentRow.Index + 1
                    frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                    frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                    ' For types 8 and 6 the two material centres are swapped: MCCode comes from
                    ' txtMatCent2 and TargetMCCode from txtMatCent.
                    If InventryVchtype = 8 Or InventryVchtype = 6 Then
                        frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                        frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                    Else
                        frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                        frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)

                    End If
                    frmVchBinInfo.ItemMasterCode = vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode
                    frmVchBinInfo.FormID = FormID
                    frmVchBinInfo.ShowDialog(Me)
                    ' When the row had no main quantity, the quantities reported back by the
                    ' dialog fill Qty, MainQty, AltQty and SubQty.
                    If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.AltQty, ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If
                    frmVchBinInfo.Dispose()
                    ' Save is enabled after the dialog closes, whatever its outcome.
                    cmdSave.Enabled = True
                    If CompInfo.SubFormValid = False Then
                        Exit Sub
                    End If
                ElseIf (ConfInventoryVij.EnableBin = False Or tmpItemMaterialCenter.EnableBin = False) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then

                    ' Without bins, the row is written to VchBinItem directly with default bins,
                    ' in the same positional layout as above.
                    C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
                    If txtMatCent2.Visible = False Then
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    Else
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    End If

                End If
            End If

            ' Critical levels are checked only for items flagged SetCritical. Types 8, 5 and 6
            ' look them up against the party; other types use the voucher material centre.
            If tmpItemMasterInfo.SetCritical = True Then
                Dim tmpItmCriticalInfo = If(InventryVchtype = 8 Or InventryVchtype = 5 Or InventryVchtype = 6, _
                    C_MS.Get_CriticalLevel(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, vchData.Party), _
                    C_MS.Get_CriticalLevel(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, vchData.MatCent))
                ' Projected stock is StkBalance minus the typed quantity plus FreeMU. Example:
                ' balance 50, typed 45 and FreeMU 2 give 7, below a MinQty of 10, so the prompt
                ' shows. A MinQty of 0 turns the check off.
                If ConfWarningVij.MinimumLevel = 1 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
                                            And tmpStkBalance.StkBalance - txtNumber.TextBox1.Text + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < tmpItmCriticalInfo.MinQty _
                                            And tmpItmCriticalInfo.MinQty > 0 Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Minimum Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' Here only a result of 0 sends the user back to enter the quantity again; 27
                    ' lets processing continue.
                    If CompInfo.YesNoClick = 0 Then
                        KpGridW1.Focus()
                        txtNumber.TextBox1.Text = ""
                        txtNumber.TextBox1.SelectionStart = 1
                        txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtNumber.Visible = True
                        txtNumber.Focus()
                        txtNumber.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If
                ElseIf ConfWarningVij.MinimumLevel = 2 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
                        And tmpStkBalance.StkBalance - txtNumber.TextBox1.Text + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < tmpItmCriticalInfo.MinQty _
                        And tmpItmCriticalInfo.MinQty > 0 Then
                    ' MinimumLevel 2 shows the same Yes/No prompt as setting 1.
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Minimum Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 0 Then
                        KpGridW1.Focus()
                        txtNumber.TextBox1.Text = ""
                        txtNumber.TextBox1.SelectionStart = 1
                        txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtNumber.Visible = True
                        txtNumber.Focus()
                        txtNumber.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If
                End If

                ' The reorder check uses the same projection against ReOrdQty. Example: a
                ' projected 7 against ReOrdQty 20 warns.
                If ConfWarningVij.ReorderLevel = 1 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
                        And tmpStkBalance.StkBalance - txtNumber.TextBox1.Text + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < tmpItmCriticalInfo.ReOrdQty _
                        And tmpItmCriticalInfo.ReOrdQty > 0 Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Reorder Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 0 Then
                        KpGridW1.Focus()
                        txtNumber.TextBox1.Text = ""
                        txtNumber.TextBox1.SelectionStart = 1
                        txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtNumber.Visible = True
                        txtNumber.Focus()
                        txtNumber.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If
                ElseIf ConfWarningVij.ReorderLevel = 2 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
                    And tmpStkBalance.StkBalance - txtNumber.TextBox1.Text + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < tmpItmCriticalInfo.ReOrdQty And tmpItmCriticalInfo.ReOrdQty > 0 Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Reorder Level"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 0 Then
                        KpGridW1.Focus()
                        txtNumber.TextBox1.Text = ""
                        txtNumber.TextBox1.SelectionStart = 1
                        txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtNumber.Visible = True
                        txtNumber.Focus()
                        txtNumber.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If
                End If
            End If

            ' Zero validation applies when the voucher series enables it. A zero field resets its
            ' cell, shows a message and exits without moving the cursor.
            If VchSer.ConfigZeroValidation = True Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                    If VchSer.udtConfigZeroValid.ZeroItemMainQty = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                        ' A zero Qty also clears MainQty.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Qty Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
                    If VchSer.udtConfigZeroValid.ZeroItemMainPrice = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = "0.00"
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Price Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
                    If VchSer.udtConfigZeroValid.ZeroItemMainAmount = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(0, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Amount Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Second minimum-price check, this time on the committed NetPriceAllUnit cell rather
            ' than the typed text. A 0 or 27 result puts focus back on the editor and exits.
            If (InventryVchtype = 9 Or InventryVchtype = 12 Or InventryVchtype = 40 Or _
                   InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 26) And _
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And ConfWarningVij.MinimumSalePrice = 1 Then
                Dim tmpSaleorPurPrice As Double = 0
                If ConfWarningVij.TreatPurPriceMSP = False Then
                    tmpSaleorPurPrice = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                Else
                    tmpSaleorPurPrice = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value < tmpSaleorPurPrice Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Minimum Sale Price !"
                    frmMsgYesNo.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & GlobalConstant.KPCurrencyFormat(tmpSaleorPurPrice, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). Would you like to continue ?"
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                        txtNumber.Focus()
                        Exit Sub
                    Else
                        KpGridW1.Focus()
                    End If
                End If
            End If

            If (InventryVchtype = 9 Or InventryVchtype = 12 Or InventryVchtype = 40 Or _
                    InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 26) And _
                     KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And ConfWarningVij.MinimumSalePrice = 2 Then
                ' For setting 2 the same comparison is made and reported with the OK-only dialog.
                Dim tmpSaleorPurPrice As Double = 0
                If ConfWarningVij.TreatPurPriceMSP = False Then
                    tmpSaleorPurPrice = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                Else
                    tmpSaleorPurPrice = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value < tmpSaleorPurPrice Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Minimum Sale Price !"
                    frmMsgOk.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & GlobalConstant.KPCurrencyFormat(tmpSaleorPurPrice, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). Would you like to continue ?"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                        txtNumber.Focus()
                        Exit Sub
                    Else
                        KpGridW1.Focus()
                    End If
                End If
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Then
                ' Discount and markup recalculation runs only when the committed cell and the
                ' typed text differ as numbers. For example, a cell of 10.00 and text of 10 are
                ' equal, so the recalculation is skipped.
                If Not CDbl(KpGridW1.Grid.CurrentCell.Value) = CDbl(txtNumber.TextBox1.Text) Then

                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or _
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or _
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or _
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or _
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Then
                        CalculateDis(0, False)
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or _
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or _
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or _
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or _
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Then
                        CalculateMark(0, False)
                    End If
                End If
            End If

            ' Navigation. When the series skips item quantity or the current column's grdTypes
            ' entry is 2, CheckSkipPopForm runs for the next column, unless that column index is
            ' 78.
            If VchSer.SkipItmQty = True Or grdTypes(KpGridW1.Grid.CurrentCell.ColumnIndex) = 2 Then
                eventArgs.Handled = True
                If Not tmpNxtCol = 78 Then CheckSkipPopForm(tmpNxtCol)
                txtNumber.Visible = False
                ' VB And binds tighter than Or, so this reads: (not at tmpNxtCol and not at 85) or
                ' tmpNxtCol above 85. True moves right to Cells(i); false moves to column 0 of the
                ' row below. When no later column qualified and the current column is 85 or less,
                ' tmpNxtCol equals the current column, so the row below is chosen.
                If Not KpGridW1.Grid.CurrentCell.ColumnIndex = tmpNxtCol And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Or tmpNxtCol > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                Exit Sub
            Else
                ' Outside skip mode, UpdateRowSetting runs for the committed column, except for
                ' Qty and NetPriceAllUnit.
                If Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
                    UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
                End If
                ' Column 0 only refocuses the grid; other columns use the same move rule as the
                ' skip branch.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                    KpGridW1.Focus()
                ElseIf Not KpGridW1.Grid.CurrentCell.ColumnIndex = tmpNxtCol And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Or tmpNxtCol > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            ' The editor is hidden and focus returns to the grid.
            txtNumber.Visible = False
            KpGridW1.Focus()
        End If
    End Sub

#End Region


End Class
