' Recalculates the discounted price of one consumed-item grid row, writes the results back into
' that row's cells, and mirrors them into the row's tran2 record. With no discount structure, the
' price comes from the row's list price. With a structure, the disstructure table is read in srno
' order, and it decides how each of the five discount columns changes the price. The final
' per-unit price is then spread into amount and per-unit prices for the main, alternate and sub
' units, keyed on the row's per-unit selection. The grid, FormID, tmpQry_vchdata and rss_vchData
' are form state shared with the rest of the class.
Imports ADODB
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Management

Imports GALRAZO
Imports GALRAZO.mHelp

Partial Public Class frmInventryVch
    Inherits Form

#Region "Code for Discount Consumed"


    ''' <summary>
    ''' Recomputes one row in place. RowNumber is ByRef, so when fromCurrentRow is False the
    ''' caller's variable is overwritten with the grid's current row index. Only a caller passing
    ''' True has its own RowNumber used.
    ''' </summary>
    Private Sub CalculateDis_Consumed(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)

        If fromCurrentRow = False Then RowNumber = KpGridConsumed.Grid.CurrentRow.Index

        Dim i As Integer
        Dim RecoCalon As Recordset
        Dim Tmpdiscamt As Double
        Dim CalType(0 To 4) As String
        Dim Basedon(0 To 4) As String
        Dim discount1 As Double, discount2 As Double, discount3 As Double, discount4 As Double, discount5 As Double, prate As Double
        Dim Prate_befordis As Double, TmpDiscountAmount As Double, TmpDiscountAmount1 As Double, Qty As Double
        Dim dblNetPricesilingUnit As Double
        ' Despite its name, this tests the DisStructure cell: it is True when the row has no
        ' discount structure code, either an empty string or Nothing.
        Dim IsBlankUnit As Boolean = Len(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) = 0 Or KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value = Nothing

        If IsBlankUnit Then
            ' With no structure, the price is taken from the list price of the unit in the Unit
            ' cell. Only the main-unit case also sets Prate_befordis. If Unit matches none of the
            ' three units, prate stays 0 and the fallback below can fill it.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                prate = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                Prate_befordis = prate
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                prate = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                prate = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If
            ' When the list price is 0, the row's current NetPriceAllUnit becomes the list price
            ' of the per-unit selection. A typed net price thus survives as the list price. Only
            ' the main-unit copy is rounded, to ItemPriceDecimal; the alternate and sub copies are
            ' raw.
            If prate = 0 And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                prate = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                Prate_befordis = prate
            ElseIf prate = 0 And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                prate = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf prate = 0 And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
                prate = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If
            ' For an alternate-unit selection, RatePerUnit and NetPriceAU are forced to
            ' ListPriceAU whether or not the fallback above ran.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value ' net price for units without a discount structure
            End If
            ' The AltUnit <> SubUnit test matters when both units share a name. That row already
            ' matched the alternate-unit case above, so it is not written a second time as a sub
            ' unit.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value ' net price for units without a discount structure
            End If
        Else

            'calculate discount from dixtructure
            Dim tmpqu As String
            ' Val turns the structure cell into a number before it is embedded, so non-numeric
            ' text becomes 0. Ordering by srno lines entry k up with discount column k+1.
            tmpqu = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) & "  order by srno"

            RecoCalon = New Recordset
            RecoCalon = GlobalConstant.C_EQ.RunSqlQueryReturn(tmpqu, 1)
            ' i is the entry index. CalType(i) and Basedon(i) describe Discount(i+1), and the
            ' arrays have five slots for the five discount columns.
            i = 0
            Do Until RecoCalon.EOF
                ' The naturedisc codes map as 0 = Percent, 5 = Percent Inc, 1 = Amount, 2/3/4 =
                ' main/alt/sub quantity. ValueCalOn (0 price, 1 MRP, 2 list price) is read only
                ' for the two percent kinds, so other kinds leave Basedon empty.
                If RecoCalon.Fields("naturedisc").Value = 0 Then
                    CalType(i) = "Percent"
                    If RecoCalon.Fields("ValueCalOn").Value = 0 Then
                        Basedon(i) = "Item Price"
                    ElseIf RecoCalon.Fields("ValueCalOn").Value = 1 Then
                        Basedon(i) = "Item MRP"
                    ElseIf RecoCalon.Fields("ValueCalOn").Value = 2 Then
                        Basedon(i) = "Item ListPrice"
                    End If
                ElseIf RecoCalon.Fields("naturedisc").Value = 5 Then
                    CalType(i) = "Percent Inc"
                    If RecoCalon.Fields("ValueCalOn").Value = 0 Then
                        Basedon(i) = "Item Price"
                    ElseIf RecoCalon.Fields("ValueCalOn").Value = 1 Then
                        Basedon(i) = "Item MRP"
                    ElseIf RecoCalon.Fields("ValueCalOn").Value = 2 Then
                        Basedon(i) = "Item ListPrice"
                    End If
                ElseIf RecoCalon.Fields("naturedisc").Value = 1 Then
                    CalType(i) = "Amount"
                ElseIf RecoCalon.Fields("naturedisc").Value = 2 Then
                    CalType(i) = "Main Qty"
                ElseIf RecoCalon.Fields("naturedisc").Value = 3 Then
                    CalType(i) = "Alt Qty"
                ElseIf RecoCalon.Fields("naturedisc").Value = 4 Then
                    CalType(i) = "Sub Qty"
                End If
                RecoCalon.MoveNext()
                i = i + 1
            Loop
            RecoCalon.Close()
            RecoCalon = Nothing
            ' Blank or non-numeric discount cells are set to 0, so the Double reads of discount1
            ' to discount5 below get a number.
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value = 0
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value = 0
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value = 0
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value = 0
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value) = 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value = 0

            ' Runs after the zero fill and before the discounts are read, so the calculation uses
            ' whatever values this call leaves in the discount cells.
            discountDecimalsetting_Consumed(RowNumber)

            discount1 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value
            discount2 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value
            discount3 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value
            discount4 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value
            discount5 = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value


            ' Here the starting price follows the per-unit selection, not the Unit cell used in
            ' the no-structure branch. If the selection matches no unit, prate stays 0, and every
            ' discount step below keeps it at 0.
            If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                prate = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                Prate_befordis = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                prate = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                Prate_befordis = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                prate = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
                Prate_befordis = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If
            ' Prate_befordis keeps the undiscounted list price for the whole chain. Every DisAmt
            ' and every list-price-based step is measured against it.
            dblNetPricesilingUnit = Prate_befordis
            Qty = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value


            ' Only entries of kind "Percent" change the price. "Percent Inc", amount, quantity and
            ' MRP-based entries leave prate and their DisAmt cell untouched. The slots run in
            ' order 0 to 4, so each step sees the price left by the one before.
            If CalType(0) = "Percent" And Basedon(0) = "Item Price" Then
                ' An "Item Price" step compounds on the running price. For example, list price 200
                ' with Discount1 10 and Discount2 5 gives 200 → 180 → 171. Each step is rounded to
                ' 2 places.
                prate = GlobalConstant.KPCurrencyFormat(prate - prate * discount1 / 100, 2)
                ' The discount amount uses the original list price times Qty, not the running
                ' price. With Qty 3, the 5% second step above records 3 × 200 × 5 / 100 = 30, not
                ' 27.
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(Qty * Prate_befordis * discount1 / 100, 2)
                dblNetPricesilingUnit = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (prate * discount1 / 100)
            ElseIf CalType(0) = "Percent" And Basedon(0) = "Item ListPrice" Then
                ' An "Item ListPrice" step subtracts a percentage of the original list price, so
                ' the steps add up rather than compound. With the same 10 and 5 on 200, the result
                ' is 200 → 180 → 170.
                prate = GlobalConstant.KPCurrencyFormat(prate - Prate_befordis * discount1 / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(Prate_befordis * discount1 / 100 * Qty, 2)
                TmpDiscountAmount1 = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (Prate_befordis * discount1 / 100)
            ElseIf CalType(0) = "Percent" And Basedon(0) = "Item MRP" Then
            End If

            ' Slots 1 to 4 repeat the slot 0 rules with Discount2 to Discount5 and DisAmt2 to
            ' DisAmt5. Because prate is rounded after every slot, rounding differences can build
            ' up across the chain.
            If CalType(1) = "Percent" And Basedon(1) = "Item Price" Then
                prate = GlobalConstant.KPCurrencyFormat(prate - prate * discount2 / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(Qty * Prate_befordis * discount2 / 100, 2)
                dblNetPricesilingUnit = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (prate * discount2 / 100)
            ElseIf CalType(1) = "Percent" And Basedon(1) = "Item ListPrice" Then
                prate = GlobalConstant.KPCurrencyFormat(prate - Prate_befordis * discount2 / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(Prate_befordis * discount2 / 100 * Qty, 2)
                TmpDiscountAmount1 = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (Prate_befordis * discount2 / 100)
            ElseIf CalType(1) = "Percent" And Basedon(1) = "Item MRP" Then
            End If

            If CalType(2) = "Percent" And Basedon(2) = "Item Price" Then
                prate = GlobalConstant.KPCurrencyFormat(prate - prate * discount3 / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(Qty * Prate_befordis * discount3 / 100, 2)
                dblNetPricesilingUnit = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (prate * discount3 / 100)
            ElseIf CalType(2) = "Percent" And Basedon(2) = "Item ListPrice" Then
                prate = GlobalConstant.KPCurrencyFormat(prate - Prate_befordis * discount3 / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(Prate_befordis * discount3 / 100 * Qty, 2)
                TmpDiscountAmount1 = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (Prate_befordis * discount3 / 100)
            ElseIf CalType(2) = "Percent" And Basedon(2) = "Item MRP" Then
            End If

            If CalType(3) = "Percent" And Basedon(3) = "Item Price" Then
                prate = GlobalConstant.KPCurrencyFormat(prate - prate * discount4 / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(Qty * Prate_befordis * discount4 / 100, 2)
                dblNetPricesilingUnit = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (prate * discount4 / 100)
            ElseIf CalType(3) = "Percent" And Basedon(3) = "Item ListPrice" Then
                prate = GlobalConstant.KPCurrencyFormat(prate - Prate_befordis * discount4 / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(Prate_befordis * discount4 / 100 * Qty, 2)
                TmpDiscountAmount1 = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (Prate_befordis * discount4 / 100)
            ElseIf CalType(3) = "Percent" And Basedon(3) = "Item MRP" Then
            End If

            If CalType(4) = "Percent" And Basedon(4) = "Item Price" Then
                prate = GlobalConstant.KPCurrencyFormat(prate - prate * discount5 / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(Qty * Prate_befordis * discount5 / 100, 2)
                dblNetPricesilingUnit = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (prate * discount5 / 100)
            ElseIf CalType(4) = "Percent" And Basedon(4) = "Item ListPrice" Then
                prate = GlobalConstant.KPCurrencyFormat(prate - Prate_befordis * discount5 / 100, 2)
                KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(Prate_befordis * discount5 / 100 * Qty, 2)
                TmpDiscountAmount1 = Prate_befordis - prate
                Tmpdiscamt = Tmpdiscamt + (Prate_befordis * discount5 / 100)
            ElseIf CalType(4) = "Percent" And Basedon(4) = "Item MRP" Then
            End If
        End If
        ' prate is now the final per-unit price from either branch. NetPriceAllUnit is written
        ' again below for the matching unit.
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(prate, 2)
        KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(prate, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


        Prate_befordis = prate
        ' The per-unit selection picks which quantity multiplies the price. If it matches none of
        ' the three units, no amount cells change and tran2 is not updated.
        If KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(prate, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(prate, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' NetAmt = MainQty × prate, rounded to the currency decimal places. For example, prate
            ' 171 and MainQty 4 give 684.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * prate, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' This line derives NetPriceMU from Qty. The next line overwrites it from MainQty
            ' whenever MainQty is positive, so Qty is used only when MainQty is not. Each division
            ' is guarded by its own positivity test.
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value) > 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Continuing the example, AltQty 8 gives NetPriceAU 684 / 8 = 85.5, and SubQty 48
            ' gives NetPriceSU 14.25. A unit with no positive quantity keeps its previous cell
            ' value.
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' A zero price skips the database write. The grid then shows zero prices while the
            ' tran2 row keeps its earlier values.
            If prate = 0 Then
            Else
                ' Consumed rows are stored in tran2 under SrNo = grid index + 1000, so grid row 0
                ' is SrNo 1000. FormID has its quotes doubled before it is embedded. The MainQty
                ' <> 0 filter keeps this update from dividing by a zero MainQty, and the alternate and
                ' sub prices are set only for a line that has those quantities.
                tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & prate & ",NetPriceAllUnit = " & prate & "  ,NetAmt =  MainQty * " & prate & ", NetPriceMU = (MainQty * " & prate & ")/MainQty " & IIf(Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0, ", NetPriceAU = (MainQty * " & prate & ")/AltQty ", "") & IIf(Val(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0, ", NetPriceSU = (MainQty * " & prate & ")/SubQty ", "") & " where SrNo = " & RowNumber + 1000 & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(prate, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(prate, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' RatePerUnit gets the unrounded prate. NetAmt below multiplies it by AltQty.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = prate
            ' For example, prate 50 and AltQty 6 give NetAmt 300. MainQty 2 then gives NetPriceMU
            ' 150, and SubQty 36 gives NetPriceSU 300 / 36 rounded to ItemPriceDecimal places.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If prate = 0 Then
            Else
                ' NetAmt and NetPriceAU are copied from the grid cells just computed. NetPriceMU
                ' and NetPriceSU are recomputed in the database from the stored AltQty, MainQty
                ' and SubQty. Unlike the main-unit statement, this one has no MainQty <> 0 filter
                ' and always sets the alternate and sub prices.
                tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & prate & ",NetPriceAllUnit = " & prate & "  ,NetAmt =   " & CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = (AltQty * " & prate & ")/MainQty , NetPriceAU =  " & CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU = (AltQty * " & prate & ")/SubQty  where SrNo = " & RowNumber + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        ElseIf KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(prate, 2)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(prate, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' As in the alternate-unit branch, NetAmt uses the discounted price. NetPriceSU is set
            ' from it here, and the SQL writes that cell value.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = prate
            ' NetPriceSU is the discounted price itself, since the price is already per sub unit.
            ' The other two per-unit prices are derived from NetAmt.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(prate, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' For example, prate 2.5 and SubQty 40 give NetAmt 100. MainQty 2 then gives
            ' NetPriceMU 50, and AltQty 8 gives NetPriceAU 12.5.
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Same zero-price rule as the main-unit block: tran2 is written only for a nonzero
            ' price.
            If prate = 0 Then
            Else
                ' NetAmt and NetPriceSU come from the grid cells. NetPriceMU and NetPriceAU are
                ' recomputed in the database as SubQty × price divided by the stored MainQty and
                ' AltQty.
                tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & prate & ",NetPriceAllUnit = " & prate & "  ,NetAmt =   " & CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = (SubQty * " & prate & ")/MainQty , NetPriceAU = (SubQty * " & prate & ")/AltQty , NetPriceSU =  " & CDbl(KpGridConsumed.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & RowNumber + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        End If
    End Sub

#End Region

End Class
