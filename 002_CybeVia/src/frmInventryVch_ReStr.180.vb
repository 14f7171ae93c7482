' Handles keys in the item grid of an inventory voucher form: minus keys are swallowed in the Qty
' column, and Enter commits the number in the floating txtNumber editor to the current cell. On
' Enter the value passes column by column through stock, MRP, serial, minimum-price and zero
' checks. It then drives recalculation of the row's linked quantity, price and amount cells, and
' mirrors changes into the tran2 and VchBinItem work tables keyed by FormID. Dialog answers come
' back through the shared YesNoClick field, WaitAsyncEnterResponse blocks keys while awaited
' updates run, and the method ends by moving to the next editable cell.
Imports GALRAZO

Partial Public Class frmInventryVch_ReStr
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Async Sub, so it hands control back to whoever raised the key event at its first Await;
  ''' e.Handled and e.SuppressKeyPress are therefore set before any Await. State shared with the
  ''' rest of the form flows through fields: EnterKey_NotValid, YesNoClick, WaitAsyncEnterResponse,
  ''' the Vch_tmp price and discount values, and tmpSubQty/tmpSubPrice. The current cell and row are
  ''' re-read from KpGridW1.Grid at each step, so anything that moves CurrentCell changes which row
  ''' the following steps work on.
  ''' </summary>
  Private Async Sub KpGridW1_KpKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    ' While an awaited row update is running this field is True, so any key, including a second
    ' Enter, is dropped instead of starting a second update on the same row. Each awaited call
    ' below assigns its own return value to the field, so keys stay blocked until that call hands
    ' back False.
    If WaitAsyncEnterResponse = True Then Exit Sub
    ' Escape returns before any flag is set, leaving e unchanged.
    If e.KeyCode = Windows.Forms.Keys.Escape Then Exit Sub

    ' Minus-key guard for the Qty column. The third branch matches every Qty cell the first two
    ' did not, so a minus key in Qty is swallowed for every voucher type. For example, a
    ' SaleReturn with AllowSaleRetInSalesVch set to True skips the first branch and is caught by
    ' the third. The first two branches only decide which of three identical blocks runs.
    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And InventryVchtype = VchType.SaleReturn And ConfInventoryVij.AllowSaleRetInSalesVch = False Then
      ' Subtract is the numeric keypad minus and OemMinus the main keyboard one, so both ways of
      ' typing a sign are blocked. SuppressKeyPress asks that no KeyPress follow this KeyDown, and
      ' EnterKey_NotValid is raised as it is on the Enter path below.
      If e.KeyCode = Windows.Forms.Keys.Subtract Or e.KeyCode = Windows.Forms.Keys.OemMinus Then
        e.SuppressKeyPress = True
        e.Handled = True
        EnterKey_NotValid = True
        Exit Sub
      End If
    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And InventryVchtype = VchType.Purchase And ConfInventoryVij.AllowPurcRetInPurVch = False Then
      If e.KeyCode = Windows.Forms.Keys.Subtract Or e.KeyCode = Windows.Forms.Keys.OemMinus Then
        e.SuppressKeyPress = True
        e.Handled = True
        EnterKey_NotValid = True
        Exit Sub
      End If
    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
      If e.KeyCode = Windows.Forms.Keys.Subtract Or e.KeyCode = Windows.Forms.Keys.OemMinus Then
        e.SuppressKeyPress = True
        e.Handled = True
        EnterKey_NotValid = True
        Exit Sub
      End If
    End If

    ' Everything from here to the end runs only for Enter; other keys fall through with e
    ' untouched, so ordinary typing in the editor continues.
    If e.KeyCode = Windows.Forms.Keys.Enter Then
      Dim tmpItemEnableTable1 As MasterStuctures.udtMasterItem
      ' The item master is loaded once for the current row because two later steps read it: the
      ' serial-number test uses SerialNoWise, and the minimum and reorder level checks near the
      ' end use SetCritical. Grid row i corresponds to vchData.GridInfo(i), which is how the item
      ' code is found.
      tmpItemEnableTable1 = MasterStuctures.LoadItemMaster(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)
      ' Serial-number guard for the Qty column, active only when the SerialNoWiseDetails setting
      ' is on.
      If ConfInventoryVij.SerialNoWiseDetails = True Then
        ' Blocks a Qty entry other than 1 for a serial-wise item when the row's ItemSrno cell is
        ' visible and the voucher is one of the listed types. For example, typing 3 for such an
        ' item in a SaleReturn shows the mismatch message, while typing 1 passes. Val reads editor
        ' text with no leading digits as 0, which also triggers the message.
        If e.KeyCode = Windows.Forms.Keys.Enter And (InventryVchtype = VchType.SaleReturn Or InventryVchtype = VchType.SaleChallanReturn _
             Or InventryVchtype = VchType.SaleChallanCancelReturn Or InventryVchtype = VchType.SalOrderCancelReturn _
             Or InventryVchtype = VchType.JobOrderCancelReturn Or InventryVchtype = VchType.StockTransfer _
             Or InventryVchtype = VchType.PurchaseChallanReturn Or InventryVchtype = VchType.JobReceieved _
             Or InventryVchtype = VchType.RateDifference) And Not Val(txtNumber.TextBox1.Text) = 1 _
               And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Visible = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
               And tmpItemEnableTable1.SerialNoWise = True Then
          ' YesNoClick is zeroed before the dialog so a value left by an earlier dialog is not
          ' taken as this answer. The method stops on 0 or 27 and carries on for any other value
          ' the dialog leaves behind.
          YesNoClick = 0
          frmMsgOk.MsgImg.Image = My.Resources.AutoNo
          frmMsgOk.lblTitle.Text = "Invalid Data !"
          frmMsgOk.lblMsg.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & " Quantity is not Matched with Serial Number Quantity."
          frmMsgOk.ShowDialog(Me)
          ' Disposing the default-instance dialog after use makes the next reference to frmMsgOk
          ' build a new form, so the image and texts set here do not carry over to the next
          ' message.
          frmMsgOk.Dispose()
          If YesNoClick = 27 Or YesNoClick = 0 Then
            KpGridW1.Focus()
            Exit Sub
          End If
        End If
      End If

      If e.KeyCode = Windows.Forms.Keys.Subtract And InventryVchtype = VchType.SaleReturn And ConfInventoryVij.AllowSaleRetInSalesVch = False Then
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & " Quantity is not Matched with Serial Number Quantity."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        If YesNoClick = 27 Or YesNoClick = 0 Then
          KpGridW1.Focus()
          Exit Sub
        End If
      ElseIf e.KeyCode = Windows.Forms.Keys.Subtract And InventryVchtype = VchType.Purchase And ConfInventoryVij.AllowPurcRetInPurVch = False Then
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & " Quantity is not Matched with Serial Number Quantity."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        If YesNoClick = 27 Or YesNoClick = 0 Then
          KpGridW1.Focus()
          Exit Sub
        End If
      End If

      ' From here the Enter key is consumed, so the grid does not move the current cell on its
      ' own. This method picks the next cell itself at the end, after validation and
      ' recalculation.
      e.SuppressKeyPress = True
      e.Handled = True
      EnterKey_NotValid = True

      ' tmpStockBal is declared here rather than inside the quantity branch because the minimum
      ' and reorder level checks further down also read its StkBalance.
      Dim tmpStockBal As MasterService.udtStkBalance
      Dim tmpNextColumn As Integer
      Dim tmpcolumnIndex As Integer
      ' Finds the navigation target: the first column to the right of the current one that is
      ' visible in this row and whose grdTypes entry is 1. Example: on column 5, with column 6
      ' hidden and column 7 visible and of type 1, tmpNextColumn becomes 7. If no such column
      ' exists it stays equal to the current column, which the navigation rule at the end turns
      ' into a move to the next row's first cell (unless the index is above 85).
      tmpNextColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
      For tmpcolumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpcolumnIndex).Visible = True _
           And grdTypes(tmpcolumnIndex) = 1 Then
          tmpNextColumn = tmpcolumnIndex
          Exit For
        End If
      Next

      ' Editor text that Val reads as 0, including text with no leading digits, is replaced by
      ' "0.00" so the CDbl conversions below receive a number.
      If Val(txtNumber.TextBox1.Text) = 0 Then
        txtNumber.TextBox1.Text = "0.00"
      End If
      ' Negative values are kept only in the four quantity columns; in any other column, such as a
      ' price or discount, a typed -5 becomes 0.00 before it is used.
      If KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Qty And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_MainQty _
      And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_AltQty And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_SubQty _
      And Val(txtNumber.TextBox1.Text) < 0 Then
        txtNumber.TextBox1.Text = "0.00"
      End If


      ' Qty and MainQty: the stock checks run against the item's balance, and the update is then
      ' handed to Update_GridAsync. Every path out of this branch ends the method, so the bin,
      ' minimum-level, zero-value and navigation steps further down do not run for these two
      ' columns.
      If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then

        ' Raised before the stock lookups and dialogs so that keys arriving meanwhile are dropped
        ' by the guard at the top. Each early exit in this branch sets it back to False before
        ' leaving; any new exit added here must do the same, or the grid stops responding to keys.
        WaitAsyncEnterResponse = True
        Dim RowItemName As String = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value)
        RowItemName = CStr(KpGridW1.Grid.CurrentCell.Value)

        ' Stock balance for the row's item as of the voucher date, with txtDateNepali converted by
        ' SetDateString_2_DateDDMM. When the header material-centre box is shown, the centre is
        ' looked up from its text; otherwise the row's own MatCentCode is used. ModVchCode is
        ' passed to the same query.
        If txtMatCent.Visible = True Then
          tmpStockBal = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), GlobalConstant.SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), ModVchCode, 0, 0, False, 0)
        Else
          tmpStockBal = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, GlobalConstant.SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), ModVchCode, 0, 0, False, 0)
        End If

        Dim NewEntryBalance As Double
        Dim tmpStkBalance As Double

        ' Picks the balance in the unit the row is entered in, and adds the row's free quantity in
        ' that same unit to the typed number. Example: with Unit equal to AltUnit, 10 typed and
        ' FreeAU 2, NewEntryBalance is 12 and is compared with AltStkBalance. If Unit matches none
        ' of the three unit cells, both values stay 0.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
          NewEntryBalance = CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)
          tmpStkBalance = tmpStockBal.MainStkBalance
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
          NewEntryBalance = CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)
          tmpStkBalance = tmpStockBal.AltStkBalance
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
          NewEntryBalance = CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)
          tmpStkBalance = tmpStockBal.SubStkBalance


        End If


        ' The MRP-wise test runs only when MRPWiseDetails is on and CheckMRPRowCount returns True
        ' for the item, the header material centre and the voucher centre's default bin. The
        ' nested test then reads tmpCheckEditMRPPrice_MRPMainQty, one of the fields handed to that
        ' call.
        If ConfInventoryVij.MRPWiseDetails = True _
          And C_MS.CheckMRPRowCount(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), _
                                     C_MS.MasterMC2BinDefCode(vchData.MatCent), vchData.VchCode, _
                                     False, tmpCheckEditMRPPrice_MRP, tmpCheckEditMRPPrice_SalePrice1, _
                                     tmpCheckEditMRPPrice_SalePrice2, tmpCheckEditMRPPrice_SalePrice3, tmpCheckEditMRPPrice_MRPMainQty) = True Then

          ' The warning shows when tmpCheckEditMRPPrice_MRPMainQty is already below zero, or when
          ' it is positive and the row's Qty cell exceeds it, for
          ' example 8 at this MRP against a Qty of 10. It reads the Qty cell, not the text being
          ' typed.
          If (InventryVchtype = VchType.SaleReturn Or InventryVchtype = VchType.RateDifference) And ( _
            (tmpCheckEditMRPPrice_MRPMainQty < 0) Or ((tmpCheckEditMRPPrice_MRPMainQty > 0) _
               And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value > tmpCheckEditMRPPrice_MRPMainQty)) Then
            ' On refusal the editor is reopened over the same cell. GetCellDisplayRectangle is
            ' relative to the grid, so the grid's Left and Top are added to place txtNumber in the
            ' grid container's coordinates.
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "MRP wise stock of Item ( " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ) is going negative. Do you want to Continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
              YesNoClick = 0
              ' The editor is cleared and then refilled with the Qty cell's committed value, so
              ' the typed number is discarded and the earlier quantity is shown for re-entry.
              txtNumber.TextBox1.Text = ""
              txtNumber.TextBox1.SelectionStart = 1
              txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
              txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
              txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
              txtNumber.Visible = True
              txtNumber.Focus()
              txtNumber.TextBox1.Text = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
              WaitAsyncEnterResponse = False
              Exit Sub
            End If
          End If
        End If


        ' Negative-stock warning with a Yes/No choice (NegativeStk = 1). It fires when the balance
        ' is already below zero or when entry plus free quantity exceeds the unit balance; for
        ' example, a main-unit balance of 8 with 10 typed gives 10 > 8. Rows entered against a
        ' challan or an order are exempt, and the item must maintain stock both in the grid data
        ' and in the item master.
        If (InventryVchtype = VchType.SaleReturn Or InventryVchtype = VchType.SaleChallanReturn _
            Or InventryVchtype = VchType.RateDifference Or InventryVchtype = VchType.SalOrderCancelReturn _
            Or InventryVchtype = VchType.StockTransfer) _
            And vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance = True _
            And ConfWarningVij.NegativeStk = 1 And (tmpStockBal.StkBalance < 0 Or NewEntryBalance > tmpStkBalance) _
            And txtType2.TextBox1.Text <> "Against Challan" And txtMode.TextBox1.Text <> "Against Order" _
            And C_MS.ItemMasterMaintainStk(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) = True Then
          YesNoClick = 0
          frmMsgYesNo.tmpfocusNo = True
          frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
          frmMsgYesNo.lblTitle.Text = "Invalid Data !"
          frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. Would you like to continue ?"
          frmMsgYesNo.ShowDialog(Me)
          frmMsgYesNo.Dispose()
          ' The row is painted red after the dialog whatever the answer, so a user who chooses to
          ' continue still sees the row marked.
          Call NegativeStockGrid_Red(KpGridW1.Grid.CurrentCell.RowIndex)
          If YesNoClick = 0 Or YesNoClick = 27 Then
            YesNoClick = 0
            ' Unlike the MRP refusal, the typed text is left in the editor so the user can correct
            ' it in place.
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            WaitAsyncEnterResponse = False
            Exit Sub
          End If
        ElseIf (InventryVchtype = VchType.SaleReturn Or InventryVchtype = VchType.SaleChallanReturn _
            Or InventryVchtype = VchType.RateDifference Or InventryVchtype = VchType.SalOrderCancelReturn _
            Or InventryVchtype = VchType.StockTransfer) And vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance = True _
                  And ConfWarningVij.NegativeStk = 2 And (tmpStockBal.StkBalance < 0 Or NewEntryBalance > tmpStkBalance) _
                  And txtType2.TextBox1.Text <> "Against Challan" And txtMode.TextBox1.Text <> "Against Order" _
                  And C_MS.ItemMasterMaintainStk(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) = True Then
          ' NegativeStk = 2 applies the same test through an OK-only message and does not paint
          ' the row red.
          YesNoClick = 0
          frmMsgOk.MsgImg.Image = My.Resources.AutoNo
          frmMsgOk.lblTitle.Text = "Invalid Data !"
          frmMsgOk.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. "
          frmMsgOk.ShowDialog(Me)
          frmMsgOk.Dispose()
          If YesNoClick = 0 Or YesNoClick = 27 Then
            YesNoClick = 0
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

        ' Catches a negative entry that brings the balance to zero or below, for example a balance
        ' of 5 and -5 or -7 typed. Unlike the checks above, it applies to every voucher type and ignores
        ' NegativeStk.
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance = True _
          And (tmpStockBal.StkBalance + CDbl(txtNumber.TextBox1.Text) <= 0 And CDbl(txtNumber.TextBox1.Text) < 0) _
         And C_MS.ItemMasterMaintainStk(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) = True Then
          ' This test uses the overall StkBalance and the raw typed number, not the unit balance
          ' and free quantity used by the checks above.
          YesNoClick = 0
          frmMsgYesNo.tmpfocusNo = True
          frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
          frmMsgYesNo.lblTitle.Text = "Invalid Data !"
          frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. Would you like to continue ?"
          frmMsgYesNo.ShowDialog(Me)
          frmMsgYesNo.Dispose()
          If YesNoClick = 0 Or YesNoClick = 27 Then
            YesNoClick = 0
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

        ' All checks passed, so Update_GridAsync is awaited and its result becomes the key guard.
        ' UpdateGSTItem then runs for the row and column, and UpdateLabel2 for the grid. In a
        ' WinForms handler the await resumes on the form's UI context, so the grid can be used
        ' directly afterwards.
        WaitAsyncEnterResponse = Await Update_GridAsync()
        UpdateGSTItem(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
        Call UpdateLabel2(KpGridW1)
        Exit Sub

      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
        ' AltQty and SubQty hand the whole update to Update_TagQtyAsync under the key guard and
        ' leave the method as soon as it returns.
        WaitAsyncEnterResponse = True
        WaitAsyncEnterResponse = Await Update_TagQtyAsync()
        Exit Sub
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
        WaitAsyncEnterResponse = True
        WaitAsyncEnterResponse = Await Update_TagQtyAsync()
        Exit Sub
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then

        ' Minimum-price check on the typed net price before it is committed, for the listed
        ' voucher types with MinimumSalePrice = 1 (Yes/No dialog). TreatPurPriceMSP switches the
        ' reference to the item's minimum purchase price; both lookups use the voucher date.
        ' Example: with a minimum of 100, typing 95 shows the warning, while 100 passes because
        ' the test is strictly less-than.
        If (InventryVchtype = VchType.SaleReturn Or InventryVchtype = VchType.SaleChallanReturn _
            Or InventryVchtype = VchType.SaleChallanCancelReturn Or InventryVchtype = VchType.SalOrderCancelReturn _
            Or InventryVchtype = VchType.JobOrderCancelReturn Or InventryVchtype = VchType.StockTransfer _
            Or InventryVchtype = VchType.PurchaseChallanReturn Or InventryVchtype = VchType.JobReceieved) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And ConfWarningVij.MinimumSalePrice = 1 Then
          Dim tmpItmSalPrice As Double
          If ConfWarningVij.TreatPurPriceMSP = False Then
            tmpItmSalPrice = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
          Else
            tmpItmSalPrice = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
          End If
          If CDbl(txtNumber.TextBox1.Text) < tmpItmSalPrice Then
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Minimum Sale Price !"
            frmMsgYesNo.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(tmpItmSalPrice, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). Would you like to continue ?"
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
              KpGridW1.Focus()
              Exit Sub
            End If
          End If
        End If
        ' Same check with MinimumSalePrice = 2, shown through an OK-only dialog; YesNoClick 0 or
        ' 27 returns focus to the grid and stops.
        If (InventryVchtype = VchType.SaleReturn Or InventryVchtype = VchType.SaleChallanReturn _
                Or InventryVchtype = VchType.SaleChallanCancelReturn Or InventryVchtype = VchType.SalOrderCancelReturn _
                Or InventryVchtype = VchType.JobOrderCancelReturn Or InventryVchtype = VchType.StockTransfer _
                Or InventryVchtype = VchType.PurchaseChallanReturn Or InventryVchtype = VchType.JobReceieved) _
            And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And ConfWarningVij.MinimumSalePrice = 2 Then
          Dim tmpItmSalPrice As Double
          If ConfWarningVij.TreatPurPriceMSP = False Then
            tmpItmSalPrice = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
          Else
            tmpItmSalPrice = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
          End If
          If CDbl(txtNumber.TextBox1.Text) < tmpItmSalPrice Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Minimum Sale Price !"
            frmMsgOk.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(tmpItmSalPrice, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
              KpGridW1.Focus()
              Exit Sub
            End If
          End If
        End If

        ' Committing the value and recalculating the row are left to Update_TagNetPriceAllUnit,
        ' awaited under the key guard, after which the method ends.
        WaitAsyncEnterResponse = True
        WaitAsyncEnterResponse = Await Update_TagNetPriceAllUnit()
        Exit Sub

      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Then
        ' A True result from ValidDiscountMarkup is treated as invalid and shows the over-100%
        ' message. The second argument is True for discount columns and False for markup columns.
        ' On failure nothing is written to the cell and the grid regains focus.
        If ValidDiscountMarkup(txtNumber.TextBox1.Text, True) = True Then
          frmMsgOk.MsgImg.Image = My.Resources.AutoNo
          frmMsgOk.lblTitle.Text = "Invalid Data !"
          frmMsgOk.lblMsg.Text = "Percentage can't be more than 100%"
          frmMsgOk.ShowDialog(Me)
          frmMsgOk.Dispose()
          KpGridW1.Focus()
          Exit Sub
        End If
        ' Stored with ItemDiscountPriceDecimal places; Update_GridValues then recalculates the row
        ' and is passed GrdTag_Qty as its column.
        KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.ItemDiscountPriceDecimal)
        Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Then
        If ValidDiscountMarkup(txtNumber.TextBox1.Text, False) = True Then
          frmMsgOk.MsgImg.Image = My.Resources.AutoNo
          frmMsgOk.lblTitle.Text = "Invalid Data !"
          frmMsgOk.lblMsg.Text = "Percentage can't be more than 100%"
          frmMsgOk.ShowDialog(Me)
          frmMsgOk.Dispose()
          KpGridW1.Focus()
          Exit Sub
        End If
        KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.ItemDiscountPriceDecimal)
        Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Then
        ' Conversion factors are only formatted here, with AltQtyDecimal or SubUnitDecimal places.
        ' The row is recalculated later by the GridCellEditCalculate call for columns not
        ' otherwise handled.
        KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Then
        KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RatePerUnit Then
        ' The typed text is not written to the rate cell here. Update_GridValues recomputes the
        ' row, and GridCellEditCalculate runs for this column further down.
        Call Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceMU And e.KeyCode = Windows.Forms.Keys.Enter Then
        ' NetPriceMU is stored with 2 decimals and copied into ListPriceMU with ItemPriceDecimal
        ' places.
        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.CurrentCell.Value, ConfInventoryVij.ItemPriceDecimal)
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAU And e.KeyCode = Windows.Forms.Keys.Enter Then
        ' Alternate-unit net price: stored with 2 decimals and copied into ListPriceAU, and the
        ' main-unit list price is then rebuilt from it.
        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.CurrentCell.Value, 2)

        ' If the list price cell for the row's own unit is still 0, it is seeded from
        ' NetPriceAllUnit.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value _
       And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value _
          And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value _
          And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        End If

        ' Both branches set ListPriceMU = AltQty × ListPriceAU ÷ MainQty; for example, 12
        ' alternate units at 5 over 3 main units gives 20.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
        Else
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If

        ' Order of steps: CalculateDis runs first, then ListPriceAllUnit takes NetPriceAllUnit and
        ' AfterDiscount takes ListPriceMU. GridCellEditCalculate is then called as for a SubQty
        ' edit, and UpdateRowSetting finishes the row.
        CalculateDis(0, False)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
        Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, 0, 0)
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceSU And e.KeyCode = Windows.Forms.Keys.Enter Then
        ' Sub-unit net price: stored with 2 decimals, and an empty list price for the row's unit
        ' is seeded as in the branch above. The list prices are then derived from the form fields
        ' tmpSubQty and tmpSubPrice.
        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value _
       And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value _
          And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value _
          And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        End If

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
          ' When prices are per main unit, ListPriceMU is tmpSubQty × tmpSubPrice over the
          ' quantity; the second assignment replaces the first, so MainQty is the divisor.
          ' Example: 24 sub units at 2.5 over MainQty 2 gives 30, and when ConFTypeAU reads
          ' AltUnit/MainUnit with ConFAU 6, ListPriceAU becomes 5.
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
          If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
          Else
          End If
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
          ' Per alternate unit, ListPriceAU is tmpSubQty × tmpSubPrice ÷ AltQty with 2 decimals; a
          ' per-sub-unit selection changes no list price here.
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
        End If
        CalculateDis(0, False)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
        Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, 0, 0)

      Else
        ' Any other column takes the typed number with 2 decimals.
        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
      End If

      ' Enter on ListPriceMU opens FrmItemPriceDiscount when item discounts are enabled for the
      ' series and all five discount columns are hidden, so discounts are edited in a dialog
      ' instead of the grid. The row's quantities, units, list price, discount percentages and
      ' discount structure are handed over through the dialog's public fields.
      If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU And e.KeyCode = Windows.Forms.Keys.Enter And VchSer.ItmDiscount = True _
      And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible = False _
      And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible = False _
      And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible = False _
      And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible = False _
      And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible = False) Then
        ' EnterKey_NotValid is lowered while the dialog is open and raised again after it closes.
        EnterKey_NotValid = False
        FrmItemPriceDiscount.tmpItemDiscount = True
        FrmItemPriceDiscount.tmpQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
        FrmItemPriceDiscount.tmpMainQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value)
        FrmItemPriceDiscount.tmpAltQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value)
        FrmItemPriceDiscount.tmpSubQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value)
        ' Of the two pairs of conversion factors, the later pair is the one the dialog receives:
        ' AltQty and SubQty divided by MainQty. Example: AltQty 12 and MainQty 3 give
        ' tmpAltConFact 4.
        FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
        FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
        FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
        FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

        FrmItemPriceDiscount.tmpUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
        FrmItemPriceDiscount.tmpMainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
        FrmItemPriceDiscount.tmpAltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        FrmItemPriceDiscount.tmpSubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value

        FrmItemPriceDiscount.tmpListPrice = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value)

        FrmItemPriceDiscount.tmpDisPer1 = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value)
        FrmItemPriceDiscount.tmpDisPer2 = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value)
        FrmItemPriceDiscount.tmpDisPer3 = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value)
        FrmItemPriceDiscount.tmpDisPer4 = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value)
        FrmItemPriceDiscount.tmpDisPer5 = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value)

        FrmItemPriceDiscount.tmpStructureName = CLng(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value)

        ' The dialog's top is set to 50 plus the current cell's top, in the grid container's
        ' coordinates, so it opens just below the row being edited.
        FrmItemPriceDiscount.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
        FrmItemPriceDiscount.ShowDialog(Me)

        ' The discount structure chosen in the dialog goes to the grid cell and to this form's
        ' tran2 row. tran2 rows are matched by SrNo equal to the zero-based grid row index,
        ' whereas VchBinItem rows below use GridSrNo = index + 1.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName

        tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = " & CStr(FrmItemPriceDiscount.tmpStructureName) & _
                            "    where SrNo = " & CStr(KpGridW1.Grid.CurrentRow.Index) & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' SettingDiscountAccounts is called with the chosen structure and the row index only after
        ' the tran2 row has been updated.
        Call SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridW1.Grid.CurrentRow.Index)

        ' tmpStructureName is read before Dispose. The prices and discounts written below come
        ' from this form's Vch_tmp fields, not from the dialog object.
        FrmItemPriceDiscount.Dispose()
        EnterKey_NotValid = True
        KpGridW1.Focus()

        ' Writes back the list price, the five discount percentages (ItemDiscountPriceDecimal
        ' places) and the five discount amounts.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = Vch_tmpListPrice
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(Vch_tmpDisPer1, ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(Vch_tmpDisPer2, ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(Vch_tmpDisPer3, ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(Vch_tmpDisPer4, ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(Vch_tmpDisPer5, ConfInventoryVij.ItemDiscountPriceDecimal)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5

        ' With tmpMainListPrice set, the discounted price becomes AfterDiscount and
        ' NetPriceAllUnit, and NetAmt is price × quantity. The second NetAmt assignment replaces
        ' the first, so MainQty is used; for example, MainQty 4 at an effective price of 22.5
        ' gives 90.
        If tmpMainListPrice = True Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, 2)
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If

        ' Per-unit write-back, only for a positive Qty. PerUnitSelection decides which list price
        ' cell receives the dialog's list price and which quantity multiplies the effective price.
        ' Each branch also rewrites the prices, discount percentages and discount amounts in the
        ' tran2 row.
        If tmpMainListPrice = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
          If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)

            ' In this SQL, NetAmt is computed by the database as the row's stored MainQty times
            ' the effective price rather than taken from the grid cell.
            tmpQry_vchdata = "UPDATE tran2 SET ListPriceMU = " & CStr(Vch_tmpListPrice) & _
                                " , AfterDiscount = " & CStr(Vch_tmpDisEffectPrice) & ", NetPriceAllUnit = " & CStr(Vch_tmpDisEffectPrice) & ", NetAmt = MainQty * " & CStr(Vch_tmpDisEffectPrice) & " , " & _
                                " ListPriceAllUnit = " & CStr(Vch_tmpListPrice) & ",Discount1 = " & CStr(Vch_tmpDisPer1) & ",Discount2 = " & CStr(Vch_tmpDisPer2) & " ,Discount3 = " & CStr(Vch_tmpDisPer3) & " ,Discount4 = " & CStr(Vch_tmpDisPer4) & " ,Discount5 = " & CStr(Vch_tmpDisPer5) & "     ,DiscountAmount1 = " & CStr(Vch_tmpDisAmt1) & ",DiscountAmount2 = " & CStr(Vch_tmpDisAmt2) & " ,DiscountAmount3 = " & CStr(Vch_tmpDisAmt3) & " ,DiscountAmount4 = " & CStr(Vch_tmpDisAmt4) & " ,DiscountAmount5 = " & CStr(Vch_tmpDisAmt5) & " , DisAmt1  = " & CStr(Vch_tmpDisAmt1) & ",DisAmt2 = " & CStr(Vch_tmpDisAmt2) & " ,DisAmt3 = " & CStr(Vch_tmpDisAmt3) & " ,DisAmt4 = " & CStr(Vch_tmpDisAmt4) & " ,DisAmt5 = " & CStr(Vch_tmpDisAmt5) & _
                                "    where SrNo = " & CStr(KpGridW1.Grid.CurrentRow.Index) & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
          ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(Vch_tmpListPrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, 2)
            ' Per alternate unit, NetAmt = AltQty × effective price, and the net price for the
            ' row's own unit is NetAmt divided by that unit's quantity. Example: AltQty 12 at 5
            ' gives 60; with the row in main units and MainQty 3, NetPriceMU and NetPriceAllUnit
            ' become 20.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
              KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
              KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
              KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
              KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
              KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)
              KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)

            ' Unlike the main-unit query, NetPriceAllUnit and NetAmt are taken from the
            ' recalculated grid cells, and AltQty is written as well.
            tmpQry_vchdata = "UPDATE tran2 SET AltQty  = " & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value)) & _
                                " , ListPriceAU = " & CStr(Vch_tmpListPrice) & " , AfterDiscount = " & CStr(Vch_tmpDisEffectPrice) & ", NetPriceAllUnit = " & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value)) & ", NetAmt =  " & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & " , " & _
                                " ListPriceAllUnit = " & CStr(Vch_tmpListPrice) & ",Discount1 = " & CStr(Vch_tmpDisPer1) & ",Discount2 = " & CStr(Vch_tmpDisPer2) & " ,Discount3 = " & CStr(Vch_tmpDisPer3) & " ,Discount4 = " & CStr(Vch_tmpDisPer4) & " ,Discount5 = " & CStr(Vch_tmpDisPer5) & "     ,DiscountAmount1 = " & CStr(Vch_tmpDisAmt1) & ",DiscountAmount2 = " & CStr(Vch_tmpDisAmt2) & " ,DiscountAmount3 = " & CStr(Vch_tmpDisAmt3) & " ,DiscountAmount4 = " & CStr(Vch_tmpDisAmt4) & " ,DiscountAmount5 = " & CStr(Vch_tmpDisAmt5) & " , DisAmt1  = " & CStr(Vch_tmpDisAmt1) & ",DisAmt2 = " & CStr(Vch_tmpDisAmt2) & " ,DisAmt3 = " & CStr(Vch_tmpDisAmt3) & " ,DisAmt4 = " & CStr(Vch_tmpDisAmt4) & " ,DisAmt5 = " & CStr(Vch_tmpDisAmt5) & _
                                "    where SrNo = " & CStr(KpGridW1.Grid.CurrentRow.Index) & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
          ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
            ' Per sub unit, NetAmt = SubQty × effective price; NetPriceMU is rebuilt from it only
            ' for a row entered in main units.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(Vch_tmpListPrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
              KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
              KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)

            ' Writes SubQty and the recalculated grid values to this form's tran2 row.
            tmpQry_vchdata = "UPDATE tran2 SET SubQty  = " & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value)) & _
                                " , ListPriceSU = " & CStr(Vch_tmpListPrice) & " , AfterDiscount = " & CStr(Vch_tmpDisEffectPrice) & ", NetPriceAllUnit = " & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value)) & ", NetAmt =  " & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & " , " & _
                                " ListPriceAllUnit = " & CStr(Vch_tmpListPrice) & ",Discount1 = " & CStr(Vch_tmpDisPer1) & ",Discount2 = " & CStr(Vch_tmpDisPer2) & " ,Discount3 = " & CStr(Vch_tmpDisPer3) & " ,Discount4 = " & CStr(Vch_tmpDisPer4) & " ,Discount5 = " & CStr(Vch_tmpDisPer5) & "     ,DiscountAmount1 = " & CStr(Vch_tmpDisAmt1) & ",DiscountAmount2 = " & CStr(Vch_tmpDisAmt2) & " ,DiscountAmount3 = " & CStr(Vch_tmpDisAmt3) & " ,DiscountAmount4 = " & CStr(Vch_tmpDisAmt4) & " ,DiscountAmount5 = " & CStr(Vch_tmpDisAmt5) & " , DisAmt1  = " & CStr(Vch_tmpDisAmt1) & ",DisAmt2 = " & CStr(Vch_tmpDisAmt2) & " ,DisAmt3 = " & CStr(Vch_tmpDisAmt3) & " ,DisAmt4 = " & CStr(Vch_tmpDisAmt4) & " ,DisAmt5 = " & CStr(Vch_tmpDisAmt5) & _
                                "    where SrNo = " & CStr(KpGridW1.Grid.CurrentRow.Index) & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
          End If


        End If

        ' Per-unit net prices are rebuilt from NetAmt for each quantity above zero; a zero
        ' quantity leaves that price cell as it was instead of dividing by zero. When MainQty is
        ' positive, its result replaces the Qty one for NetPriceMU.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If

        ''Update for Main Unit
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If

        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If

        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If


        ' Saves the three per-unit net prices to tran2. The MainQty <> 0 condition means a row
        ' whose stored main quantity is zero keeps its earlier prices. GridItemCalculation then
        ' runs for the row.
        tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value)) & " , NetPriceAU = " & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value)) & " , NetPriceSU = " & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value)) & "  where SrNo = " & CStr(KpGridW1.Grid.CurrentRow.Index) & " and MainQty <> 0  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        GridItemCalculation(KpGridW1.Grid.CurrentRow.Index)
      End If

      ' AltQty edit: SubQty is derived from the sub-unit conversion type, a text of two unit names
      ' joined by "/". SubUnit/MainUnit gives ConFSU × MainQty, AltUnit/SubUnit gives AltQty ÷
      ' ConFSU, MainUnit/SubUnit gives MainQty ÷ ConFSU, and any other text gives ConFSU × AltQty.
      ' Example: SubUnit/MainUnit with ConFSU 12 and MainQty 2 gives SubQty 24, formatted with
      ' AltQtyDecimal places.
      If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.AltQtyDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), ConfInventoryVij.AltQtyDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), ConfInventoryVij.AltQtyDecimal)
        Else
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), ConfInventoryVij.AltQtyDecimal)
        End If

        ' NetAmt is first NetPriceAllUnit × Qty. When ListPriceAU is positive and ConFTypeAU names
        ' the alternate and main units in either order, NetPriceAllUnit is rebuilt as ListPriceAU
        ' × AltQty ÷ Qty; for example, 5 × 12 ÷ 3 = 20.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If

        ' The list price of the row's own unit then follows the new NetPriceAllUnit.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        End If

        'Per Unit Calculation
        If tmpSubPrice > 0 Then
          ' With a positive tmpSubPrice, the amount comes from the sub-unit figures: tmpSubQty ×
          ' tmpSubPrice, spread over MainQty, since the second assignment wins. Example: 24 × 2.5
          ' = 60 over MainQty 2 gives 30.
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If
        ' NetAmt is recomputed unconditionally as NetPriceAllUnit × Qty, so this value, not the
        ' one above, is what remains; in the example, 30 × Qty 2 = 60.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)

        ' ListPriceMU uses the same sub-unit figure over MainQty, the second assignment again
        ' replacing the Qty-based one.
        If tmpSubPrice > 0 Then
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
          KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If
        ' ListPriceAllUnit takes NetPriceAllUnit and AfterDiscount takes ListPriceMU;
        ' GridCellEditCalculate and UpdateRowSetting then run, the latter with the current column.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
        Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
        ' SubQty edit: NetAmt = tmpSubQty × tmpSubPrice, and NetPriceAllUnit = SubQty ×
        ' ListPriceSU ÷ MainQty, the second assignment replacing the Qty-based one. Example: 24 ×
        ' 2.5 gives 60, and 24 × 2.5 ÷ 2 gives 30.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)


      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
        'Update Net Amount
        Call GrdAutuCalculateQty(KpGridW1.Grid.CurrentRow.Index)
        ' NetAmt edit: GrdAutuCalculateQty runs on the row first, and Update_TagNetAmtAsync is
        ' then awaited under the key guard. Afterwards the editor is hidden, the grid is refocused
        ' and the method ends.
        EnterKey_NotValid = True

        WaitAsyncEnterResponse = True
        WaitAsyncEnterResponse = Await Update_TagNetAmtAsync()
        txtNumber.Visible = False
        KpGridW1.Focus()
        Exit Sub
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Qty And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetPriceAllUnit _
       And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Discount1 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Discount2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Discount3 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Discount4 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Discount5 _
       And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Markup1 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Markup2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Markup3 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Markup4 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Markup5 Then
        ' Every column not handled above and not in the excluded list goes through
        ' GridCellEditCalculate. Discount and markup columns are excluded because
        ' Update_GridValues recalculated them earlier in this call; Qty, NetPriceAllUnit and
        ' NetAmt have their own branches that end the method.
        Call GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex, 0, False)
      End If

      ' Bin records for columns other than Qty. The material-centre masters for both header boxes
      ' are loaded first because the bin test reads EnableBin from each.
      If KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Qty Then
        Dim tmpMatCentTable = LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0))
        Dim tmpMatCentTable2 = LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0))
        If InventryVchtype = VchType.JobReceieved Or InventryVchtype = VchType.SaleChallanCancelReturn Or InventryVchtype = VchType.PurchaseChallanReturn Or InventryVchtype = VchType.Deliveryreturns _
           Or InventryVchtype = VchType.DamageEntry Then
          ' For the listed voucher types, the row's VchBinItem record is deleted and inserted
          ' again, so pressing Enter repeatedly on a row leaves one record. GridSrNo is the grid
          ' row index plus 1; for example, row 0 is stored as 1.
          C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & CStr(KpGridW1.Grid.CurrentRow.Index + 1) & " ", 1)
          ' Quantities include the free quantity in the same unit (MainQty 10 and FreeMU 2 store
          ' 12), and NetAmt fills the three amount positions. With the second material-centre box
          ' hidden, both bin codes are the default bin of the row's centre; when it is shown, the
          ' second comes from MasterMC2BinDefCode(vchData.Party).
          If txtMatCent2.Visible = False Then
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & CStr(KpGridW1.Grid.CurrentRow.Index + 1) & ", 1  ," _
                    & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) & " ," & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                    & CStr(C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)) & "," & CStr(C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & ",0,0) ", 1)

          Else
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & CStr(KpGridW1.Grid.CurrentRow.Index + 1) & ", 1  ," _
                    & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) & " ," & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                    & CStr(C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)) & "," & CStr(C_MS.MasterMC2BinDefCode(vchData.Party)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & ",0,0) ", 1)
          End If
        ElseIf ConfInventoryVij.EnableBin = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
          And (tmpMatCentTable.EnableBin = True Or tmpMatCentTable2.EnableBin = True) Then
          ' Bin dialog path: the label shows source and target centres for stock transfers and
          ' purchase-challan returns, and a single centre otherwise.
          If InventryVchtype = VchType.StockTransfer Or InventryVchtype = VchType.PurchaseChallanReturn Then
            frmVchBinInfo.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Source Material Centre : " & txtMatCent.TextBox1.Text & " ; Target Material Centre : " & txtMatCent2.TextBox1.Text
          Else
            frmVchBinInfo.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Material Centre : " & txtMatCent.TextBox1.Text
          End If
          ' The quantity summary lists only units that differ: main alone when all three units
          ' match, main and alternate when the alternate and sub units match, and all three when
          ' alternate and sub differ.
          If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
            frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
          ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
            frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")"
          ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
            frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " " & "(" & KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")" & " (" & KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfInventoryVij.SubUnitDecimal) & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & ") "
          End If
          ' SubFormValid is cleared before the dialog; if it is still False after the dialog
          ' closes, the method stops without navigating.
          SubFormValid = False
          frmVchBinInfo.Vchtype = vchData.VchType
          frmVchBinInfo.Vchcode = vchData.VchCode
          frmVchBinInfo.Dated = vchData.VchDate
          ' ZeroMainQty is set only when the row's main quantity is 0.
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
          frmVchBinInfo.tmpConFAU = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value)
          frmVchBinInfo.tmpConFSU = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value)
          frmVchBinInfo.GridSrNo = KpGridW1.Grid.CurrentRow.Index + 1
          frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
          frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
          ' The first pair of MCCode/TargetMCCode assignments is replaced here, and delivery and
          ' sale challan cancellations swap source and target centres.
          If InventryVchtype = VchType.DelevryChallanCancel Or InventryVchtype = VchType.SaleChallanCancel Then
            frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
          Else
            frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
          End If
          frmVchBinInfo.ItemMasterCode = vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode

          frmVchBinInfo.FormID = FormID
          frmVchBinInfo.ShowDialog(Me)

          ' When the row had no main quantity, the quantities chosen in the bin dialog are copied
          ' back into Qty, MainQty, AltQty and SubQty with their decimal settings.
          If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(frmVchBinInfo.AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(frmVchBinInfo.SubQty, ConfInventoryVij.SubUnitDecimal)
          End If

          ' The dialog is disposed only after its quantities have been read back; cmdSave is then
          ' enabled before the SubFormValid test.
          frmVchBinInfo.Dispose()
          cmdSave.Enabled = True
          If SubFormValid = False Then Exit Sub
        ElseIf (ConfInventoryVij.EnableBin = False Or tmpMatCentTable.EnableBin = False) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
          ' Without bins, either disabled in settings or disabled for the header centre, the row's
          ' single VchBinItem record is rewritten the same way as above.
          C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & CStr(KpGridW1.Grid.CurrentRow.Index + 1) & " ", 1)
          If txtMatCent2.Visible = False Then
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & CStr(KpGridW1.Grid.CurrentRow.Index + 1) & ", 1  ," _
                    & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) & " ," & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                    & CStr(C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)) & "," & CStr(C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & ",0,0) ", 1)
          Else
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & CStr(KpGridW1.Grid.CurrentRow.Index + 1) & ", 1  ," _
                    & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) & " ," & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                    & CStr(C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)) & "," & CStr(C_MS.MasterMC2BinDefCode(vchData.Party)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & "," _
                    & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & "," & CStr(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)) & ",0,0) ", 1)
          End If
        End If
      End If

      ' Minimum and reorder level checks for items marked SetCritical. Levels come from
      ' Get_CriticalLevel, keyed by the party for challan cancellations and stock transfers and by
      ' the voucher's material centre otherwise. tmpFilterCritical is an Object, so MinQty and
      ' ReOrdQty are resolved at run time.
      If tmpItemEnableTable1.SetCritical = True Then
        Dim tmpFilterCritical As Object
        If InventryVchtype = VchType.DelevryChallanCancel Or InventryVchtype = VchType.StockTransfer _
           Or InventryVchtype = VchType.SaleChallanCancel Then
          tmpFilterCritical = C_MS.Get_CriticalLevel(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, vchData.Party)
        Else
          tmpFilterCritical = C_MS.Get_CriticalLevel(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, vchData.MatCent)
        End If

        ' Projected stock is StkBalance − typed + FreeMU, compared with the level only when the
        ' level is above zero. Example: a balance of 50 with 45 typed and no free quantity gives
        ' 5, below a MinQty of 10, so the warning shows. Only YesNoClick = 0 stops here; 27
        ' continues, unlike the other dialogs in this method.
        If ConfWarningVij.MinimumLevel = 1 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
          And tmpStockBal.StkBalance - CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < tmpFilterCritical.MinQty And tmpFilterCritical.MinQty > 0 Then
          YesNoClick = 0
          frmMsgYesNo.tmpfocusNo = True
          frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
          frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
          frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Minimum Level. Would you like to continue ?"
          frmMsgYesNo.ShowDialog(Me)
          frmMsgYesNo.Dispose()
          ' On refusal, the editor is cleared, reopened over the cell and refilled with the
          ' committed Qty.
          If YesNoClick = 0 Then
            KpGridW1.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
            Exit Sub
          End If
        End If

        ' Setting 2 repeats the same projection, dialog and refusal handling as setting 1.
        If ConfWarningVij.MinimumLevel = 2 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
          And tmpStockBal.StkBalance - CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < tmpFilterCritical.MinQty And tmpFilterCritical.MinQty > 0 Then
          YesNoClick = 0
          frmMsgYesNo.tmpfocusNo = True
          frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
          frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
          frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Minimum Level. Would you like to continue ?"
          frmMsgYesNo.ShowDialog(Me)
          frmMsgYesNo.Dispose()
          If YesNoClick = 0 Then
            KpGridW1.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
            Exit Sub
          End If
        End If

        ' The reorder level uses the same projection against ReOrdQty; setting 2 differs from
        ' setting 1 only in the message text.
        If ConfWarningVij.ReorderLevel = 1 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
          And tmpStockBal.StkBalance - CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < tmpFilterCritical.ReOrdQty And tmpFilterCritical.ReOrdQty > 0 Then
          YesNoClick = 0
          frmMsgYesNo.tmpfocusNo = True
          frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
          frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
          frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Reorder Level. Would you like to continue ?"
          frmMsgYesNo.ShowDialog(Me)
          frmMsgYesNo.Dispose()
          If YesNoClick = 0 Then
            KpGridW1.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
            Exit Sub
          End If
        End If

        If ConfWarningVij.ReorderLevel = 2 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
          And tmpStockBal.StkBalance - CDbl(txtNumber.TextBox1.Text) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < tmpFilterCritical.ReOrdQty And tmpFilterCritical.ReOrdQty > 0 Then
          YesNoClick = 0
          frmMsgYesNo.tmpfocusNo = True
          frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
          frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
          frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Reorder Level"
          frmMsgYesNo.ShowDialog(Me)
          frmMsgYesNo.Dispose()
          If YesNoClick = 0 Then
            KpGridW1.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
            Exit Sub
          End If
        End If

      End If


      ' Zero checks enabled for the voucher series: a zero quantity, price or amount in the edited
      ' column is reset to zero and reported, and the method stops before navigation so the cell
      ' stays current.
      If VchSer.ConfigZeroValidation = True Then

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
          ' Quantity columns test the Qty cell, and both Qty and MainQty are set to 0.
          If VchSer.udtConfigZeroValid.ZeroItemMainQty = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Qty Should Not Be Zero "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
          End If
        End If

        ' The price check tests NetPriceAllUnit and resets that cell to "0.00".
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
          If VchSer.udtConfigZeroValid.ZeroItemMainPrice = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = "0.00"
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Price Should Not Be Zero "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
          End If
        End If

        ' The amount check resets NetAmt to zero with CurrencyDecimalPlace places.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
          If VchSer.udtConfigZeroValid.ZeroItemMainAmount = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(0, ConfDefaultInfoVij.CurrencyDecimalPlace)
            YesNoClick = 0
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


      ' After-commit minimum-price check on the stored NetPriceAllUnit cell, with the same voucher
      ' types, settings and reference price as the check before commit. On refusal, focus returns
      ' to the editor and navigation is skipped, while the cell keeps the committed price.
      If (InventryVchtype = VchType.SaleReturn Or InventryVchtype = VchType.SaleChallanCancelReturn Or InventryVchtype = VchType.SalOrderCancelReturn Or InventryVchtype = VchType.JobOrderCancelReturn Or InventryVchtype = VchType.StockTransfer Or InventryVchtype = VchType.PurchaseChallanReturn Or InventryVchtype = VchType.SaleChallanReturn _
          Or InventryVchtype = VchType.JobReceieved) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And ConfWarningVij.MinimumSalePrice = 1 Then

        Dim tmpItmSalPrice As Double
        If (ConfWarningVij.TreatPurPriceMSP = False) Then
          tmpItmSalPrice = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
        Else
          tmpItmSalPrice = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
        End If
        ' Compares the committed cell value with the reference price, not the editor text.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value < (tmpItmSalPrice) Then
          YesNoClick = 0
          frmMsgYesNo.tmpfocusNo = True
          frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
          frmMsgYesNo.lblTitle.Text = "Minimum Sale Price !"
          frmMsgYesNo.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(tmpItmSalPrice, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). Would you like to continue ?"
          frmMsgYesNo.tmpfocusNo = True
          frmMsgYesNo.ShowDialog(Me)
          frmMsgYesNo.Dispose()
          If YesNoClick = 27 Or YesNoClick = 0 Then
            txtNumber.Focus()
            Exit Sub
          End If
          KpGridW1.Focus()
        End If

      ElseIf (InventryVchtype = VchType.SaleReturn Or InventryVchtype = VchType.SaleChallanCancelReturn Or InventryVchtype = VchType.SalOrderCancelReturn Or InventryVchtype = VchType.JobOrderCancelReturn _
           Or InventryVchtype = VchType.StockTransfer Or InventryVchtype = VchType.PurchaseChallanReturn Or InventryVchtype = VchType.SaleChallanReturn Or InventryVchtype = VchType.JobReceieved) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit _
    And ConfWarningVij.MinimumSalePrice = 2 Then
        Dim tmpItmSalPrice As Double
        If ConfWarningVij.TreatPurPriceMSP = False Then
          tmpItmSalPrice = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
        Else
          tmpItmSalPrice = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
        End If
        ' OK-only variant for MinimumSalePrice = 2; as with the Yes/No variant, YesNoClick 0 or 27
        ' stops here.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value < (tmpItmSalPrice) Then
          YesNoClick = 0
          frmMsgOk.MsgImg.Image = My.Resources.AutoNo
          frmMsgOk.lblTitle.Text = "Minimum Sale Price !"
          frmMsgOk.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(tmpItmSalPrice, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). Would you like to continue ?"
          frmMsgOk.ShowDialog(Me)
          frmMsgOk.Dispose()
          If YesNoClick = 27 Or YesNoClick = 0 Then
            txtNumber.Focus()
            Exit Sub
          End If
          KpGridW1.Focus()
        End If

      End If

      ' Recalculates discounts and markups when the stored value differs from the typed number.
      ' The inner tests also name Qty and the markup columns, which the outer test excludes, so
      ' CalculateDis runs for the list price and discount columns and CalculateMark runs only for
      ' ListPriceMU.
      If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5) Then
        ' Both sides go through CDbl, so the comparison is numeric: a cell holding "10.00" and
        ' typed text "10" count as equal and trigger no recalculation.
        If CDbl(KpGridW1.Grid.CurrentCell.Value) <> CDbl(txtNumber.TextBox1.Text) Then
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Then
            Call CalculateDis(0, False)
          End If

          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Then
            Call CalculateMark(0, False)
          End If
        End If
      End If

      ' Navigation when the series skips item quantity or the column's grdTypes entry is 2.
      ' CheckSkipPopForm is called for the target column unless that column is 78, then the editor
      ' is hidden and the cell moves.
      If VchSer.SkipItmQty = True Or grdTypes(KpGridW1.Grid.CurrentCell.ColumnIndex) = 2 Then
        e.Handled = True
        If tmpNextColumn <> 78 Then Call CheckSkipPopForm(tmpNextColumn)
        txtNumber.Visible = False

        ' And binds tighter than Or, so the test reads (current ≠ next And current ≠ 85) Or next >
        ' 85. Example: current 10 with next 12 moves to column 12; current 10 with next also 10
        ' (no editable column found) moves to the next row's first cell; a next of 90 moves within
        ' the row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpNextColumn _
        And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 _
        Or tmpNextColumn > 85 Then
          KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpNextColumn)
          KpGridW1.Focus()
        Else
          KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
          KpGridW1.Focus()
        End If
        Exit Sub
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_ItmName And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Qty And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetPriceAllUnit Then
        ' Columns other than ItmName, Qty and NetPriceAllUnit finish with UpdateRowSetting before
        ' the move.
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
      End If

      ' Same navigation rule as above; column 0 only refocuses the grid.
      If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
        KpGridW1.Focus()
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpNextColumn _
      And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 _
      Or tmpNextColumn > 85 Then
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpNextColumn)
        KpGridW1.Focus()
      Else
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        KpGridW1.Focus()
      End If
      ' The editor is hidden once the move is done so it no longer covers the old cell.
      txtNumber.Visible = False
      KpGridW1.Focus()
    End If

  End Sub


End Class
