' Handlers and helpers of the inventory voucher form that keep the rows of the item grid KpGridW1
' in step as the user picks units, discounts and material centres. Choosing a unit recomputes the
' row's list prices, net prices and amounts from RatePerUnit, using whichever of the main,
' alternate or sub unit matches the chosen value. Choosing a material centre from ListMC writes
' its name to the grid and its code to vchData.GridInfo, shows the item's stock balance, refreshes
' the grid through loadGridChanges and moves the cursor to the next input column. The handlers
' share form-level state such as tmpR1, vchData, the tmp*Code fields and the EnterKey and
' tmptestEnter flags.
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the ListPriceOn control as soon as its Validated event fires; no other use is made of
    ''' its value here.
    ''' </summary>
    Private Sub ListPriceOn_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListPriceOn.Validated

        ListPriceOn.Visible = False
    End Sub
    ''' <summary>
    ''' Always works on the grid's CurrentRow and CurrentCell rather than on GridRowIndex. The
    ''' chosen value is compared with the row's MainUnit, then AltUnit, then SubUnit cell, and only
    ''' the first match is applied.
    ''' </summary>
    Private Sub EnterKeyGrdTag_PerUnitSelection(ByRef GridRowIndex As Integer)

        ' Main unit chosen: the rate becomes the main-unit list price at item-price decimals, and
        ' the alternate and sub list prices are reset to "0.00". NetAmt and AmtBeforTax are both
        ' rate × MainQty at currency decimals, e.g. rate 12.5 and MainQty 4 give 50.00.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.CurrentCell.Value Then

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = _
            KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = "0.00"

            '----------------------------------------------------
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = _
            KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = _
            KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' The per-unit net price divides NetAmt by the quantity of whichever unit the row's
            ' Unit cell names. For example, NetAmt 50 with Unit equal to the alternate unit and
            ' AltQty 10 gives 5 at item-price decimals.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = _
                KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = _
                KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = _
                KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            End If
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.CurrentCell.Value Then

            ' Alternate unit chosen: the rate is copied unformatted into the alternate list price
            ' and net price. The main-unit prices are rate × ConFAU, e.g. rate 5 and ConFAU 12
            ' give 60. NetAmt is not recomputed in this branch.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = _
            KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = _
          KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.CurrentCell.Value Then

            ' Sub unit chosen: only the sub-unit list price and NetAmt (rate × SubQty at currency
            ' decimals) are updated.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = _
            KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            '----------------------------------------------------

        End If

        ' ConFTypeAU is compared with the two unit names joined by "/" in either order. VB's And
        ' evaluates every operand, and Val turns a blank or non-numeric alternate list price into
        ' 0, so such a row fails the > 0 test.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.CurrentCell.Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

        End If

    End Sub
    Private Sub ListPriceOn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListPriceOn.Load


    End Sub
    ''' <summary>
    ''' Normalises the display of one row, given by tmpR1, after edits. The five discount cells
    ''' always go through KPQuantityFormat at the discount decimal setting.
    ''' </summary>
    Private Sub discountDecimalsetting(ByRef tmpR1 As Integer)

        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount1).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount1).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount2).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount2).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount3).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount3).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount4).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount4).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount5).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount5).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

        ' Each amount cell is reformatted only when it is non-empty; Len of Nothing is 0, so an
        ' unset cell stays unset. Only NetAmt gets an explicit currency decimal count; the tax and
        ' multi-currency cells use KPCurrencyFormat's single-argument form.
        If Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value) > 0 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        If Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value) > 0 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value)
        If Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value) > 0 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value)
        If Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value) > 0 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value)

    End Sub
    Private Sub ListMC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMC.Load

    End Sub
    ''' <summary>
    ''' Acts only on the Enter key. It commits the highlighted material centre to the current grid
    ''' row, updates the stock label and moves focus on; the two EnterKey flags are set first,
    ''' before any of that work.
    ''' </summary>
    Private Sub ListMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMC.Text_KeyDown
        Dim tmpGridCellIndex As Integer
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim i As Integer
            Dim EndCol As Integer
            Dim StartCol As Integer
            Dim ItemStkBalance As GALRAZO.MasterService.udtStkBalance

            ' If no later column qualifies, tmpGridCellIndex keeps the current column index, and
            ' the focus step below then treats the row as finished.
            tmpGridCellIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            StartCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            EndCol = KpGridW1.Grid.ColumnCount - 1
            i = StartCol
            ' Scans rightwards for the first visible column whose grdTypes entry is 1. For
            ' example, from column 3 with column 4 hidden and column 5 visible and of type 1, the
            ' scan stops with i = 5 and tmpGridCellIndex = 5.
            Do While i <= EndCol
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True And grdTypes(i) = 1 Then
                    tmpGridCellIndex = i

                    Exit Do
                End If
                i = i + 1
            Loop
            ' The list's selected text becomes the cell value and is turned into a code with
            ' MasterName2Code using master type 11. The MC cell is then rewritten from that code
            ' through MasterCode2Name, so the displayed name is the one stored for the code. The
            ' code is kept in tmpMC_Code and in the GridInfo entry of row tmpR1, and the name is
            ' mirrored into txtMatCent.
            ListMC.TextBox1.Text = ListMC.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = ListMC.TextBox1.Text
            tmpItemMCCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 11, 0)
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)
            tmpMC_Code = tmpItemMCCode
            vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode
            txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value

            ' The stock balance is read for the current row's item at the voucher date. Voucher
            ' type 8 takes the material centre from txtMatCent2; every other type, including 31,
            ' 40, 41 and 5, takes it from txtMatCent, so the first two branches make the same
            ' calls. When MRP-wise details are enabled, the label also shows GetGridMRP for the
            ' current row index plus one. ItemLst is then called with the item code.
            If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
                ItemStkBalance = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails Then
                    lblStk.Text = ItemStkBalance.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = ItemStkBalance.StkBalanceString & "  "
                End If
                Call ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
            ElseIf InventryVchtype <> 8 Then
                ' For Transfer Voucher obj is TXT4 and for Restoration object if TxtMatCent 7 Dec 2005
                ItemStkBalance = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails Then
                    lblStk.Text = ItemStkBalance.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = ItemStkBalance.StkBalanceString & "  "
                End If
                Call ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
            Else
                ItemStkBalance = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails Then
                    lblStk.Text = ItemStkBalance.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = ItemStkBalance.StkBalanceString & "  "
                End If
                Call ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
            End If

            ' Refreshes the grid for the current row and column before the cursor moves, so any
            ' values derived from the new material centre are in place first.
            loadGridChanges((KpGridW1.Grid.CurrentRow.Index), KpGridW1.Grid.CurrentCell.ColumnIndex, False)
            ' And binds tighter than Or, so this reads (column <> target And column <> 75) Or
            ' target > 75. When it holds, the cursor goes to column i found by the scan. Otherwise
            ' it goes to the first cell of the next row, which needs a row below the current one.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpGridCellIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpGridCellIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            End If
            ' Hides the list and sets the completion flag again, in case the branch above was
            ' skipped. It then refocuses the grid, and DoEvents processes pending window messages
            ' before the handler returns.
            ListMC.Visible = False
            tmptestEnter_ProcessComplete = True
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If

    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged


    End Sub
End Class
