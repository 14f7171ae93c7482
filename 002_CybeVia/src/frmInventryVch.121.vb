' Handles unit pricing, display rounding and material-centre entry for rows of the voucher grid
' KpGridW1. When a unit is picked, EnterKeyGrdTag_PerUnitSelection spreads the row's RatePerUnit
' into the list and net price cells of that unit. discountDecimalsetting rounds one row's
' discount, net and tax cells to the configured decimals. Pressing Enter in the ListMC list writes
' the chosen material centre into the grid and vchData.GridInfo, refreshes the stock label for the
' current item, runs loadGridChanges and then moves the grid cursor on. The ListMC step writes to
' the row held in the shared field tmpR1 but reads the item from the grid's current row.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


#Region "Set TAG Property"

#End Region

#Region "Date List Events"

    Private Sub ListPriceOn_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListPriceOn.Validated
        ' Once its choice is validated, the price-on list is hidden so it does not stay over the
        ' grid.
        ListPriceOn.Visible = False
    End Sub

    ''' <summary>
    ''' Works only on the grid's current row, and GridRowIndex is never read. The current cell holds
    ''' the chosen unit. The first of main, alternate or sub unit that equals it decides which price
    ''' cells change. If none match, the row is left as it was.
    ''' </summary>
    Private Sub EnterKeyGrdTag_PerUnitSelection(ByRef GridRowIndex As Integer)

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.CurrentCell.Value Then
            ' Main unit chosen: the rate becomes the main-unit list price and the alternate and
            ' sub list prices are reset to "0.00". Example: rate 10 and MainQty 3 give NetAmt and
            ' AmtBeforTax of 30 at the currency decimal setting.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' NetPriceAllUnit is the net amount divided by the quantity of whichever unit the
            ' row's Unit column names. With Unit equal to the main unit in the example above, 30 /
            ' 3 gives 10 at the item price decimals.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.CurrentCell.Value Then

            ' Alternate unit chosen: the rate is stored unformatted as the alternate list and net
            ' price. It is multiplied by ConFAU for the main-unit prices, so rate 5 with ConFAU 12
            ' gives 60. Net amount is not recomputed in this branch.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.CurrentCell.Value Then

            ' Sub unit chosen: only the sub-unit list price and NetAmt change, with NetAmt being
            ' rate times SubQty at the currency decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.CurrentCell.Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

        End If

    End Sub

    Private Sub ListPriceOn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListPriceOn.Load
    End Sub

#End Region

#Region "Discount"

    ''' <summary>
    ''' Formats the values of row tmpR1 for display. The five discount cells always go through
    ''' KPQuantityFormat at the item discount decimal setting. Each amount cell below is formatted
    ''' only when Len returns more than 0, so an empty or Nothing cell is left untouched.
    ''' </summary>
    Private Sub discountDecimalsetting(ByRef tmpR1 As Integer)
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount1).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount1).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount2).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount2).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount3).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount3).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount4).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount4).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount5).Value = KPQuantityFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount5).Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

        If Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value) > 0 Then
            ' NetAmt follows the configured currency decimal places.
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If
        If Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value) > 0 Then
            ' Tax and the two multi-currency amounts use a fixed two decimal places, not the
            ' currency setting used for NetAmt.
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value, 2)
        End If
        If Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value) > 0 Then
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value, 2)
        End If
        If Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value) > 0 Then
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value, 2)
        End If

    End Sub

#End Region

    Private Sub ListMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMC.Load
    End Sub

    Private Sub ListMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMC.Text_KeyDown
        ' Only Enter is handled; every other key passes through with no effect here.
        If e.KeyCode = Keys.Enter Then
            ' Both CompInfo flags are raised before the grid is changed.
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            Dim NextI As Integer
            Dim RT As Integer

            ' RT becomes the first visible column to the right of the current one whose grdTypes
            ' entry is 1. If no such column exists, RT keeps the current column, and the
            ' navigation test below then sends the cursor to the next row unless RT is above 75.
            RT = KpGridW1.Grid.CurrentCell.ColumnIndex
            For NextI = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextI).Visible = True And grdTypes(NextI) = 1 Then
                    RT = NextI : Exit For
                End If
            Next
            ' The highlighted list entry is copied into the list's text box and from there into
            ' the current cell.
            ListMC.TextBox1.Text = ListMC.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = ListMC.TextBox1.Text

            ' The name is converted to a master code with arguments 11 and 0, and the code back to
            ' a name, so the MC cell holds the name as MasterCode2Name returns it. The MC cell,
            ' tmpMC_Code and GridInfo MatCentCode all use row tmpR1, not the current grid row.
            tmpItemMCCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 11, 0)
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = MasterCode2Name(tmpItemMCCode)

            tmpMC_Code = tmpItemMCCode
            vchData.GridInfo(tmpR1).MatCentCode = tmpItemMCCode

            ''--------add stock query
            txtMatCent.TextBox1.Text = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value
            ' Stock is looked up for the current row's item at the voucher date. For every voucher
            ' type except 8, the material centre comes from txtMatCent, so the first two branches
            ' run the same steps. Type 8 reads txtMatCent2 instead.
            If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
                Dim stkbal As GALRAZO.MasterService.udtStkBalance
                stkbal = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
                ' With MRPWiseDetails on, the label also shows GetGridMRP for the current row
                ' index plus one. Otherwise the balance string is followed by two spaces only.
                ' ItemLst is then called with the same item code.
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then
                    lblStk.Text = stkbal.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = stkbal.StkBalanceString & "  "
                End If
                ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
            ElseIf Not InventryVchtype = 8 Then
                Dim stkbal As GALRAZO.MasterService.udtStkBalance
                stkbal = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then
                    lblStk.Text = stkbal.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = stkbal.StkBalanceString & "  "
                End If
                ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
            Else
                Dim stkbal As GALRAZO.MasterService.udtStkBalance
                stkbal = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then
                    lblStk.Text = stkbal.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = stkbal.StkBalanceString & "  "
                End If
                ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
            End If

            ' loadGridChanges runs before any cursor move. The column test below reads the current
            ' cell as it stands after that call.
            loadGridChanges(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, False)

            ' VB evaluates And before Or, so the cursor moves to RT when the current column
            ' differs from both RT and 75, or whenever RT is above 75. Otherwise it goes to column
            ' 0 of the next row. Example: column 10 with RT 12 moves to column 12, while column 10
            ' with RT 10 moves to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> RT And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or RT > 75 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(RT)

                tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            End If
            ' The list is hidden only after the cursor has moved. DoEvents lets pending window
            ' messages, such as the focus change, be processed before the handler returns.
            ListMC.Visible = False
            tmptestEnter_ProcessComplete = True
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub
End Class
