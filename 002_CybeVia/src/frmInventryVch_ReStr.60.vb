' Recalculates one line of the form's item grid: its discounted price, net amount and per-unit net
' prices in the main, alternate and sub units, and writes the result into the tran2 table.
' CalculateDis starts from the list price of the line's pricing unit, can reduce it through up to
' five discount steps read from the disstructure table, and converts the result across units with
' the ConF factor cells. The grid cells are both input and output, so prices written early in a
' call are read back later in the same call. ListPriceMU can be rewritten, so a repeated call on
' the same line can start from a different price.
Imports ADODB

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on one grid row and returns nothing. Its results are the row's price, amount and
    ''' discount cells plus an UPDATE of the matching tran2 row. PerUnitSelection picks which unit's
    ''' list price is used, and Unit picks which quantity multiplies the price. Each test compares
    ''' unit names held in cells against MainUnit, AltUnit and SubUnit in that order, so when two of
    ''' those cells hold the same name the first comparison in each chain wins.
    ''' </summary>
    Private Sub CalculateDis(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        ' RowNumber is ByRef: unless fromCurrentRow is True, it is replaced by the grid's current
        ' row index, and the caller's variable sees the change. A caller that passes a row number
        ' without fromCurrentRow = True therefore recalculates the current row, not the one it
        ' passed. With no current row, CurrentRow is Nothing and reading Index throws.
        If fromCurrentRow = False Then
            RowNumber = KpGridW1.Grid.CurrentRow.Index
        End If

        ' Slot index for the structure rows. The k-th row in srno order fills slot k, and slot k
        ' is paired with discount cell k+1 in the steps below.
        Dim dd As Integer = 0

        ' Values of the five discount cells, read only after the cells are normalised and
        ' discountDecimalsetting has run.
        Dim Dis1 As Double = 0
        Dim Dis2 As Double = 0
        Dim Dis3 As Double = 0
        Dim Dis4 As Double = 0
        Dim Dis5 As Double = 0

        Dim TotalDisAmt As Double = 0
        Dim StaticDiscount As Double = 0

        ' ItemPrice is the running per-unit price: it starts at a list price, each discount step
        ' replaces it, and its final value becomes AfterDiscount and NetPriceAllUnit. ItemmrP
        ' keeps the starting list price, which ListPrice-based percent steps and the DisAmt cells
        ' use as their base.
        Dim ItemPrice As Double = 0
        Dim ItemmrP As Double = 0
        Dim lnamt As Double = 0

        ' Quantity from the Qty cell. The DisAmt cells scale by it, and Amount steps spread a flat
        ' discount over it.
        Dim Qtyl As Double = 0

        Dim ChangeUnitQty As Double = 0

        Dim TotDis As Double = 0

        ' With VchSer.ItmDiscount False, ChangeUnitQty becomes the quantity in the pricing unit
        ' times RatePerUnit. For example, AltQty 12 at rate 2.5 gives 30 before KPCurrencyFormat.
        ' The same figure is worked out again after the prices are settled, using the RatePerUnit
        ' stored by then.
        If VchSer.ItmDiscount = False Then
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ChangeUnitQty = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ChangeUnitQty = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ChangeUnitQty = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If

        ' Seeds AfterDiscount with the main-unit list price. The pricing-unit branches near the
        ' end overwrite it, so it keeps this value only when PerUnitSelection matches none of
        ' MainUnit, AltUnit or SubUnit.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value


        ' Labels for each structure row: NatureDiscArr holds the kind of step, and DiscValCalOnArr
        ' holds the base a percent step is taken on. Slots for rows that do not exist, or whose
        ' codes match no branch, stay Nothing and so match no step.
        Dim NatureDiscArr(4) As String
        Dim DiscValCalOnArr(4) As String
        Dim cntrrow As Integer
        Dim strQuery As String
        Dim Rsobj As Recordset
        cntrrow = 0
        ' An empty or missing DisStructure code takes the plain path, where the list price is used
        ' without discount steps; any other value takes the discount-step path. In Visual Basic,
        ' Or evaluates both sides, so both comparisons always run.
        If Len(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) = 0 Or KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value = Nothing Then
            ' Plain path: the price comes from the list price of the pricing unit. ItemmrP is set
            ' only for the main unit.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                ItemmrP = ItemPrice
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

            ' If the pricing unit gave a price of 0, fall back to the list price of the line's
            ' Unit. ItemPrice = 0 is part of each test, so a non-zero price found above is kept.
            If ItemPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                ItemmrP = ItemPrice
            ElseIf ItemPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value

                ' For the alternate Unit the price is derived per main unit from the amount.
                ' AltQty 12 at RatePerUnit 2.5 gives NetAmt 30, and with MainQty 3 ItemPrice
                ' becomes 10. MainQty has to be non-zero for this division to give a price.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value
            ElseIf ItemPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

            ' Copies the pricing unit's list price, at two decimals, into its NetPrice cell.
            ' RatePerUnit is rewritten for the main and sub units but left as it was for the
            ' alternate unit.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value, 2)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value, 2)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, 2)
            End If

        Else


            dd = 0

            ' Reads the steps of the structure in srno order. Val keeps only the leading number of
            ' the DisStructure cell, so a code such as "12A" selects mastercode 12.
            strQuery = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) & "  order by srno"
            Rsobj = New ADODB.Recordset
            ' The recordset that RunSqlQueryReturn hands back is read to EOF, then closed and
            ' released before any step is applied.
            Rsobj = GlobalConstant.C_EQ.RunSqlQueryReturn(strQuery, 1)

            With Rsobj

                ' With no rows the loop does nothing, every slot stays Nothing, and the steps
                ' leave ItemPrice at the list price.
                Do Until Rsobj.EOF
                    ' naturedisc 0 and 5 are percent kinds and also carry ValueCalOn (0 Item
                    ' Price, 1 Item MRP, 2 Item ListPrice). For the other codes ValueCalOn is not
                    ' read, and the base slot stays Nothing.
                    If .Fields("naturedisc").Value = 0 Then
                        NatureDiscArr(dd) = "Percent"

                        If .Fields("ValueCalOn").Value = 0 Then
                            DiscValCalOnArr(dd) = "Item Price"
                        ElseIf .Fields("ValueCalOn").Value = 1 Then
                            DiscValCalOnArr(dd) = "Item MRP"
                        ElseIf .Fields("ValueCalOn").Value = 2 Then
                            DiscValCalOnArr(dd) = "Item ListPrice"
                        End If

                    ' The steps test only for "Percent" and "Amount". A row labelled "Percent
                    ' Inc", "Main Qty", "Alt Qty" or "Sub Qty" therefore matches no step and
                    ' leaves ItemPrice and its DisAmt cell untouched.
                    ElseIf .Fields("naturedisc").Value = 5 Then
                        NatureDiscArr(dd) = "Percent Inc"

                        If .Fields("ValueCalOn").Value = 0 Then
                            DiscValCalOnArr(dd) = "Item Price"
                        ElseIf .Fields("ValueCalOn").Value = 1 Then
                            DiscValCalOnArr(dd) = "Item MRP"
                        ElseIf .Fields("ValueCalOn").Value = 2 Then
                            DiscValCalOnArr(dd) = "Item ListPrice"
                        End If

                    ElseIf .Fields("naturedisc").Value = 1 Then
                        NatureDiscArr(dd) = "Amount"
                    ElseIf .Fields("naturedisc").Value = 2 Then
                        NatureDiscArr(dd) = "Main Qty"
                    ElseIf .Fields("naturedisc").Value = 3 Then
                        NatureDiscArr(dd) = "Alt Qty"
                    ElseIf .Fields("naturedisc").Value = 4 Then
                        NatureDiscArr(dd) = "Sub Qty"
                    End If

                    .MoveNext()
                    ' dd advances for every row, matched or not, so the slots stay aligned with
                    ' srno positions. The arrays have five slots (0 to 4); a sixth row whose
                    ' naturedisc matches a code would index past them and raise an exception.
                    dd = dd + 1
                Loop

            End With
            Rsobj.Close()
            Rsobj = Nothing

            ' Blank or non-numeric discount cells are set to 0, so the reads into Double below get
            ' a number. Val reads only a leading number, so a cell holding "abc" also becomes 0.
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value) = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value = 0
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value) = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value = 0
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value) = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value = 0
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value) = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value = 0
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value) = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value = 0
            End If

            ' Runs after the zero normalisation and before the values are read, so any change it
            ' makes to the discount cells is what the steps use.
            Call discountDecimalsetting(RowNumber)

            Dis1 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value
            Dis2 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value
            Dis3 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value
            Dis4 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value
            Dis5 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value

            ' Base prices for the steps: ItemPrice and ItemmrP both start at the pricing unit's
            ' list price. If PerUnitSelection matches no unit, both keep their initial 0 and every
            ' step works on 0.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                ItemmrP = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                ItemmrP = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
                ItemmrP = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

            ' lnamt starts at the list price. Item Price percent steps reset it to the list price
            ' minus the current price.
            lnamt = ItemmrP
            Qtyl = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value


            ' Step 1, percent on Item Price, compounds on the current price. Example: list price
            ' 100, Qty 2 and Dis1 10 give ItemPrice 90. DisAmt1 gets 2 × 100 × 10 / 100 = 20,
            ' always figured on the starting list price. TotalDisAmt adds Dis1 percent of the
            ' already reduced price, which is 9.
            If NatureDiscArr(0) = "Percent" And DiscValCalOnArr(0) = "Item Price" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis1 * ItemPrice / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat((Qtyl * ItemmrP * Dis1 / 100), 2)
                lnamt = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis1 * ItemPrice / 100)
            ElseIf NatureDiscArr(0) = "Percent" And DiscValCalOnArr(0) = "Item ListPrice" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis1 * ItemmrP / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat((Dis1 * ItemmrP / 100 * Qtyl), 2)
                StaticDiscount = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis1 * ItemmrP / 100)
            ElseIf NatureDiscArr(0) = "Percent" And DiscValCalOnArr(0) = "Item MRP" Then
            ElseIf NatureDiscArr(0) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(((ItemPrice * Qtyl) - (Dis1)) / Qtyl, 2)
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value
            End If

            ' Step 2 applies the same rules with Dis2 and DisAmt2 to the price step 1 left. Price
            ' 90 with Dis2 5 on Item Price gives 85.5, while on Item ListPrice it gives 90 - 5 =
            ' 85.
            If NatureDiscArr(1) = "Percent" And DiscValCalOnArr(1) = "Item Price" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis2 * ItemPrice / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat((Qtyl * ItemmrP * Dis2 / 100), 2)
                lnamt = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis2 * ItemPrice / 100)
            ElseIf NatureDiscArr(1) = "Percent" And DiscValCalOnArr(1) = "Item ListPrice" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis2 * ItemmrP / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat((Dis2 * ItemmrP / 100 * Qtyl), 2)
                StaticDiscount = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis2 * ItemmrP / 100)
            ElseIf NatureDiscArr(1) = "Percent" And DiscValCalOnArr(1) = "Item MRP" Then
            ElseIf NatureDiscArr(1) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(((ItemPrice * Qtyl) - (Dis2)) / Qtyl, 2)
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value
            End If

            ' Step 3 uses the third structure row, with Dis3 and DisAmt3. Order matters, because
            ' each percent-on-price step works on the price the earlier steps produced.
            If NatureDiscArr(2) = "Percent" And DiscValCalOnArr(2) = "Item Price" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis3 * ItemPrice / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat((Qtyl * ItemmrP * Dis3 / 100), 2)
                lnamt = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis3 * ItemPrice / 100)
            ElseIf NatureDiscArr(2) = "Percent" And DiscValCalOnArr(2) = "Item ListPrice" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis3 * ItemmrP / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat((Dis3 * ItemmrP / 100 * Qtyl), 2)
                StaticDiscount = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis3 * ItemmrP / 100)
            ElseIf NatureDiscArr(2) = "Percent" And DiscValCalOnArr(2) = "Item MRP" Then
            ElseIf NatureDiscArr(2) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(((ItemPrice * Qtyl) - (Dis3)) / Qtyl, 2)
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value
            End If

            ' Step 4 uses the fourth structure row, with Dis4 and DisAmt4, on the price steps 1 to
            ' 3 left.
            If NatureDiscArr(3) = "Percent" And DiscValCalOnArr(3) = "Item Price" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis4 * ItemPrice / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat((Qtyl * ItemmrP * Dis4 / 100), 2)
                lnamt = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis4 * ItemPrice / 100)
            ElseIf NatureDiscArr(3) = "Percent" And DiscValCalOnArr(3) = "Item ListPrice" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis4 * ItemmrP / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat((Dis4 * ItemmrP / 100 * Qtyl), 2)
                StaticDiscount = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis4 * ItemmrP / 100)
            ElseIf NatureDiscArr(3) = "Percent" And DiscValCalOnArr(3) = "Item MRP" Then
            ElseIf NatureDiscArr(3) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(((ItemPrice * Qtyl) - (Dis4)) / Qtyl, 2)
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value
            End If

            ' Step 5 uses the last slot the arrays have, with Dis5 and DisAmt5. Its result is the
            ' discounted price the unit conversion below starts from.
            If NatureDiscArr(4) = "Percent" And DiscValCalOnArr(4) = "Item Price" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis5 * ItemPrice / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat((Qtyl * ItemmrP * Dis5 / 100), 2)
                lnamt = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis5 * ItemPrice / 100)
            ElseIf NatureDiscArr(4) = "Percent" And DiscValCalOnArr(4) = "Item ListPrice" Then
                ItemPrice = GlobalConstant.KPCurrencyFormat(ItemPrice - (Dis5 * ItemmrP / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat((Dis5 * ItemmrP / 100 * Qtyl), 2)
                StaticDiscount = ItemmrP - ItemPrice
                TotalDisAmt = TotalDisAmt + (Dis5 * ItemmrP / 100)
            ElseIf NatureDiscArr(4) = "Percent" And DiscValCalOnArr(4) = "Item MRP" Then
            ElseIf NatureDiscArr(4) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(((ItemPrice * Qtyl) - (Dis5)) / Qtyl, 2)
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value
            End If


            ' When the line's Unit is the main unit, the discounted price is turned into net
            ' prices for the pricing unit and the other units through the ConF factor cells, and
            ' ItemPrice is then reloaded from NetPriceMU. For an alternate or sub Unit, the
            ' stepped price is dropped in favour of that unit's list price.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then

                ' Main pricing unit with MainQty 0: NetAmt is the price of one unit. A negative
                ' MainQty matches neither test and leaves both cells as they were.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                    ' With a positive MainQty, NetPriceMU takes the discounted price, but NetAmt
                    ' is MainQty times RatePerUnit, not times ItemPrice. The main pricing-unit
                    ' branch near the end recomputes NetAmt from ItemPrice.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' Alternate pricing unit: ConFTypeAU is compared with the text AltUnit & "/" &
                ' MainUnit. On a match, the alternate price times ConFAU gives NetPriceMU.
                ' Otherwise the price is divided by ConFAU (with AltQty 0) or taken from the
                ' amount (with AltQty set).
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                    If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) = 0 Then
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            ' Example: ItemPrice 5 and ConFAU 12, with ConFTypeAU equal to that
                            ' text, give NetPriceMU 60. With any other ConFTypeAU, the divide
                            ' branch gives 5 / 12.
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else

                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                    Else
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        Else
                            ' NetAmt is rebuilt from AltQty and RatePerUnit, and NetPriceMU is
                            ' that amount per main unit. AltQty 24 at 2.5 is 60, and with MainQty
                            ' 2 that is 30.
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If

                    End If
                    ' NetPriceAU and RatePerUnit take the discounted alternate price. NetPriceSU
                    ' divides whatever NetAmt now holds, from this call or an earlier one, by
                    ' SubQty.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                End If


                ' Sub pricing unit: the branch is chosen by which pair of unit names, joined with
                ' "/", ConFTypeSU equals. The sub price is converted upward with ConFSU, and also
                ' with ConFAU where the chain runs through the alternate unit.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then

                    ' SubUnit/MainUnit: NetPriceMU is the sub price times ConFSU, for example 2 ×
                    ' 10 = 20. NetPriceSU keeps the sub price.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        ' AltUnit/SubUnit: the alternate price is the sub price divided by ConFSU
                        ' (2 / 10 = 0.2). The main price is then derived from NetPriceAU or from
                        ' the quantities.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        ' With MainQty 0, the main price comes from the NetPriceAU just written,
                        ' multiplied or divided by ConFAU according to the same AltUnit/MainUnit
                        ' test used above.
                        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                        Else
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                ' With MainQty set, NetPriceMU is SubQty × price ÷ MainQty when
                                ' ConFTypeAU is AltUnit/MainUnit (e.g. 20 × 0.5 / 2 = 5), and
                                ' SubQty × price × MainQty otherwise.
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ItemPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ItemPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                        End If
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                        ' MainUnit/SubUnit: with either quantity at 0, the main price is the sub
                        ' price divided by ConFSU. Otherwise it is the undiscounted ListPriceSU
                        ' times SubQty per MainQty at two decimals, for example 3 × 20 / 2 = 30.
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, 2)
                        End If

                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    Else
                        ' SubUnit/AltUnit: with SubQty 0, the main price is reached through both
                        ' factors, in a form that depends on whether ConFTypeAU is
                        ' MainUnit/AltUnit or AltUnit/MainUnit. With SubQty set, it is the amount
                        ' SubQty × RatePerUnit per MainQty.
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) = 0 Then
                                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                        ' Example: price 2, ConFSU 6 and ConFAU 3 give 2 × 6 / 3 =
                                        ' 4 for MainUnit/AltUnit, and 2 × 3 × 6 = 36 for
                                        ' AltUnit/MainUnit on the next branch.
                                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice * (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value) / CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    End If
                                Else
                                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice * (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value) / CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    End If
                                End If
                            Else

                                ' NetAmt is rebuilt here from SubQty and RatePerUnit, so the line
                                ' amount follows the rate rather than ItemPrice. MainQty has to be
                                ' non-zero for NetPriceMU.
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                        End If
                    End If


                End If


                ' ItemPrice and ItemmrP are reloaded from NetPriceMU. The main price written
                ' above, or the cell's previous value if no branch wrote it, is what the rest of
                ' the method starts from.
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
                ItemmrP = ItemPrice
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ' For an alternate or sub Unit, the stepped price is replaced by that unit's list
                ' price, so the capture below takes this list price rather than a discounted one.
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

        End If


        ' ItemPrice is reset here to the list price of the line's Unit, whichever branch ran
        ' above, and ListPriceAllUnit takes it. When the line has a structure and that Unit is also
        ' the pricing unit, the discounted price the steps left is taken back after it for the
        ' rest of the method. If Unit matches none of the three units, ItemPrice keeps its last
        ' value.
        Dim DiscountedPrice As Double = ItemPrice
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
            ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            ItemmrP = ItemPrice
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
            ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
            ItemPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
        End If
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, 2)
        If Len(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) > 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then ItemPrice = DiscountedPrice
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' From here on, ItemPrice is the per-unit price used for AfterDiscount, NetPriceAllUnit
        ' and the amounts.
        ItemmrP = ItemPrice
        ' ChangeUnitQty is worked out again with the RatePerUnit that the code above may have
        ' rewritten.
        If VchSer.ItmDiscount = False Then
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ChangeUnitQty = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ChangeUnitQty = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ChangeUnitQty = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If

        ' Main pricing unit: the amount is the quantity of the line's Unit times ItemPrice. For
        ' example, Unit main, MainQty 4 and ItemPrice 25 give NetAmt 100.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If

            ' NetPriceMU is first NetAmt per Qty, then NetAmt per MainQty when MainQty is
            ' positive, and the second value wins. A zero or negative quantity skips its division
            ' and leaves the cell as it was.
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If

            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Alternate and sub prices are the same amount per their own quantity. For example,
            ' 100 over AltQty 48 gives about 2.08 before formatting with ItemPriceDecimal.
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If

            ' tran2 is updated here only for a non-zero price. A zero price is left to the check
            ' at the end of the method.
            If ItemPrice <> 0 Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                    ' The table computes NetAmt and the per-unit prices from its own MainQty,
                    ' AltQty and SubQty, not from the grid, and only for a row with MainQty <> 0.
                    ' The row is found by SrNo equal to the zero-based grid index and by FormID,
                    ' with quotes in FormID doubled for the SQL string literal.
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ItemPrice & ",NetPriceAllUnit = " & ItemPrice & "  ,NetAmt =  MainQty * " & ItemPrice & ", NetPriceMU = (MainQty * " & ItemPrice & ")/MainQty , NetPriceAU = (MainQty * " & ItemPrice & ")/AltQty , NetPriceSU = (MainQty * " & ItemPrice & ")/SubQty  where SrNo = " & RowNumber & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"
                Else
                    ' Without a positive MainQty, NetPriceMU is set to the price itself, and
                    ' NetAmt still follows the table's MainQty.
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ItemPrice & ",NetPriceAllUnit = " & ItemPrice & "  ,NetAmt =  MainQty * " & ItemPrice & ", NetPriceMU =  " & ItemPrice & "   where SrNo = " & RowNumber & "   and FormID = '" & Replace(FormID, "'", "''") & "'"
                End If
                ' The command text and its result are kept in tmpQry_vchdata and rss_vchData,
                ' which are declared outside this method.
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            ' Alternate pricing unit: AfterDiscount is formatted to two decimals here, where the
            ' main branch uses ItemPriceDecimal.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                    ' NetAmt comes from AltQty and RatePerUnit, and the price per main unit is
                    ' derived from it. AltQty 24 at 2.5 is 60, which over MainQty 2 is 30.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                    If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) <> 0 Then
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    ' ListPriceMU takes NetPriceAllUnit: the derived price, or the discounted
                    ' price when NetAmt is 0. The plain path, the step path and the list-price
                    ' reset all start from ListPriceMU, so a later call on this line starts from
                    ' this value.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                End If
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ' For an alternate or sub Unit, the amount is that unit's quantity times the
                ' discounted price.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If


            ' NetPriceAllUnit becomes the amount per quantity of the line's Unit when that
            ' quantity is positive, replacing the price written at the top of this branch.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
                End If

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value
                End If

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value

                End If

            End If


            ' With a zero price, tran2 receives the grid's net cells as they stand, after
            ' NetPriceAllUnit is set to NetPriceMU.
            If ItemPrice = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU =  " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value & " , NetPriceAU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU =  " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value & " where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            Else
                If ItemPrice <> 0 Then
                    ' With MainQty 0, only AfterDiscount, NetPriceAllUnit and NetAmt are written.
                    ' Otherwise the table also derives NetPriceMU and NetPriceSU from its own
                    ' AltQty and the price, while NetPriceAU comes from the grid.
                    If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                        tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ItemPrice & ",NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & "  where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                    Else
                        tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ItemPrice & ",NetPriceAllUnit = " & ItemPrice & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = (AltQty * " & ItemPrice & ")/MainQty , NetPriceAU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU = (AltQty * " & ItemPrice & ")/SubQty  where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                    End If

                    rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

            End If
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            ' Sub pricing unit: AfterDiscount is at two decimals, as in the alternate branch.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' RatePerUnit takes NetPriceSU as the sub-unit conversion or the plain path left it,
            ' so that result becomes the line's rate.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value

            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ' NetAmt is the quantity of the line's Unit times ItemPrice, the same rule as in
                ' the other pricing branches.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * ItemPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            End If

            ' NetPriceMU and NetPriceAU are the amount per their positive quantity. NetPriceSU is
            ' not recomputed in this branch and keeps its earlier value.
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' NetPriceAllUnit follows the line's Unit: the main or alternate per-unit price, or
            ' ItemPrice at two decimals for the sub unit. Each applies only when that unit's
            ' quantity is positive.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
            End If

            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value
            End If
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ItemPrice, 2)
            End If

            ' tran2 gets NetPriceMU and NetPriceAU as NetAmt over its own MainQty and AltQty only
            ' when both grid quantities are positive. Otherwise only the sub price, the amount and
            ' the overall price are written.
            If ItemPrice <> 0 Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ItemPrice & ",NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = ( " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ")/MainQty , NetPriceAU = ( " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ")/AltQty , NetPriceSU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                Else
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ItemPrice & ",NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceSU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                End If
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        End If


        ' Runs after whichever pricing branch ran, or none. A zero price together with a zero
        ' NetPriceAllUnit zeroes NetAmt in tran2 only; the grid's NetAmt cell is not changed here.
        If ItemPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = 0 Then
            tmpQry_vchdata = "UPDATE tran2 SET NetAmt =  0   where SrNo = " & RowNumber & "   and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If

    End Sub


End Class
