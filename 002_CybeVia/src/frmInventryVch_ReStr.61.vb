' Recomputes one line of an inventory voucher grid after its price or discount inputs change. It
' picks a base list price for the row, runs up to five discount steps loaded from a discount
' structure in the database, and turns the resulting unit price into net prices for the main,
' alternate and sub units plus a net amount. The grid row is both input and output: quantities,
' unit names, conversion factors and list prices are read from its cells, and the derived figures
' are written back into them. The same figures are then written to the tran2 record whose SrNo
' equals the grid row index and whose FormID is this form's, so the stored line follows the grid.
' A row with no discount structure simply takes the list price of its pricing unit.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on one grid row. Both parameters are ByRef and fromCurrentRow defaults to False, so a
    ''' call without fromCurrentRow = True ignores the RowNumber passed in. It uses the selected row
    ''' instead and writes that index back into the caller's variable. A caller that recalculates a
    ''' row other than the selected one, for example in a loop over all rows, must pass True. The
    ''' row index is also the SrNo that every UPDATE below uses to find the matching tran2 record.
    ''' </summary>
    Private Sub CalculateDis_Re(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        If fromCurrentRow = False Then RowNumber = KpGridW1.Grid.CurrentRow.Index
        Dim Discount1 As Double = 0
        Dim Discount2 As Double = 0
        Dim Discount3 As Double = 0
        Dim Discount4 As Double = 0
        Dim Discount5 As Double = 0
        Dim cnt As Integer
        Dim Qrystr As String
        Dim ListPrice As Double = 0
        Dim DiscountAmt As Double = 0
        Dim mainqty As Double = 0
        Dim discountAmt1 As Double = 0
        Dim discountAmt2 As Double = 0
        Dim discountAmt3 As Double = 0
        Dim discountAmt4 As Double = 0
        Dim discountAmt5 As Double = 0
        Dim varMRP As Double = 0
        Dim DummyVar1 As Double
        If VchSer.ItmDiscount = False Then
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                DummyVar1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                DummyVar1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                DummyVar1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If
        ' AfterDiscount is first seeded with the undiscounted list price of the row's unit column
        ' (main, alternate or sub). The three arms near the end overwrite it with the discounted
        ' price when the pricing unit matches one of the three units, and otherwise this seed
        ' stays. If the unit column matches none of the units, the cell keeps whatever it held
        ' before.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
        End If

        ' There is one slot per structure row, five slots in all (0 to 4). CalType holds the kind and
        ' Basedon the base a percent is taken from. A structure with more than five rows would index
        ' past these arrays and throw.
        Dim CalType(4) As String
        Dim Basedon(4) As String
        ' A blank or Nothing structure cell means there is no discount chain, because Len of
        ' Nothing is 0 and both tests are evaluated. In this branch the price is just the list
        ' price of the pricing unit, falling back to the unit column, and the rate and net-price
        ' cells are reset to it.
        If Len(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) = 0 Or KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value = vbNullString Then
            ' The pricing unit (PerUnitSelection) decides which of the three stored list prices is
            ' used. varMRP is set only for the main unit, and it is not read again in this branch
            ' before being reassigned after the If.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                varMRP = ListPrice
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If
            ' If the pricing unit gave a price of 0, the unit column is tried instead. Each arm
            ' tests ListPrice = 0 again, so at most one fallback runs and a nonzero price found
            ' above is kept.
            If ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                varMRP = ListPrice
            ElseIf ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                ' For an alternate unit column, the fallback turns a rate per alternate unit into
                ' a price per main unit: NetAmt = AltQty × RatePerUnit, then ListPrice = NetAmt ÷
                ' MainQty. The alternate list price read on the line before is replaced by this
                ' result. Example: AltQty 10, rate 5 and MainQty 2 give NetAmt 50 and ListPrice
                ' 25.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value
            ElseIf ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

            ' Without a structure, the rate and the pricing unit's net price are reset to the
            ' undiscounted list price at two decimals, replacing any earlier discounted value in
            ' those cells.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value, 2)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ' For the alternate unit only NetPriceAU is reset, and RatePerUnit keeps its
                ' current value. The sub-unit arm runs only when the sub and alternate unit names
                ' differ.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value, 2)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, 2)
            End If
        Else
            cnt = 0
            ' Loads the records of the discount structure whose mastercode is the row's structure
            ' code, in srno order. That order decides which slot each record fills, and so which
            ' of the Discount1 to Discount5 cells each step uses. Because of CDbl, the structure
            ' cell must hold a number, or the conversion throws before any query runs.
            Qrystr = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) & "  order by srno"
            Dim rsTmp As ADODB.Recordset
            rsTmp = New ADODB.Recordset
            rsTmp = C_EQ.RunSqlQueryReturn(Qrystr, 1)
            ' Each record fills the next slot. An empty result leaves all five slots as Nothing,
            ' so none of the steps below match and the price stays at the base list price of the
            ' unit column.
            Do While Not rsTmp.EOF
                ' The naturedisc codes map as 0 Percent, 5 Percent Inc, 1 Amount, 2 Main Qty, 3
                ' Alt Qty and 4 Sub Qty. Only the two percent kinds read ValueCalOn (0 Item Price,
                ' 1 Item MRP, 2 Item ListPrice). Any other code leaves its slot as Nothing while
                ' cnt still advances, so that step matches nothing below.
                If rsTmp.fields("naturedisc").value = 0 Then
                    CalType(cnt) = "Percent"
                    If rsTmp.fields("ValueCalOn").value = 0 Then
                        Basedon(cnt) = "Item Price"
                    ElseIf rsTmp.fields("ValueCalOn").value = 1 Then
                        Basedon(cnt) = "Item MRP"
                    ElseIf rsTmp.fields("ValueCalOn").value = 2 Then
                        Basedon(cnt) = "Item ListPrice"
                    End If
                ElseIf rsTmp.fields("naturedisc").value = 5 Then
                    CalType(cnt) = "Percent Inc"
                    If rsTmp.fields("ValueCalOn").value = 0 Then
                        Basedon(cnt) = "Item Price"
                    ElseIf rsTmp.fields("ValueCalOn").value = 1 Then
                        Basedon(cnt) = "Item MRP"
                    ElseIf rsTmp.fields("ValueCalOn").value = 2 Then
                        Basedon(cnt) = "Item ListPrice"
                    End If
                ElseIf rsTmp.fields("naturedisc").value = 1 Then
                    CalType(cnt) = "Amount"
                ElseIf rsTmp.fields("naturedisc").value = 2 Then
                    CalType(cnt) = "Main Qty"
                ElseIf rsTmp.fields("naturedisc").value = 3 Then
                    CalType(cnt) = "Alt Qty"
                ElseIf rsTmp.fields("naturedisc").value = 4 Then
                    CalType(cnt) = "Sub Qty"
                End If
                rsTmp.MoveNext
                cnt = cnt + 1
            Loop
            rsTmp.close
            rsTmp = Nothing
            ' Blank or non-numeric discount cells become 0 before they are copied into Double
            ' locals. An empty cell is therefore treated as no discount instead of failing the
            ' conversion. Val returns 0 for an empty string or for text that does not start with a
            ' number.
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value) = 0 Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value = 0
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value) = 0 Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value = 0
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value) = 0 Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value = 0
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value) = 0 Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value = 0
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value) = 0 Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value = 0
            ' discountDecimalsetting runs after the zero-fill and before the five values are read,
            ' so the chain below uses the cells as that call leaves them.
            discountDecimalsetting(RowNumber)
            Discount1 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value
            Discount2 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value
            Discount3 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value
            Discount4 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value
            Discount5 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value

            ' The chain starts from the list price of the unit column, not of the pricing unit.
            ' varMRP keeps this undiscounted base for the whole chain, and ListPrice carries the
            ' running discounted price from step to step. The ListPrice-based percent steps, and
            ' every DisAmt of a percent step, take their share from the base.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                varMRP = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                varMRP = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
                varMRP = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

            ' mainqty comes from the Qty cell, not from MainQty. It scales percent discounts into
            ' line amounts and divides the Amount step, so an Amount step relies on a nonzero Qty.
            mainqty = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value

            ' Step 1 of at most five. A percent on Item Price compounds, because it takes the
            ' percent of the running price. DisAmt1, however, is Qty × base × percent, taken from
            ' the undiscounted base. Example: base 100, Qty 3 and 10% give ListPrice 90 and
            ' DisAmt1 30. A following 5% on Item Price gives 85.50, with DisAmt2 = 3 × 100 × 5% =
            ' 15.
            If CalType(0) = "Percent" And Basedon(0) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Discount1 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat((mainqty * varMRP * Discount1 / 100), 2)
                DiscountAmt = varMRP - ListPrice
                discountAmt1 = discountAmt1 + (ListPrice * Discount1 / 100)
            ElseIf CalType(0) = "Percent" And Basedon(0) = "Item ListPrice" Then
                ' A percent on Item ListPrice does not compound: each such step takes the percent
                ' of the base varMRP off the running price. Example: base 100 with 10% then 5%,
                ' both on ListPrice, gives 90 then 85, against 85.50 when compounded on Item
                ' Price.
                ListPrice = KPCurrencyFormat(ListPrice - (varMRP * Discount1 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat((varMRP * Discount1 / 100) * mainqty, 2)
                discountAmt1 = varMRP - ListPrice
                discountAmt1 = discountAmt1 + (varMRP * Discount1 / 100)
            ElseIf CalType(0) = "Percent" And Basedon(0) = "Item MRP" Then

            ElseIf CalType(0) = "Amount" Then
                ' An Amount step subtracts a whole-line amount and spreads it over Qty: (price ×
                ' Qty − amount) ÷ Qty, rounded to two places. The DisAmt cell receives this net
                ' unit price rather than the discount itself. ListPrice is read back from that
                ' cell, so the rounded value carries on. Example: price 90, Qty 3 and amount 30
                ' give (270 − 30) ÷ 3 = 80.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(((ListPrice * mainqty) - Discount1) / mainqty, 2)
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value
            End If
            ' Steps 2 to 5 repeat step 1 with slots 1 to 4, cells Discount2 to Discount5, and
            ' DisAmt2 to DisAmt5. Each step starts from the price left by the previous one, so the
            ' order of structure records changes the result when kinds are mixed. Example: base
            ' 100, Qty 1, amount 10 then 10% on Item Price gives 81, while the reverse order gives
            ' 80.
            If CalType(1) = "Percent" And Basedon(1) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Discount2 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat((mainqty * varMRP * Discount2 / 100), 2)
                DiscountAmt = varMRP - ListPrice
                discountAmt2 = discountAmt2 + (ListPrice * Discount2 / 100)
            ElseIf CalType(1) = "Percent" And Basedon(1) = "Item ListPrice" Then
                ListPrice = KPCurrencyFormat(ListPrice - (varMRP * Discount2 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat((varMRP * Discount2 / 100) * mainqty, 2)
                discountAmt2 = varMRP - ListPrice
                discountAmt2 = discountAmt2 + (varMRP * Discount2 / 100)
            ElseIf CalType(1) = "Percent" And Basedon(1) = "Item MRP" Then

            ElseIf CalType(1) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(((ListPrice * mainqty) - Discount2) / mainqty, 2)
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value
            End If

            If CalType(2) = "Percent" And Basedon(2) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Discount3 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat((mainqty * varMRP * Discount3 / 100), 2)
                DiscountAmt = varMRP - ListPrice
                discountAmt3 = discountAmt3 + (ListPrice * Discount3 / 100)
            ElseIf CalType(2) = "Percent" And Basedon(2) = "Item ListPrice" Then
                ListPrice = KPCurrencyFormat(ListPrice - (varMRP * Discount3 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat((varMRP * Discount3 / 100) * mainqty, 2)
                discountAmt3 = varMRP - ListPrice
                discountAmt3 = discountAmt3 + (varMRP * Discount3 / 100)
            ElseIf CalType(2) = "Percent" And Basedon(2) = "Item MRP" Then

            ElseIf CalType(2) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(((ListPrice * mainqty) - Discount3) / mainqty, 2)
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value
            End If

            If CalType(3) = "Percent" And Basedon(3) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Discount4 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat((mainqty * varMRP * Discount4 / 100), 2)
                DiscountAmt = varMRP - ListPrice
                discountAmt4 = discountAmt4 + (ListPrice * Discount4 / 100)
            ElseIf CalType(3) = "Percent" And Basedon(3) = "Item ListPrice" Then
                ListPrice = KPCurrencyFormat(ListPrice - (varMRP * Discount4 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat((varMRP * Discount4 / 100) * mainqty, 2)
                discountAmt4 = varMRP - ListPrice
                discountAmt4 = discountAmt4 + (varMRP * Discount4 / 100)
            ElseIf CalType(3) = "Percent" And Basedon(3) = "Item MRP" Then

            ElseIf CalType(3) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(((ListPrice * mainqty) - Discount4) / mainqty, 2)
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value
            End If

            ' Step 5 is the last one. The ListPrice left after it is the final discounted unit
            ' price used for all net prices below.
            If CalType(4) = "Percent" And Basedon(4) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Discount5 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat((mainqty * varMRP * Discount5 / 100), 2)
                DiscountAmt = varMRP - ListPrice
                discountAmt5 = discountAmt5 + (ListPrice * Discount5 / 100)
            ElseIf CalType(4) = "Percent" And Basedon(4) = "Item ListPrice" Then
                ListPrice = KPCurrencyFormat(ListPrice - (varMRP * Discount5 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat((varMRP * Discount5 / 100) * mainqty, 2)
                discountAmt5 = varMRP - ListPrice
                discountAmt5 = discountAmt5 + (varMRP * Discount5 / 100)
            ElseIf CalType(4) = "Percent" And Basedon(4) = "Item MRP" Then

            ElseIf CalType(4) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(((ListPrice * mainqty) - Discount5) / mainqty, 2)
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value
            End If
            ' Converts the final price into per-unit net prices only when the unit column is the
            ' main unit. For alternate or sub unit columns no cell changes here, and the common
            ' code after this branch sets the net figures.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' Pricing in the main unit: with no MainQty the net amount is one unit's price,
                ' and otherwise it is MainQty × price. Example: price 80 and MainQty 3 give NetAmt
                ' 240.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' Pricing in the alternate unit. ConFTypeAU holds text of the form unit/unit. When
                ' it reads alternate/main, the factor ConFAU is multiplied in to reach the
                ' main-unit price; in any other form it is divided. Example: price 5 and ConFAU 12
                ' give 60 for alternate/main, and 5 ÷ 12 (about 0.42) otherwise.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                    If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) = 0 Then
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                    Else
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            ' With an AltQty and a factor not in alternate/main form, the
                            ' main-unit price comes from the amount instead: NetAmt = AltQty ×
                            ' RatePerUnit, then NetPriceMU = NetAmt ÷ MainQty.
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                    End If
                    ' The alternate-unit price and the rate both become the final price.
                    ' NetPriceSU spreads over SubQty whatever NetAmt the cell holds at this point.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                End If
                ' Pricing in the sub unit. ConFTypeSU is matched against four unit/unit forms:
                ' sub/main, alternate/sub, main/sub and sub/alternate, each only when the two
                ' named units differ. The form decides whether ConFSU is multiplied or divided,
                ' and whether the alternate factor ConFAU must also be applied to reach a
                ' main-unit price.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        ' In sub/main form, the main-unit price is the sub price × ConFSU.
                        ' Example: sub price 2 and ConFSU 10 give 20.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        ' In alternate/sub form, NetPriceAU is the sub price ÷ ConFSU. The
                        ' main-unit price is then built either from NetPriceAU when MainQty is 0,
                        ' or from the quantities when it is not.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                ' With no MainQty, the main price is NetPriceAU with ConFAU
                                ' applied: multiplied for an alternate/main factor and divided
                                ' otherwise.
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                        Else
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                ' With quantities, the sub amount SubQty × price is divided by
                                ' MainQty for an alternate/main factor. Example: SubQty 20, price
                                ' 2 and MainQty 4 give 10.
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                        End If
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        ' In main/sub form, with either quantity at 0 the main price is the sub
                        ' price ÷ ConFSU. Otherwise it is the list price ListPriceSU × SubQty ÷
                        ' MainQty at two decimals, taken from the list price rather than the
                        ' discounted ListPrice. Example: ListPriceSU 3, SubQty 20 and MainQty 4
                        ' give 15.
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, 2)
                        End If
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        ' In sub/alternate form with no SubQty, the main price goes through both
                        ' factors. When ConFTypeAU reads main/alternate it is price × ConFSU ÷
                        ' ConFAU, and when it reads alternate/main it is price × ConFAU × ConFSU.
                        ' Example: price 2, ConFSU 10 and ConFAU 4 give 5 or 80.
                        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) = 0 Then
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value) / CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                End If
                            Else
                                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value) / CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                End If
                            End If
                        Else
                            ' With a SubQty, the main price comes from the amount: NetAmt = SubQty
                            ' × RatePerUnit, then NetPriceMU = NetAmt ÷ MainQty. Example: SubQty
                            ' 20, rate 2 and MainQty 4 give NetAmt 40 and NetPriceMU 10.
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        ' As in the sub/main, alternate/sub and main/sub forms, NetPriceSU ends at
                        ' the final discounted price, since the sub unit is the pricing unit here.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                    End If
                End If
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
            End If
        End If

        ' From here the code runs for both branches. ListPriceAllUnit gets the final price at two
        ' decimals, and NetPriceAllUnit gets it at the item-price precision from the inventory
        ' settings.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(ListPrice, 2)
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        varMRP = ListPrice
        If VchSer.ItmDiscount = False Then
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                DummyVar1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                DummyVar1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                DummyVar1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If
        ' The last part depends on the pricing unit. Each arm sets AfterDiscount and NetAmt from
        ' the final price, derives per-unit net prices by dividing NetAmt by each quantity above
        ' 0, and writes the figures to tran2. If the pricing unit matches none of the three units,
        ' none of this runs.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ' NetAmt is the quantity of the unit column times the final price, because the
                ' price was taken from that unit's list price. Example: with an alternate unit
                ' column, AltQty 10 and price 5 give NetAmt 50.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If

            ' Each per-unit price divides the same NetAmt by its own quantity, and is skipped when
            ' that quantity is 0 or blank, so no division by zero occurs. NetPriceMU is first
            ' taken over Qty, then replaced by the value over MainQty when MainQty is positive.
            ' Continuing the example, MainQty 2, AltQty 10 and SubQty 100 give 25, 5 and 0.5.
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If

            ' Writes to tran2 only when the final price is nonzero. A zero price leaves the stored
            ' record to the check at the end of the method.
            If ListPrice <> 0 Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value) > 0 Then
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                        ' For a main unit column, the statement recomputes the amount from the
                        ' quantities stored in tran2 rather than from the grid. IIf keeps the
                        ' stored NetPriceAU or NetPriceSU when the matching quantity is 0, and the
                        ' WHERE clause skips records with MainQty 0. The record is found by SrNo
                        ' equal to the grid row index together with this form's FormID.
                        tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  MainQty * " & ListPrice & ", NetPriceMU = (MainQty * " & ListPrice & ")/MainQty , NetPriceAU = IIf(AltQty <> 0, (MainQty * " & ListPrice & ")/AltQty, NetPriceAU) , NetPriceSU = IIf(SubQty <> 0, (MainQty * " & ListPrice & ")/SubQty, NetPriceSU)  where SrNo = " & RowNumber & " and MainQty <> 0  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        ' Alternate and sub unit columns follow the same pattern, with AltQty or
                        ' SubQty as the multiplier. Their WHERE clause requires only that quantity
                        ' to be nonzero.
                        tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  AltQty * " & ListPrice & ", NetPriceMU = (AltQty * " & ListPrice & ")/MainQty , NetPriceAU = (AltQty * " & ListPrice & ")/AltQty , NetPriceSU = (AltQty * " & ListPrice & ")/SubQty  where SrNo = " & RowNumber & " and AltQty <> 0  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  SubQty * " & ListPrice & ", NetPriceMU = (SubQty * " & ListPrice & ")/MainQty , NetPriceAU = (SubQty * " & ListPrice & ")/AltQty , NetPriceSU = (SubQty * " & ListPrice & ")/SubQty  where SrNo = " & RowNumber & " and SubQty <> 0  and FormID = '" & FormID & "'"
                    End If
                Else
                    ' With no Qty, the stored amount is MainQty × price and NetPriceMU is the
                    ' price itself. AfterDiscount is written to tran2 only in this case for a main
                    ' pricing unit.
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  MainQty * " & ListPrice & ", NetPriceMU =  " & ListPrice & "   where SrNo = " & RowNumber & "   and FormID = '" & FormID & "'"
                End If

                ' The statement is built in tmpQry_vchdata and the call's result is kept in
                ' rss_vchData. Both are declared outside this method and reused by every write to
                ' tran2 here.
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            End If
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(ListPrice, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
                End If
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value
                End If
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value
                End If
            End If
            ' A zero final price stores the grid values as they stand, after NetPriceAllUnit is
            ' set to NetPriceMU. Because of CDbl on each cell, those cells must hold numbers for
            ' the statement to be built.
            If ListPrice = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value) & " , NetPriceAU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & " where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ElseIf ListPrice <> 0 Then
                ' With a nonzero price and no MainQty, only AfterDiscount, NetPriceAllUnit and
                ' NetAmt are stored. Otherwise NetPriceMU is recomputed in SQL as AltQty × price ÷
                ' MainQty, and NetPriceSU the same way over SubQty, with IIf keeping the stored
                ' value when SubQty is 0.
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & "  where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"
                Else
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = (AltQty * " & ListPrice & ")/MainQty , NetPriceAU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU = IIf(SubQty <> 0, (AltQty * " & ListPrice & ")/SubQty, NetPriceSU)  where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"
                End If
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(ListPrice, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Pricing in the sub unit sets the rate to NetPriceSU as it stands at this point. For
            ' a structure row with a main unit column, that is the final price set above; in other
            ' cases it can be an earlier value.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' NetPriceAllUnit follows the unit column. A main or alternate unit column uses the
            ' price just derived over its quantity, while a sub unit column takes the final price
            ' at two decimals. When the relevant quantity is 0, the value set at item-price
            ' precision above stays.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
            End If
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value
            End If
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, 2)
            End If

            ' Stored only for a nonzero price. When both MainQty and AltQty are above 0, the
            ' statement also divides the grid's NetAmt by the stored MainQty and AltQty. Otherwise
            ' only AfterDiscount, NetPriceAllUnit, NetAmt and NetPriceSU are written, and the
            ' stored main and alternate prices keep their values.
            If ListPrice <> 0 Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = ( " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ")/MainQty , NetPriceAU = ( " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ")/AltQty , NetPriceSU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"
                Else
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceSU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"
                End If
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        End If
        ' This final check applies to every pricing unit: when both the final price and the grid's
        ' NetPriceAllUnit are 0, the stored NetAmt is set to 0. Only tran2 changes here; the
        ' grid's NetAmt cell keeps whatever value it was given above.
        If ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = 0 Then
            tmpQry_vchdata = "UPDATE tran2 SET NetAmt =  0   where SrNo = " & RowNumber & "   and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If


    End Sub
End Class
