' Recalculates prices and amounts for rows of the consumed-items grid (KpGridConsumed) on the
' inventory voucher form. CalculateMark_Consumed builds a price from up to five markup
' percentages, looking up the order and type of each step from a disstructure query.
' CalculateNotional_Consumed turns a row's notional percentage into an amount on a base chosen by
' the row's NotionalCalculateOn setting. changeItemPriceCategory_Consumed reloads the current
' row's item price, writes it into the list-price column for the row's unit, and then re-runs the
' grid recalculations, discount and markup in a fixed order.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO
Imports ADODB

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RowNumber is ByRef, so when fromCurrentRow is False the caller's variable is also set to the
    ''' current row index.
    ''' </summary>
    Private Sub CalculateMark_Consumed(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        Dim D1, BL2 As Double, BL4 As Double
        Dim BL6 As Double, F6 As Double
        Dim I6, I1, A1, B1, c1, E1, L2 As Double
        ' DType and DValOnObj hold the step type and price base for each row of the markup
        ' structure, in srno order; indices 0 to 4 line up with the five Markup columns.
        Dim DType$(), DValOnObj$()
        Dim Frs As ADODB.Recordset

        If fromCurrentRow = False Then
            RowNumber = KpGridConsumed.Grid.CurrentRow.Index
        End If
        A1# = 0 : B1# = 0 : c1# = 0
        D1# = 0 : E1# = 0 : I1# = 0 : I6# = 0
        L2 = 0
        BL2 = 0 : BL4 = 0
        BL6 = 0 : F6 = 0
        ReDim DType$(4)
        ReDim DValOnObj$(4)


        ' A row with no markup structure skips the markup steps, and its net price is just the
        ' list price for all units.
        If Len(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkStructure).Value) = 0 _
        Or KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkStructure).Value = Nothing Then

            BL4 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value

        Else
            Dim qrystr$
            Dim indx1% = 0
            ' Rows come back in srno order, so the first record fills slot 0 and is applied with
            ' Markup1, the second with Markup2, and so on.
            qrystr$ = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & CLng(Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkStructure).Value)) & "  order by srno"
            Frs = New Recordset
            Frs = GlobalConstant.C_EQ.RunSqlQueryReturn(qrystr$, 1)
            Do While Frs.EOF <> True
                ' naturedisc selects the step type (0 percent, 1 amount, 2 to 4 per quantity).
                ' ValueCalOn selects the price a percent step works on (0 price, 1 MRP, 2 list
                ' price). Only "Percent" steps are acted on below.
                If Frs.Fields("naturedisc").Value = 0 Then
                    DType(indx1%) = "Percent"
                    If Frs.Fields("ValueCalOn").Value = 0 Then
                        DValOnObj(indx1%) = "Item Price"
                    ElseIf Frs.Fields("ValueCalOn").Value = 1 Then
                        DValOnObj(indx1%) = "Item MRP"
                    ElseIf Frs.Fields("ValueCalOn").Value = 2 Then
                        DValOnObj(indx1%) = "Item ListPrice"
                    End If
                ElseIf Frs.Fields("naturedisc").Value = 0 Then
                    DType(indx1%) = "Percent Inc"
                    If Frs.Fields("ValueCalOn").Value = 0 Then
                        DValOnObj(indx1%) = "Item Price"
                    ElseIf Frs.Fields("ValueCalOn").Value = 1 Then
                        DValOnObj(indx1%) = "Item MRP"
                    ElseIf Frs.Fields("ValueCalOn").Value = 2 Then
                        DValOnObj(indx1%) = "Item ListPrice"
                    End If

                ElseIf Frs.Fields("naturedisc").Value = 1 Then
                    DType(indx1%) = "Amount"
                ElseIf Frs.Fields("naturedisc").Value = 2 Then
                    DType(indx1%) = "Main Qty"
                ElseIf Frs.Fields("naturedisc").Value = 3 Then
                    DType(indx1%) = "Alt Qty"
                ElseIf Frs.Fields("naturedisc").Value = 4 Then
                    DType(indx1%) = "Sub Qty"
                End If
                Frs.MoveNext()
                indx1% = indx1% + 1
            Loop
            Frs.Close() : Frs = Nothing

            ' Val turns a blank or non-numeric cell into 0, and the cell is written back as 0.
            ' This lets the Double assignments below read a number instead of an empty value.
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup1).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup1).Value = 0
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup2).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup2).Value = 0
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup3).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup3).Value = 0
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup4).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup4).Value = 0
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup5).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup5).Value = 0
            A1# = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup1).Value
            B1# = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup2).Value
            c1# = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup3).Value
            D1# = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup4).Value
            E1# = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup5).Value

            BL4 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value  ' 1st Unit Price
            F6 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            ' This overwrites the ListPriceMU values read just above, so BL4, F6 and BL6 all start
            ' from the list price for all units. F6 stays fixed as the unmarked base for every
            ' step.
            BL4 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value  ' 1st Unit Price
            F6 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value
            BL6 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value
            I6# = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value
            ' An "Item Price" step compounds on the running price BL4, but its MarkAmt is taken on
            ' the unmarked F6. Example: list price 100, qty 2, Markup1 10 gives BL4 110 and
            ' MarkAmt1 2*100*10/100 = 20. A following Markup2 of 5 gives BL4 115.5, but MarkAmt2
            ' is only 2*100*5/100 = 10.
            If DType(0) = "Percent" And DValOnObj(0) = "Item Price" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL4 + (BL4 * A1# / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(I6# * F6 * A1# / 100, 2)
                BL6 = BL4
            ElseIf DType(0) = "Percent" And DValOnObj(0) = "Item ListPrice" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL6 + GlobalConstant.KPCurrencyFormat(F6 * A1# / 100, 2), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt1).Value = 0
                L2 = F6 + BL4
            ElseIf DType(0) = "Percent" And DValOnObj(0) = "Item MRP" Then
            End If


            ' Steps two to five repeat the same rules with Markup2 to Markup5 and MarkAmt2 to
            ' MarkAmt5; each reads BL4 and BL6 as the earlier steps left them.
            If DType(1) = "Percent" And DValOnObj(1) = "Item Price" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL4 + (BL4 * B1# / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(I6# * F6 * B1# / 100, 2)
                BL6 = BL4
            ElseIf DType(1) = "Percent" And DValOnObj(1) = "Item ListPrice" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL6 + GlobalConstant.KPCurrencyFormat(F6 * B1# / 100, 2), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt2).Value = 0
                L2 = F6 + BL4
            ElseIf DType(1) = "Percent" And DValOnObj(1) = "Item MRP" Then
            End If

            If DType(2) = "Percent" And DValOnObj(2) = "Item Price" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL4 + (BL4 * c1# / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(I6# * F6 * c1# / 100, 2)
                BL6 = BL4
            ElseIf DType(2) = "Percent" And DValOnObj(2) = "Item ListPrice" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL6 + GlobalConstant.KPCurrencyFormat(F6 * c1# / 100, 2), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt3).Value = 0
                L2 = F6 + BL4
            ElseIf DType(2) = "Percent" And DValOnObj(2) = "Item MRP" Then
            End If

            If DType(3) = "Percent" And DValOnObj(3) = "Item Price" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL4 + (BL4 * D1# / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(I6# * F6 * D1# / 100, 2)
                BL6 = BL4
            ElseIf DType(3) = "Percent" And DValOnObj(3) = "Item ListPrice" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL6 + GlobalConstant.KPCurrencyFormat(F6 * D1# / 100, 2), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt4).Value = 0
                L2 = F6 + BL4
            ElseIf DType(3) = "Percent" And DValOnObj(3) = "Item MRP" Then
            End If

            If DType(4) = "Percent" And DValOnObj(4) = "Item Price" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL4 + (BL4 * E1# / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(I6# * F6 * E1# / 100, 2)
                BL6 = BL4
            ElseIf DType(4) = "Percent" And DValOnObj(4) = "Item ListPrice" Then
                BL4 = GlobalConstant.KPCurrencyFormat(BL6 + GlobalConstant.KPCurrencyFormat(F6 * E1# / 100, 2), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt5).Value = 0
                L2 = F6 + BL4
            ElseIf DType(4) = "Percent" And DValOnObj(4) = "Item MRP" Then
            End If
        End If


        ' Whatever BL4 holds after the last applied step becomes the row's net price, rounded to
        ' the configured item-price decimals.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(BL4, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' These follow-up recalculations use the grid's current cell and current row, not
        ' RowNumber.
        GridCellEditCalculate_Consumed(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentRow.Index, False)
        GridEditCalculate_Consumed(KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0, False)

    End Sub

    ''' <summary>
    ''' Everything here reads and writes the grid's current row and the matching
    ''' vchData.GridInfoConsumed entry, so both must line up by index.
    ''' </summary>
    Private Sub CalculateNotional_Consumed()
        Dim CalculateAmt As Double = 0

        ' Each If compares the row's NotionalCalculateOn setting with one base constant and loads
        ' that base from the grid. If no constant matches, CalculateAmt stays 0, so a positive
        ' percentage yields an amount of 0.
        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemPrice) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        End If

        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemMRP) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
        End If

        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemListPrice) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
        End If

        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemDiscount) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
        End If

        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_PerMainQty) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
        End If

        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_PerAltQty) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
        End If

        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_PerSubQty) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
        End If

        ' The lump-sum and item-amount options both use the row's net amount as the base.
        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_Lumsum) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
        End If

        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemAmount) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
        End If

        If (vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemTaxableAmount) Then
            CalculateAmt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
        End If

        ' Example: NotionalPer 5 on a base of 200 gives 5 * (200 / 100) = 10, rounded to 2
        ' decimals. A percentage of zero or less leaves the NotionalAmt cell unchanged.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value) * (CalculateAmt / 100), 2)
        Else
        End If

    End Sub

    Private Sub changeItemPriceCategory_Consumed()
        Dim udtMstItem As NewMasterService.udtMasterItem
        ' The form is disabled and the progress bar shown while the row is repriced; DoEvents lets
        ' the bar repaint before the slower item lookup runs.
        Me.Enabled = False
        KpBackScreen1.ProgBar.Visible = True
        KpBackScreen1.ProgBar.Value = 10
        Application.DoEvents()


        Dim J1%
        For J1% = 0 To KpGridConsumed.Grid.RowCount - 1
            If Len(KpGridConsumed.Grid.Rows(J1%).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
        Next



        Dim J%
        ' Only the current row is repriced.
        J% = KpGridConsumed.Grid.CurrentRow.Index
        Application.DoEvents()

        ' The item is looked up by the code found for its grid name, together with the voucher's
        ' party, type and date and the row's price-list cell. The resulting master code is kept in
        ' the form-level tmpItem_Code.
        udtMstItem = NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_ItmName).Value, 6, 0), KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_ItmName).Value, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_ItemMultiPriceLst).Value, False, 0, False, False, 201, "", "", "", 1)
        tmpItem_Code = udtMstItem.MasterCode


        ' MainSalePrice goes into the list-price column whose unit matches the row's selected
        ' unit. If the selected unit matches none of main, alt or sub unit, no list price is
        ' changed.
        If KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_MainUnit).Value Then
            KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(udtMstItem.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If

        If KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_AltUnit).Value Then
            KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(udtMstItem.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If

        If KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_SubUnit).Value Then
            KpGridConsumed.Grid.Rows(J%).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(udtMstItem.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If


        ' The order matters: cell-level and grid-level totals are recalculated first, then row
        ' settings, then discount, then markup, and the account-post setting last.
        GridCellEditCalculate_Consumed(0, J%, True)

        GridEditCalculate_Consumed(0, J%, True)
        UpdateRowSetting_Consumed(J%, 0, 0)
        UpdateRowSetting_Consumed(J%, False, 0)

        CalculateDis_Consumed(J%, True)

        ' fromCurrentRow True keeps J% as the row to mark up instead of re-reading it from the
        ' grid.
        CalculateMark_Consumed(J%, True)

        UpdateRowSetting_Consumed(J%, GrdTag_AccountPost, 0)


        loadProg()

        ' The progress bar is hidden and the form is re-enabled only after every recalculation
        ' above has finished.
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        Me.Enabled = True
    End Sub

End Class
