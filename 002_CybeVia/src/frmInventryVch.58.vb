' Reprices one row of the voucher item grid from its discount structure and stores the result in
' the row's cells and in the matching tran2 row. CalculateDis picks the row first. A row with no
' structure gets its list price copied to the rate and net price cells. Otherwise it loads up to
' five discount slots from disstructure and applies them in srno order to a running per-unit
' price. It then derives net amount and per-unit net prices for the unit the rate is quoted in.
' The grid cells carry values between these steps; tran2 is updated by SrNo equal to the grid row
' index and by FormID.
Imports BarcodeLib
Imports CybeVia.Crypto
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports ThoughtWorks.QRCode.Codec

Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' Reprices one grid row. When fromCurrentRow is False, any RowNumber passed in is ignored and
    ''' replaced with the current row's index. Because the parameter is ByRef, the caller's variable
    ''' receives that index too, so a caller that wants a specific row must pass fromCurrentRow
    ''' True. Every value is read from and written back to cells of that one row. Cells written
    ''' early in a call, such as DisAmt, NetPriceMU, NetPriceSU and RatePerUnit, are read again by
    ''' later steps of the same call.
    ''' </summary>
    Private Sub CalculateDis(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)

        If fromCurrentRow = False Then
            ' Needs a selected row here: with no current row, CurrentRow is Nothing and reading
            ' Index raises a NullReferenceException.
            RowNumber = KpGridW1.Grid.CurrentRow.Index
        End If
        Dim RetParam1 As Double = 0
        Dim RetParam2 As Double = 0
        Dim RetParam3 As Double = 0
        Dim RetParam4 As Double = 0
        Dim RetParam5 As Double = 0
        Dim ListPrice As Double = 0
        ' Five slots, indices 0 to 4, one per row of the discount structure in srno order.
        ' DisNature holds the kind of slot and DisValue holds what a percent is taken on. A
        ' structure with a sixth row would index past these arrays in the loop below and raise an
        ' exception.
        Dim DisNature(4) As String
        Dim DisValue(4) As String
        Dim DisAmnt1 As Double = 0
        Dim DisAmnt2 As Double = 0
        Dim DisAmnt3 As Double = 0
        Dim DisAmnt4 As Double = 0
        Dim DisAmnt5 As Double = 0
        ' Set only by an Amount slot; it decides whether the unit-conversion block after the last
        ' slot runs at all.
        Dim DisCalculateisOver As Boolean = False
        ' Holds the undiscounted unit price of the pricing unit. The Item ListPrice slots and
        ' every DisAmt cell are figured from it rather than from the running, already reduced
        ' ListPrice.
        Dim TempListPrice As Double = 0
        Dim DisOnQty As Double = 0
        Dim DisOnDis As Double = 0

        Dim SingleRate As Double = 0

        If VchSer.ItmDiscount = False Then
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                SingleRate = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                SingleRate = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                SingleRate = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If


        ' AfterDiscount starts as the main-unit list price. It keeps that value when the
        ' no-structure path exits below; the structure paths overwrite it later.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
        ' Every entry starts as Nothing, which VB compares as an empty string. A slot the
        ' structure does not fill therefore matches no nature name and leaves the price unchanged.
        ReDim DisNature(4)
        ReDim DisValue(4)
        ' A blank or missing structure code means no discount. The row is priced at the list price
        ' of its pricing unit and the method returns before any database access. ListPriceAllUnit,
        ' NetPriceAllUnit and tran2 stay as they were.
        If Len(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) = 0 Or KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value = Nothing Then


            ' PerUnitSelection names the unit the rate is quoted in, and its list price becomes
            ' the starting price.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                TempListPrice = ListPrice
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

            ' Fallback when the pricing unit has no list price: the list price of the line's own
            ' Unit is used instead.
            If ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                TempListPrice = ListPrice
            ElseIf ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                ' For an Alt Unit line, NetAmt is rebuilt as AltQty times RatePerUnit and the
                ' price is spread over MainQty. For example, AltQty 2 at rate 600 with MainQty 24
                ' gives NetAmt 1200 and a price of 50. MainQty has to be nonzero for this
                ' division.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ListPrice = (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value

            ElseIf ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If

            ' The net price of the pricing unit is set to its list price, rounded to two decimals.
            ' For Main Unit the rate cell is set as well. For Sub Unit both are set only when the
            ' Sub and Alt unit names differ. For Alt Unit, RatePerUnit is left as it was.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value, 2)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value, 2)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, 2)
            End If
            ' Returning here also skips the tran2 update, so a row without a structure changes
            ' only grid cells.
            Exit Sub
        End If

        Dim CntrDis As Integer = 0
        ' Slot order comes from srno, and the order matters. Item Price percents compound on the
        ' running price, and Amount slots spread over whatever price the earlier slots left. The
        ' structure code goes through Val, so a non-numeric cell becomes code 0.
        Dim strSql As String = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) & "  order by srno"
        Dim Rsing As ADODB.Recordset = New ADODB.Recordset
        ' RunSqlQueryReturn hands back the recordset that is read below; the New instance created
        ' on the line above is replaced by it.
        Rsing = C_EQ.RunSqlQueryReturn(strSql, 1)

        While Not Rsing.EOF
            ' Each structure row fills the next slot. naturedisc 0 and 5 are percent kinds whose
            ' ValueCalOn picks the base; 1 is a fixed amount; 2, 3 and 4 are quantity kinds. Any
            ' other naturedisc leaves the slot empty.
            If Rsing.Fields("naturedisc").Value = 0 Then
                DisNature(CntrDis) = "Percent"

                ' ValueCalOn 0, 1 and 2 map to Item Price, Item MRP and Item ListPrice. Any other
                ' value leaves DisValue empty, so the percent slot later matches no branch.
                If Rsing.Fields("ValueCalOn").Value = 0 Then
                    DisValue(CntrDis) = "Item Price"
                ElseIf Rsing.Fields("ValueCalOn").Value = 1 Then
                    DisValue(CntrDis) = "Item MRP"
                ElseIf Rsing.Fields("ValueCalOn").Value = 2 Then
                    DisValue(CntrDis) = "Item ListPrice"
                End If

            ElseIf Rsing.Fields("naturedisc").Value = 5 Then
                DisNature(CntrDis) = "Percent Inc"

                If Rsing.Fields("ValueCalOn").Value = 0 Then
                    DisValue(CntrDis) = "Item Price"
                ElseIf Rsing.Fields("ValueCalOn").Value = 1 Then
                    DisValue(CntrDis) = "Item MRP"
                ElseIf Rsing.Fields("ValueCalOn").Value = 2 Then
                    DisValue(CntrDis) = "Item ListPrice"
                End If

            ElseIf Rsing.Fields("naturedisc").Value = 1 Then
                DisNature(CntrDis) = "Amount"
            ElseIf Rsing.Fields("naturedisc").Value = 2 Then
                DisNature(CntrDis) = "Main Qty"
            ElseIf Rsing.Fields("naturedisc").Value = 3 Then
                DisNature(CntrDis) = "Alt Qty"
            ElseIf Rsing.Fields("naturedisc").Value = 4 Then
                DisNature(CntrDis) = "Sub Qty"
            End If
            Rsing.MoveNext()
            ' The counter advances for every structure row, matched or not, so slot N always
            ' corresponds to the Nth row by srno and to the Nth discount column.
            CntrDis += 1
        End While
        Rsing.Close()
        Rsing = Nothing


        ' A discount cell that is blank or non-numeric is reset to 0. The Double assignments below
        ' therefore never receive an empty string, which VB cannot convert to Double.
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

        ' discountDecimalsetting runs after that cleanup and before the five discount cells are
        ' read. The arithmetic below uses whatever values it leaves in those cells.
        discountDecimalsetting(RowNumber)
        ' RetParam1 to RetParam5 pair with slots 0 to 4: the Nth discount column is the value for
        ' the Nth structure row.
        RetParam1 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value
        RetParam2 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value
        RetParam3 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value
        RetParam4 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value
        RetParam5 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value

        ' The starting price is the list price of the pricing unit. If PerUnitSelection matches
        ' none of the three unit names, both ListPrice and TempListPrice stay 0, and percent slots
        ' then leave 0.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            TempListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            TempListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            TempListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
        End If
        DisOnDis = TempListPrice

        ' Qty is the line quantity. It scales the DisAmt cells and turns an Amount slot's fixed
        ' sum into a per-unit reduction.
        DisOnQty = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value

        ' Only Percent on Item Price or Item ListPrice, and Amount, change the price; any other
        ' slot content passes it through. Percent on Item Price compounds, taking its percent off
        ' the running price and rounding to two decimals each time: list price 100, then 10%,
        ' gives 90, and a later 5% gives 85.50. Each DisAmt cell is still Qty times the
        ' undiscounted price times its percent. With Qty 2, those two slots record 20.00 and
        ' 10.00.
        If DisNature(0) = "Percent" And DisValue(0) = "Item Price" Then
            ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * RetParam1 / 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(DisOnQty * TempListPrice * RetParam1 / 100, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt1 += ListPrice * RetParam1 / 100
        ElseIf DisNature(0) = "Percent" And DisValue(0) = "Item ListPrice" Then
            ListPrice = KPCurrencyFormat(ListPrice - (TempListPrice * RetParam1 / 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(TempListPrice * RetParam1 / 100 * DisOnQty, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt1 += TempListPrice * RetParam1 / 100
        ElseIf DisNature(0) = "Percent" And DisValue(0) = "Item MRP" Then
        ElseIf DisNature(0) = "Amount" Then
            ' Amount spreads a fixed sum over the line quantity as ((price × Qty) − amount) ÷ Qty.
            ' With price 90, Qty 4 and amount 40 this is (360 − 40) ÷ 4 = 80. The DisAmt cell
            ' therefore holds the resulting per-unit price, not the sum, and it is read back as
            ' the new running price. A Qty of 0 makes this a division by zero.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(((ListPrice * DisOnQty) - RetParam1) / DisOnQty, 2)
            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value
            ' Any Amount slot sends the row through the unit-conversion block after the fifth
            ' slot.
            DisCalculateisOver = True
        End If

        ' Slot 2 follows slot 1's rules with RetParam2 and writes DisAmt2, starting from whatever
        ' price slot 1 left.
        If DisNature(1) = "Percent" And DisValue(1) = "Item Price" Then
            ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * RetParam2) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(DisOnQty * TempListPrice * RetParam2 / 100, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt2 += ListPrice * RetParam2 / 100
        ElseIf DisNature(1) = "Percent" And DisValue(1) = "Item ListPrice" Then
            ListPrice = KPCurrencyFormat(ListPrice - (TempListPrice * RetParam2) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(TempListPrice * RetParam2 / 100 * DisOnQty, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt2 += TempListPrice * RetParam2 / 100
        ElseIf DisNature(1) = "Percent" And DisValue(1) = "Item MRP" Then
        ElseIf DisNature(1) = "Amount" Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(((ListPrice * DisOnQty) - RetParam2) / DisOnQty, 2)
            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value
            DisCalculateisOver = True
        End If

        ' Slot 3, same rules, with RetParam3 and DisAmt3, starting from the price slots 1 and 2
        ' left.
        If DisNature(2) = "Percent" And DisValue(2) = "Item Price" Then
            ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * RetParam3) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(DisOnQty * TempListPrice * RetParam3 / 100, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt3 += ListPrice * RetParam3 / 100
        ElseIf DisNature(2) = "Percent" And DisValue(2) = "Item ListPrice" Then
            ListPrice = KPCurrencyFormat(ListPrice - (TempListPrice * RetParam3) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(TempListPrice * RetParam3 / 100 * DisOnQty, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt3 += TempListPrice * RetParam3 / 100
        ElseIf DisNature(2) = "Percent" And DisValue(2) = "Item MRP" Then
        ElseIf DisNature(2) = "Amount" Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(((ListPrice * DisOnQty) - RetParam3) / DisOnQty, 2)
            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value
            DisCalculateisOver = True
        End If

        ' Slot 4, same rules, with RetParam4 and DisAmt4.
        If DisNature(3) = "Percent" And DisValue(3) = "Item Price" Then
            ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * RetParam4) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(DisOnQty * TempListPrice * RetParam4 / 100, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt4 += ListPrice * RetParam4 / 100
        ElseIf DisNature(3) = "Percent" And DisValue(3) = "Item ListPrice" Then
            ListPrice = KPCurrencyFormat(ListPrice - (TempListPrice * RetParam4) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(TempListPrice * RetParam4 / 100 * DisOnQty, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt4 += TempListPrice * RetParam4 / 100
        ElseIf DisNature(3) = "Percent" And DisValue(3) = "Item MRP" Then
        ElseIf DisNature(3) = "Amount" Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(((ListPrice * DisOnQty) - RetParam4) / DisOnQty, 2)
            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value
            DisCalculateisOver = True
        End If

        ' Slot 5, same rules, with RetParam5 and DisAmt5. The price after this slot is the
        ' discounted per-unit price used from here on.
        If DisNature(4) = "Percent" And DisValue(4) = "Item Price" Then
            ListPrice = KPCurrencyFormat(ListPrice - (ListPrice * RetParam5) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(DisOnQty * TempListPrice * RetParam5 / 100, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt5 += ListPrice * RetParam5 / 100
        ElseIf DisNature(4) = "Percent" And DisValue(4) = "Item ListPrice" Then
            ListPrice = KPCurrencyFormat(ListPrice - (TempListPrice * RetParam5) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(TempListPrice * RetParam5 / 100 * DisOnQty, 2)
            DisOnDis = TempListPrice - ListPrice
            DisAmnt5 += TempListPrice * RetParam5 / 100
        ElseIf DisNature(4) = "Percent" And DisValue(4) = "Item MRP" Then
        ElseIf DisNature(4) = "Amount" Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(((ListPrice * DisOnQty) - RetParam5) / DisOnQty, 2)
            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value
            DisCalculateisOver = True
        End If

        ' Reached only when at least one Amount slot applied. For a Main Unit line, the discounted
        ' price is turned into net prices for the unit the rate is quoted in. For any other line,
        ' the running price is replaced by that unit's list price.
        If DisCalculateisOver = True Then
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ' With MainQty 0, the per-unit price itself goes into NetAmt. With MainQty above
                ' 0, NetAmt is MainQty times the RatePerUnit cell as it stands, not times the
                ' discounted price.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If


                ' Pricing in Alt Unit: the discounted price is an alt-unit price, and ConFAU
                ' converts it to a main-unit price.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                    If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) = 0 Then
                        ' ConFTypeAU spelled as Alt/Main means multiply by ConFAU, and any other
                        ' spelling means divide. For example, AltUnit BOX and MainUnit PCS give
                        ' BOX/PCS, so a price of 10 with ConFAU 12 gives 120; otherwise the result
                        ' is 10 ÷ 12.
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                    Else
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            ' When AltQty is set and the spelling is not Alt/Main, NetAmt is
                            ' AltQty times the rate cell and the main-unit price is NetAmt over
                            ' MainQty, which must then be nonzero.
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                    End If
                    ' These run after NetAmt is settled. The alt price is the discounted price,
                    ' the sub price is NetAmt over SubQty (SubQty must be nonzero), and the rate
                    ' cell becomes the discounted price. Because RatePerUnit is overwritten last,
                    ' the NetAmt just above was built from its earlier value.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' Pricing in Sub Unit: the branch depends on how ConFTypeSU is spelled relative to
                ' the unit names. Each branch requires the two units in that spelling to differ. A
                ' row whose Alt and Sub names are equal therefore skips the first two tests.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then


                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                        ' Sub/Main spelling: the main price is the discounted price times ConFSU,
                        ' for example 2.50 × 10 = 25, and the sub price is the discounted price.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                        ' Alt/Sub spelling: the alt price is the discounted price divided by
                        ' ConFSU. The main price then comes from ConFAU when MainQty is 0, or from
                        ' the quantities otherwise.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then

                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                ' Same Alt/Main rule as for Alt Unit pricing, applied to the alt
                                ' price just computed: multiply by ConFAU for an Alt/Main
                                ' spelling, otherwise divide.
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                        Else
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                ' With a MainQty, the main price is SubQty × price ÷ MainQty for
                                ' an Alt/Main spelling, and SubQty × price × MainQty for any
                                ' other. SubQty 120, price 2 and MainQty 10 give 24 and 2400
                                ' respectively.
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                        End If
                    Else
                        ' Main/Sub spelling: if either quantity is 0, the main price is the
                        ' discounted price divided by ConFSU. Otherwise it is the Sub Unit list
                        ' price, not the discounted price, times SubQty over MainQty, rounded to
                        ' two decimals.
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Then
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, 2)
                            End If
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            ' Sub/Alt spelling: with SubQty 0, the main price comes from the
                            ' discounted price and both conversion factors. With SubQty set,
                            ' NetAmt is SubQty times the rate cell and the main price is NetAmt
                            ' over MainQty.
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) = 0 Then
                                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                            ' A Main/Alt spelling of ConFTypeAU uses ConFSU ÷
                                            ' ConFAU: price 2 with ConFSU 12 and ConFAU 4 gives 6.
                                            ' An Alt/Main spelling multiplies all three. Any other
                                            ' spelling leaves NetPriceMU as it was.
                                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        End If
                                    Else
                                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(ListPrice * (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                        End If
                                    End If
                                Else
                                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                End If
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                                End If
                            End If
                        End If
                    End If

                    ' Whatever NetPriceMU holds now, whether set above or left from before when no
                    ' branch matched, becomes the running price carried into the step below.
                    ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
                    TempListPrice = ListPrice
                End If

            Else

                ' For an Alt or Sub Unit line, the running price is replaced by that unit's list
                ' price. A line whose Unit matches neither keeps the discounted price.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then

                    ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value

                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                    ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value

                End If

            End If

        End If

        ' When the line's Unit matches one of the three units, this replaces the running ListPrice
        ' with that unit's list price cell, which ListPriceAllUnit takes. When that Unit is also
        ' the pricing unit, the discounted price the slots left is taken back after it, so the
        ' steps below start from it. The per-unit net price cells written above keep their values.
        Dim DiscountedPrice As Double = ListPrice
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then

            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
            TempListPrice = ListPrice

        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then

            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value

        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

            ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value

        End If

        ' With a list price of 100 in the line's Unit and slots leaving 85.50, ListPriceAllUnit
        ' gets 100.00. NetPriceAllUnit gets 85.50 when Unit is also the pricing unit, and 100 when
        ' it is not.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(ListPrice, 2)
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then ListPrice = DiscountedPrice
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        TempListPrice = ListPrice

        If VchSer.ItmDiscount = False Then
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                SingleRate = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                SingleRate = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                SingleRate = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If


        ' Main Unit pricing: NetAmt is the quantity of the line's own Unit times the running
        ' price. Each unit's net price is NetAmt over that unit's quantity wherever the quantity
        ' is above 0, so a unit with zero quantity keeps its earlier net price. For example, price
        ' 85.50, Unit Main, MainQty 10, AltQty 2 and SubQty 120 give NetAmt 855, NetPriceMU 85.50,
        ' NetPriceAU 427.50 and NetPriceSU 7.125, before rounding to ItemPriceDecimal.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' If Unit matches none of the three names, NetAmt keeps its previous value.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
            ' NetAmt over Qty is written first, then overwritten by NetAmt over MainQty whenever
            ' MainQty is above 0, so MainQty wins when both are set.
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

            ' A zero price skips this update. The tran2 row is found by SrNo equal to the
            ' zero-based grid row index and by FormID, so tran2 rows must be numbered like the
            ' grid rows. Single quotes in FormID are doubled to keep the SQL literal intact.
            If ListPrice <> 0 Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                    ' With a grid MainQty above 0, the table row recomputes NetAmt and its
                    ' per-unit prices from its own stored MainQty, AltQty and SubQty, not from the
                    ' grid cells. The MainQty <> 0 filter skips a stored row without a main
                    ' quantity, and NetPriceMU there works out to the price itself.
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  MainQty * " & ListPrice & ", NetPriceMU = (MainQty * " & ListPrice & ")/MainQty , NetPriceAU = (MainQty * " & ListPrice & ")/AltQty , NetPriceSU = (MainQty * " & ListPrice & ")/SubQty  where SrNo = " & RowNumber & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"
                Else
                    ' Without a grid MainQty, the main-unit price is stored as the price, and
                    ' NetAmt uses the table's own MainQty.
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  MainQty * " & ListPrice & ", NetPriceMU =  " & ListPrice & "   where SrNo = " & RowNumber & "   and FormID = '" & Replace(FormID, "'", "''") & "'"
                End If
                ' The execution result is kept in rss_vchData, which each tran2 write in this
                ' method overwrites.
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

        Else
            ' Alt Unit pricing. For a Main Unit line, NetAmt comes from AltQty times the rate
            ' cell, and the resulting main-unit price is also written into ListPriceMU, so the
            ' next call starts from it. For example, AltQty 2 at rate 500 with MainQty 20 gives
            ' NetAmt 1000 and 50 in NetPriceAllUnit, ListPriceMU and NetPriceMU.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(ListPrice, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                    ' PerUnitSelection equals AltUnit in this branch, so this first test holds
                    ' only when the Main and Alt unit names are the same.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then

                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' A zero NetAmt leaves NetPriceAllUnit at the running price instead of
                        ' dividing; a nonzero one needs MainQty nonzero.
                        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) <> 0 Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then

                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' When the line Unit's quantity is above 0, that unit's net price is recomputed
                ' from NetAmt and copied to NetPriceAllUnit, so NetPriceAllUnit ends as the price
                ' per line unit.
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


                ' With a zero price, every value stored comes from the grid cells as they stand
                ' now, after NetPriceAllUnit first takes the main-unit price.
                If ListPrice = 0 Then

                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
                    tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value & "  " & ",NetAmt =   " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value & ", NetPriceMU =  " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value & " , NetPriceAU =  " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value & " , NetPriceSU =  " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value & " where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf ListPrice <> 0 Then
                    ' Without a grid MainQty, only AfterDiscount, NetPriceAllUnit and NetAmt are
                    ' stored. Otherwise the table also gets NetPriceMU and NetPriceSU computed
                    ' from its own AltQty, MainQty and SubQty, plus NetPriceAU from the grid.
                    ' AltQty 2, price 500, MainQty 20 and SubQty 240 store 50 and about 4.17.
                    If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                        tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value & "  " & ",NetAmt =   " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value & "  where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                    Else
                        tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  " & ",NetAmt =   " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value & ", NetPriceMU = (AltQty * " & ListPrice & ")/MainQty , NetPriceAU =  " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value & " , NetPriceSU = (AltQty * " & ListPrice & ")/SubQty  where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                    End If

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(ListPrice, 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ' The rate cell takes the current NetPriceSU. An Amount slot may have set that
                ' cell earlier in this call; otherwise it holds an earlier value.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value

                ' NetAmt is the quantity of the line's own Unit times the running price; the main
                ' and alt net prices are then NetAmt over their quantities when those are above 0.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then

                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                End If
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                End If

                ' NetPriceAllUnit ends as the net price of the line's own Unit. For a Sub Unit
                ' line, that is the running price at two decimals rather than NetAmt over SubQty.
                ' If unit names coincide, the last matching test wins.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
                End If
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value
                End If

                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ListPrice, 2)
                End If


                ' A zero price writes nothing here. Main and alt prices are stored only when both
                ' grid quantities are above 0. They are then the grid NetAmt divided by the
                ' table's own MainQty and AltQty, so a table quantity differing from the grid
                ' changes the stored price.
                If ListPrice <> 0 Then
                    If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                        tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value & "  " & ",NetAmt =   " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value & ", NetPriceMU = ( " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value & ")/MainQty , NetPriceAU = ( " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value & ")/AltQty , NetPriceSU =  " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value & "  where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                    Else
                        tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value & "  " & ",NetAmt =   " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value & ", NetPriceSU =  " & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value & "  where SrNo = " & RowNumber & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                    End If
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
            End If
        End If
        ' Closing step for every row that got past the structure lookup. When both the running
        ' price and the grid NetPriceAllUnit are zero, the stored NetAmt is forced to 0 while the
        ' grid NetAmt cell keeps its value.
        If ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = 0 Then
            tmpQry_vchdata = "UPDATE tran2 SET NetAmt =  0   where SrNo = " & RowNumber & "   and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
    End Sub

End Class
