' Recalculates pricing for rows of the consumed-items grid on the inventory voucher form.
' CalculateMark_Consumed reads a markup structure's steps from the disstructure table and applies
' the row's five markup percentage columns to its list price. It writes the net price and per-step
' markup amounts back into the row, then hands off to the consumed-grid recalculation routines.
' CalculateNotional_Consumed derives a notional amount as a percentage of a base value, chosen by
' the row's setting in vchData.GridInfoConsumed. changeItemPriceCategory_Consumed reloads the
' current row's item price for its price list, then reruns the row's chain of calculations, ending
' with the markup pass.
Imports GALRAZO
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.NewMasterService
Imports GALRAZO.NewMasterService.udtMasterItem

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form



#Region "Consumed Item Function"

    ''' <summary>
    ''' RowNumber is ByRef, so when fromCurrentRow is False it is overwritten with the grid's
    ''' current row index, and the caller's variable changes too. A caller that passes an explicit
    ''' row, as changeItemPriceCategory_Consumed does, must pass True to keep that row.
    ''' </summary>
    Private Sub CalculateMark_Consumed(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)

        If fromCurrentRow = False Then
            RowNumber = KpGridConsumed.Grid.CurrentRow.Index
        End If

        Dim TotalMarkup1 As Double = 0
        Dim TotalMarkup2 As Double = 0
        Dim TotalMarkup3 As Double = 0
        Dim TotalMarkup4 As Double = 0
        Dim TotalMarkup5 As Double = 0
        Dim TotalNetRate As Double = 0

        Dim ItemPrice As Double = 0
        Dim OriginalItemPrice As Double = 0

        Dim MarkupAmt1 As Double
        Dim MarkupAmt2 As Double
        Dim MarkupAmt3 As Double
        Dim MarkupAmt4 As Double
        Dim MarkupAmt5 As Double


        Dim ItemQty As Double
        Dim ListPriceMU As Double
        Dim ListPriceAllUnit As Double
        Dim AfterAmtMarkup As Double
        Dim TotalListPrice As Double


        ' Five slots, indexes 0 to 4, one per markup step; slot n pairs with the Markup(n+1) and
        ' MarkAmt(n+1) columns. A slot left unfilled stays Nothing and matches none of the step
        ' branches below.
        Dim CalcBasis(4) As String
        Dim CalcOn(4) As String
        Dim ValueCalOn(4) As String
        Dim i As Integer
        Dim rs As ADODB.Recordset
        Dim sql As String

        ' With no markup structure on the row, the net price is simply the all-unit list price,
        ' and no markup amount cells are touched.
        If (Len(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkStructure).Value) = 0 Or KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkStructure).Value = Nothing) Then
            ' Get the Total list price of the Item
            ItemPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value
        Else


            '<MARK STRUCTURE CALCULATION CONSUMED
            i = 0
            ' Structure steps are read in srno order, so the first row returned drives slot 0 and
            ' Markup1, the second drives Markup2, and so on. The cell value passes through Val and
            ' CLng, so non-numeric text becomes 0.
            sql = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & CLng(Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkStructure).Value)) & "  order by srno"
            rs = New ADODB.Recordset

            rs = GlobalConstant.C_EQ.RunSqlQueryReturn(sql, 1)
            While Not rs.EOF
                ' naturedisc 0 marks a percentage step, and ValueCalOn picks what the percentage
                ' applies to: 0 item price, 1 MRP, 2 list price. The other natures record only the
                ' basis and leave ValueCalOn empty.
                If rs.Fields("naturedisc").Value = 0 Then
                    CalcBasis(i) = "Percent"

                    If rs.Fields("ValueCalOn").Value = 0 Then
                        ValueCalOn(i) = "Item Price"
                    ElseIf rs.Fields("ValueCalOn").Value = 1 Then
                        ValueCalOn(i) = "Item MRP"
                    ElseIf rs.Fields("ValueCalOn").Value = 2 Then
                        ValueCalOn(i) = "Item ListPrice"
                    End If

                ElseIf rs.Fields("naturedisc").Value = 0 Then
                    CalcBasis(i) = "Percent Inc"
                    If rs.Fields("ValueCalOn").Value = 0 Then
                        ValueCalOn(i) = "Item Price"
                    ElseIf rs.Fields("ValueCalOn").Value = 1 Then
                        ValueCalOn(i) = "Item MRP"
                    ElseIf rs.Fields("ValueCalOn").Value = 2 Then
                        ValueCalOn(i) = "Item ListPrice"
                    End If
                ElseIf rs.Fields("naturedisc").Value = 1 Then
                    CalcBasis(i) = "Amount"
                ElseIf rs.Fields("naturedisc").Value = 2 Then
                    CalcBasis(i) = "Main Qty"
                ElseIf rs.Fields("naturedisc").Value = 3 Then
                    CalcBasis(i) = "Alt Qty"
                ElseIf rs.Fields("naturedisc").Value = 4 Then
                    CalcBasis(i) = "Sub Qty"
                End If
                rs.MoveNext()
                i = i + 1
            End While
            rs.Close()
            rs = Nothing
            '</END>

            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup1).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup1).Value = 0
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup2).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup2).Value = 0
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup3).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup3).Value = 0
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup4).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup4).Value = 0
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup5).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup5).Value = 0
            End If

            TotalMarkup1 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup1).Value
            TotalMarkup2 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup2).Value
            TotalMarkup3 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup3).Value
            TotalMarkup4 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup4).Value
            TotalMarkup5 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Markup5).Value
            ItemPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            OriginalItemPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value


            ' The all-unit list price is the starting point for every step. OriginalItemPrice
            ' keeps it unchanged while ItemPrice accumulates markups, and AfterAmtMarkup holds the
            ' price reached by the latest Item Price step.
            ItemPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value
            OriginalItemPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value

            AfterAmtMarkup = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value

            ItemQty = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value

            ' Item Price steps compound: each applies its percent to the running ItemPrice,
            ' rounded to 2 places. The stored markup amount, however, is quantity times the
            ' original price times the percent. Example: list price 100, qty 3 and Markup1 10 give
            ' ItemPrice 110 and MarkAmt1 30; a following Item Price step of 5 gives 115.5 and
            ' MarkAmt2 15.
            If CalcBasis(0) = "Percent" And ValueCalOn(0) = "Item Price" Then
                ItemPrice = ItemPrice + (ItemPrice * TotalMarkup1 / 100)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(((ItemQty * OriginalItemPrice) * TotalMarkup1 / 100), 2)
                AfterAmtMarkup = ItemPrice

            ElseIf CalcBasis(0) = "Percent" And ValueCalOn(0) = "Item ListPrice" Then
                ItemPrice = AfterAmtMarkup + KPCurrencyFormat(((OriginalItemPrice * TotalMarkup1) / 100), 2)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt1).Value = 0
                TotalListPrice = OriginalItemPrice + ItemPrice

            ElseIf CalcBasis(0) = "Percent" And ValueCalOn(0) = "Item MRP" Then


            End If

            ' Second slot, same rules as the first, using Markup2 and writing MarkAmt2.
            If CalcBasis(1) = "Percent" And ValueCalOn(1) = "Item Price" Then
                ItemPrice = ItemPrice + (ItemPrice * TotalMarkup2 / 100)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(((ItemQty * OriginalItemPrice) * TotalMarkup2 / 100), 2)
                AfterAmtMarkup = ItemPrice
            ElseIf CalcBasis(1) = "Percent" And ValueCalOn(1) = "Item ListPrice" Then
                ItemPrice = AfterAmtMarkup + KPCurrencyFormat((OriginalItemPrice * TotalMarkup2) / 100, 2)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt2).Value = 0
                TotalListPrice = OriginalItemPrice + ItemPrice
            ElseIf CalcBasis(1) = "Percent" And ValueCalOn(1) = "Item MRP" Then


            End If

            ' Third slot, using Markup3 and MarkAmt3.
            If CalcBasis(2) = "Percent" And ValueCalOn(2) = "Item Price" Then
                ItemPrice = ItemPrice + (ItemPrice * TotalMarkup3 / 100)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(((ItemQty * OriginalItemPrice) * TotalMarkup3 / 100), 2)
                AfterAmtMarkup = ItemPrice

            ElseIf CalcBasis(2) = "Percent" And ValueCalOn(2) = "Item ListPrice" Then
                ItemPrice = AfterAmtMarkup + KPCurrencyFormat((OriginalItemPrice * TotalMarkup3) / 100, 2)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt3).Value = 0
                TotalListPrice = OriginalItemPrice + ItemPrice

            ElseIf CalcBasis(2) = "Percent" And ValueCalOn(2) = "Item MRP" Then


            End If

            ' Fourth slot, using Markup4 and MarkAmt4.
            If CalcBasis(3) = "Percent" And ValueCalOn(3) = "Item Price" Then
                ItemPrice = ItemPrice + (ItemPrice * TotalMarkup4 / 100)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(((ItemQty * OriginalItemPrice) * TotalMarkup4 / 100), 2)
                AfterAmtMarkup = ItemPrice

            ElseIf CalcBasis(3) = "Percent" And ValueCalOn(3) = "Item ListPrice" Then
                ItemPrice = AfterAmtMarkup + KPCurrencyFormat((OriginalItemPrice * TotalMarkup4) / 100, 2)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt4).Value = 0
                TotalListPrice = OriginalItemPrice + ItemPrice

            ElseIf CalcBasis(3) = "Percent" And ValueCalOn(3) = "Item MRP" Then


            End If

            ' Fifth slot, using Markup5 and MarkAmt5. Only Percent steps change the price in this
            ' method, so Amount and quantity bases leave ItemPrice as it stands.
            If CalcBasis(4) = "Percent" And ValueCalOn(4) = "Item Price" Then
                ItemPrice = ItemPrice + (ItemPrice * TotalMarkup5 / 100)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(((ItemQty * OriginalItemPrice) * TotalMarkup5 / 100), 2)
                AfterAmtMarkup = ItemPrice

            ElseIf CalcBasis(4) = "Percent" And ValueCalOn(4) = "Item ListPrice" Then
                ItemPrice = AfterAmtMarkup + KPCurrencyFormat((OriginalItemPrice * TotalMarkup5) / 100, 2)
                ItemPrice = KPCurrencyFormat(ItemPrice, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MarkAmt5).Value = 0
                TotalListPrice = OriginalItemPrice + ItemPrice

            ElseIf CalcBasis(4) = "Percent" And ValueCalOn(4) = "Item MRP" Then

            End If

            'END OF ADD
        End If


        ' The net price is written with the configured item-price decimals, while the markup steps
        ' above rounded to 2. It is stored before the recalculation calls that follow. Those calls
        ' take the grid's current cell and row rather than RowNumber.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        GridCellEditCalculate_Consumed(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentRow.Index, False)
        ' Grid-wide recalculation, passing row argument 0 with the current column.
        GridEditCalculate_Consumed(KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0, False)

    End Sub

    ''' <summary>
    ''' Picks the notional base from the row's NotionalCalculateOn in vchData.GridInfoConsumed,
    ''' indexed by the current row, then applies the notional percentage. If no constant matches,
    ''' the base stays 0. Lumsum and Item Amount both read NetAmt.
    ''' </summary>
    Private Sub CalculateNotional_Consumed()
        Dim tmpBaseAmnt As Double = 0

        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemPrice Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        End If

        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemMRP Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
        End If
        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemListPrice Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
        End If
        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemDiscount Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
        End If
        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_PerMainQty Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
        End If
        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_PerAltQty Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
        End If
        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_PerSubQty Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
        End If
        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_Lumsum Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
        End If
        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemAmount Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
        End If
        If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).NotionalCalculateOn = GlobalConstant.NotionalCalOn_ItemTaxableAmount Then
            tmpBaseAmnt = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
        End If

        ' The notional amount is the percent of the base, rounded to 2, and is written only when
        ' the percent is above 0. A zero or blank percent leaves any existing amount unchanged.
        ' Example: NotionalPer 2 on a base of 500 gives 10.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value * (tmpBaseAmnt / 100), 2)
        Else
        End If
    End Sub

    ''' <summary>
    ''' Reloads the current consumed row's item price from its price list and reruns every dependent
    ''' calculation for that row.
    ''' </summary>
    Private Sub changeItemPriceCategory_Consumed()
        Dim retUDT As udtMasterItem

        Dim RowNum As Integer
        ' Disabling the form and calling DoEvents lets the progress bar paint while input is
        ' blocked; the form is re-enabled only after the last step below.
        Me.Enabled = False
        KpBackScreen1.ProgBar.Visible = True
        KpBackScreen1.ProgBar.Value = 10
        Application.DoEvents()

        For RowNum = 0 To KpGridConsumed.Grid.RowCount - 1
            If Len(KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If
        Next


        ' The row reloaded is the grid's current row.
        RowNum = KpGridConsumed.Grid.CurrentRow.Index

        ' The item code comes from MasterName2Code on the row's item name. It is passed to
        ' LoadItemInfo_Vch with the voucher's party, type and date and the row's multi-price-list
        ' value, and the returned record supplies the new price.
        Application.DoEvents()

        'Save new Item Details information in Invoice Grid
        'Inventory Item
        retUDT = LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_ItmName).Value, 6, 0), KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_ItmName).Value, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_ItemMultiPriceLst).Value, False, 0, False, False, 201, "", "", "", 1)

        ' tmpItem_Code is form-level state, set here from the reloaded item record.
        tmpItem_Code = retUDT.MasterCode
        ' MainSalePrice goes into the list price column of whichever unit the row currently uses.
        ' If the unit matches none of main, alt or sub, no price is written.
        If KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_MainUnit).Value Then
            KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(retUDT.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_AltUnit).Value Then
            KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(retUDT.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_SubUnit).Value Then
            KpGridConsumed.Grid.Rows(RowNum).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(retUDT.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        ' Recalculation order: cell and grid recalcs, row settings, then discount, then markup
        ' with fromCurrentRow True so RowNum is kept, and the posting-account row setting last.
        GridCellEditCalculate_Consumed(0, RowNum, True)
        GridEditCalculate_Consumed(0, RowNum, True)
        UpdateRowSetting_Consumed(RowNum, 0, 0)
        UpdateRowSetting_Consumed(RowNum, 0, 0)
        CalculateDis_Consumed(RowNum, True)
        CalculateMark_Consumed(RowNum, True)
        UpdateRowSetting_Consumed(RowNum, GrdTag_AccountPost, 0)

        ' loadProg runs before the progress bar is hidden and the form is re-enabled.
        loadProg()
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        Me.Enabled = True

    End Sub

#End Region

End Class
