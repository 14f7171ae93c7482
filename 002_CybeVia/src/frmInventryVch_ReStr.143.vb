' Recomputes the discounted unit price and the net amounts for one row of the consumed-items grid
' on the inventory voucher form. If the row has a discount structure code, its rows are read from
' the disstructure table to learn how each of the five discount columns applies, and the list
' price is reduced slot by slot. A row without a structure only gets a missing list price
' back-filled from NetPriceAllUnit and keeps that price undiscounted. The resulting price is
' written to the grid's price and amount cells and, when nonzero, copied into the tran2 row keyed
' by SrNo and FormID. Which unit's price and quantity drive each step depends on the row's
' PerUnitSelection cell, matched against its MainUnit, AltUnit and SubUnit cells.
Imports System.ComponentModel.Design
Imports CybeVia.GlobalConstant
Imports System.Data.OleDb
Imports System.Security.Cryptography.X509Certificates
Imports CybeVia.NewGlobalConstant
Imports System.IO.Ports
Imports BarcodeLib
Imports System.Drawing.Drawing2D
Imports System.Security.AccessControl
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RowNumber is ByRef. When fromCurrentRow is False, it is overwritten with the grid's current
    ''' row index, so a variable passed by the caller holds that index afterwards. Pass True to work
    ''' on the row number given.
    ''' </summary>
    Private Sub CalculateDis_Consumed(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        If fromCurrentRow = False Then
            ' This needs a current row. With none, CurrentRow is Nothing and reading Index fails.
            RowNumber = KpGridConsumed.Grid.CurrentRow.Index
        End If

        Dim Dis1 As Double = 0
        Dim Dis2 As Double = 0
        Dim Dis3 As Double = 0
        Dim Dis4 As Double = 0
        Dim Dis5 As Double = 0
        Dim PerUnitAmount As Double = 0
        Dim PerUnitTotalDiscount As Double = 0
        Dim TotalPerUnitDiscount As Double = 0
        Dim ItemTotalDiscount As Double = 0
        Dim ItemDiscount As Double = 0
        Dim PerUnitDiscount As Double = 0
        Dim ListPrice As Double = 0
        ' There are five slots, indices 0 to 4, one per disstructure row in srno order. They pair
        ' with Discount1 to Discount5 and DisAmt1 to DisAmt5 below. A slot that no structure row
        ' fills stays Nothing and matches none of the label tests.
        Dim DiscountType(4) As String
        Dim DiscountPercType(4) As String
        ' With no discount structure, only a list price is settled here, and the shared write-back
        ' after the If then uses it as is. Len of Nothing is 0, so both an empty string and an
        ' unset cell take this path.
        If Len(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) = 0 Or KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value = Nothing Then
            ' This picks the price by the row's Unit cell, while every later step picks by
            ' PerUnitSelection. PerUnitAmount is seeded only for the main unit.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ListPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                PerUnitAmount = ListPrice
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ListPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ListPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

            ' A zero list price for the selected unit is back-filled from NetPriceAllUnit, so a
            ' row that carried only a net price still has a base price to show. For example, with
            ' ListPrice 0, a selection equal to MainUnit and NetPriceAllUnit 120, ListPriceMU
            ' becomes 120 and ListPrice is read back from that cell as 120.
            If ListPrice = 0 And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                ListPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                PerUnitAmount = ListPrice
            ElseIf ListPrice = 0 And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                ListPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf ListPrice = 0 And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
                ListPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If
            ' For the alternate unit, the rate cell and NetPriceAU are aligned to ListPriceAU, so
            ' the rate shown matches the price the selected unit carries.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            End If

            ' The sub-unit alignment is skipped when AltUnit and SubUnit hold the same unit.
            ' Without that check, RatePerUnit would be overwritten by ListPriceSU right after the
            ' alternate-unit block above set it from ListPriceAU.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If
        Else
            Dim i As Integer
            i = 0
            Dim sQuery As String
            Dim rstemp As ADODB.Recordset
            ' This loads the structure's discount rows in srno order, and each row's position
            ' becomes slot i. The cell value goes through Val, so the query text always gets a
            ' number where the code goes.
            sQuery = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) & "  order by srno"
            rstemp = New ADODB.Recordset
            rstemp = C_EQ.RunSqlQueryReturn(sQuery, 1)
            Do While rstemp.EOF = False
                ' The text labels set in this loop are exactly what the slot tests below compare
                ' against, so a label changed here must be changed there too.
                If rstemp.Fields.Item("naturedisc").Value = 0 Then ''percentage
                    DiscountType(i) = "Percent"
                    If rstemp.Fields.Item("ValueCalOn").Value = 0 Then ''item price
                        DiscountPercType(i) = "Item Price"
                    ElseIf rstemp.Fields.Item("ValueCalOn").Value = 1 Then
                        DiscountPercType(i) = "Item MRP"
                    ElseIf rstemp.Fields.Item("ValueCalOn").Value = 2 Then
                        DiscountPercType(i) = "Item ListPrice"
                    End If
                ElseIf rstemp.Fields.Item("naturedisc").Value = 5 Then ''percentage inc
                    DiscountType(i) = "Percent Inc"
                    If rstemp.Fields.Item("ValueCalOn").Value = 0 Then ''item price
                        DiscountPercType(i) = "Item Price"
                    ElseIf rstemp.Fields.Item("ValueCalOn").Value = 1 Then
                        DiscountPercType(i) = "Item MRP"
                    ElseIf rstemp.Fields.Item("ValueCalOn").Value = 2 Then
                        DiscountPercType(i) = "Item ListPrice"
                    End If
                ElseIf rstemp.Fields.Item("naturedisc").Value = 1 Then ''amount
                    DiscountType(i) = "Amount"
                ElseIf rstemp.Fields.Item("naturedisc").Value = 2 Then ''MU Qty Per unit
                    DiscountType(i) = "Main Qty"
                ElseIf rstemp.Fields.Item("naturedisc").Value = 3 Then ''AU Qty Per unit
                    DiscountType(i) = "Alt Qty"
                ElseIf rstemp.Fields.Item("naturedisc").Value = 4 Then ''SU Qty Per unit
                    DiscountType(i) = "Sub Qty"
                End If
                rstemp.MoveNext()
                i = i + 1
            Loop
            ' The recordset is closed before any grid cell is read as a discount, so nothing below
            ' depends on it.
            rstemp.Close()
            rstemp = Nothing

            ' Blank or non-numeric discount cells become 0, because Val returns 0 for both. This
            ' lets the Double assignments of Dis1 to Dis5 below read a number.
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value = 0
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value = 0
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value = 0
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value = 0
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value) = 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value = 0
            End If

            ' This runs after the zero-fill and before the discounts are read, so Dis1 to Dis5
            ' take whatever values it leaves in the cells.
            discountDecimalsetting_Consumed(RowNumber)


            Dis1 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value
            Dis2 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value
            Dis3 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value
            Dis4 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value
            Dis5 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value
            ' From here the base price follows PerUnitSelection. PerUnitAmount keeps the
            ' undiscounted price for the whole chain, while ListPrice is reduced slot by slot.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                ListPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                PerUnitAmount = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                ListPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                PerUnitAmount = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                ListPrice = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
                PerUnitAmount = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

            ItemDiscount = PerUnitAmount
            ' ItemTotalDiscount holds the row's Qty value. Each DisAmt cell below uses it as the
            ' multiplier.
            ItemTotalDiscount = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value

            ' With the Item Price base, the percent is taken from the already reduced ListPrice,
            ' so successive slots compound. However, DisAmt is taken from the undiscounted
            ' PerUnitAmount. For example, with price 100, Qty 2, Dis1 10 and Dis2 5, ListPrice
            ' goes 100 to 90 to 85.5, DisAmt1 is 20 and DisAmt2 is 10.
            If DiscountType(0) = "Percent" And DiscountPercType(0) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Dis1 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(ItemTotalDiscount * PerUnitAmount * Dis1 / 100, 2)
                ItemDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (ListPrice * Dis1 / 100)

            ElseIf DiscountType(0) = "Percent" And DiscountPercType(0) = "Item ListPrice" Then

                ' With the Item ListPrice base, every percent is taken from the undiscounted
                ' PerUnitAmount, so the slots add instead of compounding. For example, price 100
                ' with 10 and then 5 gives 90 and then 85.
                ListPrice = KPCurrencyFormat(ListPrice - (PerUnitAmount * Dis1 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(PerUnitAmount * Dis1 / 100 * ItemTotalDiscount, 2)
                PerUnitDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (PerUnitAmount * Dis1 / 100)
            ElseIf DiscountType(0) = "Percent" And DiscountPercType(0) = "Item MRP" Then


            End If
            ' Slot 1 repeats slot 0 with Dis2 and DisAmt2, starting from whatever ListPrice slot 0
            ' left.
            If DiscountType(1) = "Percent" And DiscountPercType(1) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Dis2 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(ItemTotalDiscount * PerUnitAmount * Dis2 / 100, 2)
                ItemDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (ListPrice * Dis2 / 100)

            ElseIf DiscountType(1) = "Percent" And DiscountPercType(1) = "Item ListPrice" Then
                ListPrice = KPCurrencyFormat(ListPrice - (PerUnitAmount * Dis2 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(PerUnitAmount * Dis2 / 100 * ItemTotalDiscount, 2)
                PerUnitDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (PerUnitAmount * Dis2 / 100)
            ElseIf DiscountType(1) = "Percent" And DiscountPercType(1) = "Item MRP" Then

            End If
            ' Slot 2 applies Dis3 to the price left by slots 0 and 1, and writes DisAmt3.
            If DiscountType(2) = "Percent" And DiscountPercType(2) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Dis3 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(ItemTotalDiscount * PerUnitAmount * Dis3 / 100, 2)
                ItemDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (ListPrice * Dis3 / 100)

            ElseIf DiscountType(2) = "Percent" And DiscountPercType(2) = "Item ListPrice" Then
                ListPrice = KPCurrencyFormat(ListPrice - (PerUnitAmount * Dis3 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(PerUnitAmount * Dis3 / 100 * ItemTotalDiscount, 2)
                PerUnitDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (PerUnitAmount * Dis3 / 100)
            ElseIf DiscountType(2) = "Percent" And DiscountPercType(2) = "Item MRP" Then

            End If
            ' Slot 3 applies Dis4 and writes DisAmt4, following the same two percent bases.
            If DiscountType(3) = "Percent" And DiscountPercType(3) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Dis4 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(ItemTotalDiscount * PerUnitAmount * Dis4 / 100, 2)
                ItemDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (ListPrice * Dis4 / 100)

            ElseIf DiscountType(3) = "Percent" And DiscountPercType(3) = "Item ListPrice" Then
                ListPrice = KPCurrencyFormat(ListPrice - (PerUnitAmount * Dis4 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(PerUnitAmount * Dis4 / 100 * ItemTotalDiscount, 2)
                PerUnitDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (PerUnitAmount * Dis4 / 100)
            ElseIf DiscountType(3) = "Percent" And DiscountPercType(3) = "Item MRP" Then

            End If

            ' Slot 4 is the last one, so ListPrice after this block is the final discounted unit
            ' price used by the write-back.
            If DiscountType(4) = "Percent" And DiscountPercType(4) = "Item Price" Then
                ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * Dis5 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(ItemTotalDiscount * PerUnitAmount * Dis5 / 100, 2)
                ItemDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (ListPrice * Dis5 / 100)

            ElseIf DiscountType(4) = "Percent" And DiscountPercType(4) = "Item ListPrice" Then
                ListPrice = KPCurrencyFormat(ListPrice - (PerUnitAmount * Dis5 / 100), 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(PerUnitAmount * Dis5 / 100 * ItemTotalDiscount, 2)
                PerUnitDiscount = PerUnitAmount - ListPrice
                PerUnitTotalDiscount = PerUnitTotalDiscount + (PerUnitAmount * Dis5 / 100)
            ElseIf DiscountType(4) = "Percent" And DiscountPercType(4) = "Item MRP" Then

            End If
        End If

        ' Both paths share this write-back. ListPriceAllUnit is written with 2 places and
        ' NetPriceAllUnit with the configured item price decimals. Both are written even when
        ' PerUnitSelection matches none of the three units; in that case none of the unit branches
        ' below runs and tran2 is not touched.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(ListPrice, 2)
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, ConfInventoryVij.ItemPriceDecimal)
        PerUnitAmount = ListPrice
        ' In the main-unit branch, NetAmt is MainQty times the discounted price. The per-unit net
        ' prices for each unit are then derived back from NetAmt.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then

            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(ListPrice, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, ConfInventoryVij.ItemPriceDecimal)
            ' For example, MainQty 4 at ListPrice 85.5 gives NetAmt 342, rounded to the currency
            ' decimal places.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ListPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' NetPriceMU is first set from Qty and then replaced from MainQty when MainQty is
            ' positive, so MainQty wins when both are set. Each division is guarded, so a zero
            ' quantity leaves that cell's old value.
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value) > 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            ' For example, NetAmt 342 with AltQty 6 gives NetPriceAU 57, at the item price
            ' decimals.
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            ' When ListPrice is 0, no update runs, and the tran2 row keeps its earlier values.
            If ListPrice <> 0 Then
                ' This copies the grid into tran2 in SQL. The row is keyed by SrNo, the grid index
                ' plus 1000 (row 3 gives 1003), and by FormID, with its single quotes doubled for
                ' the string literal. The MainQty <> 0 filter keeps the MU division off zero rows.
                ' The AU and SU terms are appended only when the grid's quantity for that unit is
                ' positive.
                tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  " _
                                       & ",NetAmt =  MainQty * " & ListPrice & ", NetPriceMU = (MainQty * " & ListPrice & ")/MainQty " _
                                       & IIf(Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0, ", NetPriceAU = (MainQty * " & ListPrice & ")/AltQty ", "") _
                                       & IIf(Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0, ", NetPriceSU = (MainQty * " & ListPrice & ")/SubQty ", "") _
                                       & " where SrNo = " & RowNumber + 1000 & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"

                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            ' The alternate-unit branch is priced per alternate unit, so NetAmt comes from AltQty,
            ' and the main and sub net prices are derived from it.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(ListPrice, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, ConfInventoryVij.ItemPriceDecimal)
            ' RatePerUnit takes the discounted ListPrice. NetAmt is AltQty times that rate, and
            ' NetPriceAU is then recomputed from NetAmt.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = ListPrice
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' Unlike in the main-unit branch, none of these three divisions checks its quantity
            ' for zero first.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
            ' For example, AltQty 2 at a rate of 50 gives NetAmt 100, so NetPriceAU comes back as
            ' 50. With MainQty 20, NetPriceMU is 5.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)
            If ListPrice <> 0 Then
                ' NetAmt and NetPriceAU are written as the grid computed them, while NetPriceMU
                ' and NetPriceSU are recomputed in SQL from the table's own AltQty. This update
                ' has no MainQty filter, unlike the main-unit one.
                tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  " _
                                   & ",NetAmt =   " & CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = (AltQty * " & ListPrice & ")/MainQty " _
                                   & ", NetPriceAU =  " & CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU = (AltQty * " & ListPrice & ")/SubQty  where SrNo = " & RowNumber + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"

                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            ' The sub-unit branch is priced per sub unit, so NetAmt comes from SubQty, and the
            ' main and alternate net prices are derived from it.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(ListPrice, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, ConfInventoryVij.ItemPriceDecimal)
            ' This follows the alternate-unit branch with SubQty and NetPriceSU. NetPriceSU itself
            ' is set from ListPrice here and goes to tran2 as set.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = ListPrice
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(ListPrice, ConfInventoryVij.ItemPriceDecimal)
            ' For example, SubQty 10 at a rate of 5 gives NetAmt 50. With MainQty 2 and AltQty 5,
            ' NetPriceMU is 25 and NetPriceAU is 10.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' As in the alternate-unit branch, these two divisions do not check MainQty or AltQty
            ' for zero.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
            If ListPrice <> 0 Then
                ' NetAmt and NetPriceSU come from the grid, and NetPriceMU and NetPriceAU are
                ' recomputed in SQL from SubQty, mirroring the alternate-unit update with the same
                ' SrNo and FormID key.
                tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  " _
                                   & ",NetAmt =   " & CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = (SubQty * " & ListPrice & ")/MainQty " _
                                   & ", NetPriceAU = (SubQty * " & ListPrice & ")/AltQty , NetPriceSU =  " & CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & RowNumber + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"

                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        End If

    End Sub

End Class
