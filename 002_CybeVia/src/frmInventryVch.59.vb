' Recomputes the discounted unit price, the per-unit net prices and the net amount for one line of
' the voucher grid, then writes the same figures to the matching tran2 row. The row's list price
' for its unit is taken as the base. When the row names a discount structure, up to five discount
' slots from disstructure are applied using the row's Discount1 to Discount5 cells. The result is
' then spread across NetPriceMU, NetPriceAU, NetPriceSU, AfterDiscount, NetPriceAllUnit and
' NetAmt, according to which unit the rate is entered in and which unit the quantity is counted
' in. The SQL reuses the form-level fields tmpQry_vchdata, rss_vchData and FormID.
Imports ADODB
Imports BarcodeLib
Imports System.Math
Imports System.Data.SqlClient
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


#Region "Cost Center"


#End Region

#Region "Header"

#End Region

#Region "Grid-Work"

    ''' <summary>
    ''' Works on a single grid row. The tran2 row it updates is the one whose SrNo equals that grid
    ''' index and whose FormID equals the form's FormID. Two cells steer every branch.
    ''' PerUnitSelection picks which unit the rate belongs to, and Unit picks which quantity the
    ''' amount is counted in. Each is compared by value with MainUnit, AltUnit and SubUnit, and the
    ''' first match wins. When neither cell matches any of the three unit names, most of the writes
    ''' below are skipped.
    ''' </summary>
    Private Sub CalculateDis_Re(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        If fromCurrentRow = False Then
            ' RowNumber is ByRef. With the default fromCurrentRow = False, the caller's own
            ' variable comes back holding the grid's current row index. Callers that want a
            ' specific row must pass fromCurrentRow = True.
            RowNumber = KpGridW1.Grid.CurrentRow.Index
        End If

        Dim rt As Integer
        Dim R As ADODB.Recordset



        ' D1, D2, d3, D4 and d5 take the Discount1 to Discount5 cells. They pair by position with
        ' slots 0 to 4 of Disstr and DisBy, which are filled in srno order from the discount
        ' structure.
        Dim D1, D2, d3, D4, d5 As Double
        Dim DisAmt As Double
        ' ListPrice is the running per-unit price. Each discount slot reduces it in turn, and
        ' whatever it holds at the end becomes AfterDiscount, NetPriceAllUnit and the basis of
        ' NetAmt.
        Dim ListPrice As Double
        Dim QtyInD1 As Double
        Dim DisAmtd1 As Double
        Dim DisAmtOnQty1 As Double
        Dim FinalNetprice1 As Double
        Dim DisA1 As Double
        Dim FinalNetPriceQty1 As Double
        ' ListPricePerMu keeps the undiscounted base price for the whole discount pass.
        ' Percentages of type Item ListPrice and the DisAmt cells are measured against it,
        ' whatever reductions ListPrice has already taken.
        Dim ListPricePerMu As Double
        ' Everything starts at zero. If no unit comparison below assigns ListPrice, it stays 0,
        ' and the end of the method then takes its zero-price branches and can zero NetAmt in
        ' tran2.
        D1 = 0
        D2 = 0
        d3 = 0
        D4 = 0
        d5 = 0
        ListPrice = 0
        DisAmtd1 = 0
        QtyInD1 = 0
        DisAmt = 0
        FinalNetprice1 = 0
        FinalNetPriceQty1 = 0
        ListPricePerMu = 0

        ' With item discounts turned off for the voucher series, DisA1 becomes the line value: the
        ' quantity in the selected unit times RatePerUnit, rounded to the currency decimal places.
        ' For example, AltQty 4 at a rate of 25 gives 100.
        If VchSer.ItmDiscount = False Then
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                DisA1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                DisA1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                DisA1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            End If
        End If
        ' AfterDiscount is first seeded with the undiscounted list price of the row's Unit. The
        ' discounted value only replaces it later when PerUnitSelection matches one of the three
        ' units.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value

        End If

        ' Five slots, indexes 0 to 4, match the five discount cells. A discount structure with
        ' more than five rows would push the index past 4 while the recordset is being read.
        Dim Disstr(4) As String
        Dim DisBy(4) As String

        ' No discount structure is attached to the row. Prices come straight from the list-price
        ' cells, and only the rate and net-price cells of the selected unit are refreshed.
        If Len(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) = 0 Or KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value = Nothing Then


            ' The list price is chosen by the unit the rate is entered in: MU, AU or SU.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                ListPricePerMu = ListPrice
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value

            End If
            ' This fallback runs when the selected unit has no list price, and uses the Unit's
            ' list price instead. In the alternate-unit case the price is rebuilt per main unit.
            ' NetAmt = AltQty × RatePerUnit, then divided by MainQty. For example, AltQty 4 at 25
            ' gives NetAmt 100, and with MainQty 2 ListPrice becomes 50.
            If ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                ListPricePerMu = ListPrice
            ElseIf ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value
            ElseIf ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If


            ' The selected unit's list price, at 2 decimals, becomes its net price. The main and
            ' sub branches also copy it into RatePerUnit; the alternate branch leaves RatePerUnit
            ' alone. If AltUnit and SubUnit share a name, the AltUnit branch matches first. The
            ' extra inequality test on the sub branch then only confirms that.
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
            ' rt counts the structure rows read. It is also the slot that the current row fills.
            rt = 0

            Dim SQL As String
            ' Val turns the DisStructure cell into the numeric master code, so text with no
            ' leading digits becomes 0. The order by srno fixes which row feeds which Discount
            ' cell: the first row pairs with Discount1, and so on.
            SQL = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisStructure).Value) & "  order by srno"

            R = New ADODB.Recordset
            ' RunSqlQueryReturn supplies the recordset that gets walked. The object created on the
            ' line above is replaced by it.
            R = GlobalConstant.C_EQ.RunSqlQueryReturn(SQL, 1)

            Do While R.EOF = False
                ' naturedisc codes map to labels: 0 Percent, 5 Percent Inc, 1 Amount, 2 Main Qty,
                ' 3 Alt Qty, 4 Sub Qty. For the two percent kinds, ValueCalOn 0, 1 or 2 picks Item
                ' Price, Item MRP or Item ListPrice. Any other code leaves the slot unset, and no
                ' pricing branch below then matches it.
                If R.Fields("naturedisc").Value = 0 Then
                    Disstr(rt) = "Percent"
                    If R.Fields("ValueCalOn").Value = 0 Then
                        DisBy(rt) = "Item Price"
                    ElseIf R.Fields("ValueCalOn").Value = 1 Then
                        DisBy(rt) = "Item MRP"
                    ElseIf R.Fields("ValueCalOn").Value = 2 Then
                        DisBy(rt) = "Item ListPrice"
                    End If

                ElseIf R.Fields("naturedisc").Value = 5 Then
                    Disstr(rt) = "Percent Inc"
                    If R.Fields("ValueCalOn").Value = 0 Then
                        DisBy(rt) = "Item Price"
                    ElseIf R.Fields("ValueCalOn").Value = 1 Then
                        DisBy(rt) = "Item MRP"
                    ElseIf R.Fields("ValueCalOn").Value = 2 Then
                        DisBy(rt) = "Item ListPrice"
                    End If
                ElseIf R.Fields("naturedisc").Value = 1 Then
                    Disstr(rt) = "Amount"
                ElseIf R.Fields("naturedisc").Value = 2 Then
                    Disstr(rt) = "Main Qty"
                ElseIf R.Fields("naturedisc").Value = 3 Then
                    Disstr(rt) = "Alt Qty"

                ElseIf R.Fields("naturedisc").Value = 4 Then
                    Disstr(rt) = "Sub Qty"

                End If
                ' The cursor advances before rt is incremented. After the loop, rt equals the
                ' number of structure rows.
                R.MoveNext()
                rt = rt + 1
            Loop
            ' The recordset is closed and released before any cell is written. The rest of the
            ' method only uses the Disstr and DisBy arrays.
            R.Close()
            R = Nothing

            ' Blank or non-numeric discount cells are forced to 0. This runs before the five
            ' Double variables below are read from the cells. A cell that Val reads as 0 would
            ' otherwise reach those Double assignments holding an empty string or DBNull, and
            ' neither converts to Double.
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

            ' discountDecimalsetting runs on the same row after the zero-fill and before the
            ' values are read. D1 to d5 therefore take whatever that method leaves in the Discount
            ' cells.
            discountDecimalsetting(RowNumber)


            D1 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount1).Value
            D2 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount2).Value
            d3 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount3).Value
            D4 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount4).Value
            d5 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Discount5).Value


            ' Here the base price follows the Unit cell, not PerUnitSelection. The same value goes
            ' into both the running ListPrice and the fixed reference ListPricePerMu.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                ListPricePerMu = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value
                ListPricePerMu = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                ListPrice = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
                ListPricePerMu = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value
            End If


            ' QtyInD1 is the row's Qty cell. It scales every DisAmt cell and is the divisor of
            ' each Amount slot. A zero Qty with an Amount slot divides by zero.
            DisAmt = ListPricePerMu
            QtyInD1 = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value

            ' Slot 0 with Percent on Item Price compounds: it takes D1% of the current running
            ' price. The DisAmt1 cell holds the full-quantity discount measured on the base price.
            ' Worked example with base 200, D1 10 and Qty 3: ListPrice 180, DisAmt1 3 × 200 × 10%
            ' = 60. DisAmtd1 grows by 180 × 10% = 18.
            If Disstr(0) = "Percent" And DisBy(0) = "Item Price" Then
                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPrice) * D1 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(QtyInD1 * CDbl(ListPricePerMu) * D1 / 100, 2)
                DisAmt = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPrice * D1 / 100
            ElseIf Disstr(0) = "Percent" And DisBy(0) = "Item ListPrice" Then
                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPricePerMu) * D1 / 100), 2)

                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(CDbl(ListPricePerMu) * D1 / 100 * QtyInD1, 2)
                FinalNetprice1 = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPricePerMu * D1 / 100
            ElseIf Disstr(0) = "Percent" And DisBy(0) = "Item MRP" Then

            ElseIf Disstr(0) = "Amount" Then
                ' An Amount slot treats D1 as a lump sum over the whole quantity. The new per-unit
                ' price is (price × Qty − D1) / Qty, and it is stored in DisAmt1 before being read
                ' back as ListPrice. For example, 180 × 3 − 30 = 510, and 510 / 3 gives 170.
                ' Percent on Item MRP, Percent Inc and the three quantity labels change nothing.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat((ListPrice * QtyInD1 - D1) / QtyInD1, 2)
                ListPrice = (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt1).Value)
            End If

            ' Slots 1 to 4 repeat slot 0's rules with D2 to d5 on the running price, so srno order
            ' changes the result. Worked example with base 200 and Qty 3: Amount 30 followed by
            ' 10% on Item Price gives 190 then 171. The reverse order gives 180 then 170.
            If Disstr(1) = "Percent" And DisBy(1) = "Item Price" Then

                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPrice) * D2 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(QtyInD1 * CDbl(ListPricePerMu) * D2 / 100, 2)
                DisAmt = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPrice * D2 / 100
            ElseIf Disstr(1) = "Percent" And DisBy(1) = "Item ListPrice" Then
                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPricePerMu) * D2 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(CDbl(ListPricePerMu) * D2 / 100 * QtyInD1, 2)
                FinalNetprice1 = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPricePerMu * D2 / 100
            ElseIf Disstr(1) = "Percent" And DisBy(1) = "Item MRP" Then
            ElseIf Disstr(1) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat((ListPrice * QtyInD1 - D2) / QtyInD1, 2)
                ListPrice = (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt2).Value)
            End If

            If Disstr(2) = "Percent" And DisBy(2) = "Item Price" Then
                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPrice) * d3 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(QtyInD1 * CDbl(ListPricePerMu) * d3 / 100, 2)
                DisAmt = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPrice * d3 / 100
            ElseIf Disstr(2) = "Percent" And DisBy(2) = "Item ListPrice" Then
                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPricePerMu) * d3 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(CDbl(ListPricePerMu) * d3 / 100 * QtyInD1, 2)
                FinalNetprice1 = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPricePerMu * d3 / 100
            ElseIf Disstr(2) = "Percent" And DisBy(2) = "Item MRP" Then
            ElseIf Disstr(2) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat((ListPrice * QtyInD1 - d3) / QtyInD1, 2)
                ListPrice = (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt3).Value)
            End If

            If Disstr(3) = "Percent" And DisBy(3) = "Item Price" Then
                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPrice) * D4 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(QtyInD1 * CDbl(ListPricePerMu) * D4 / 100, 2)
                DisAmt = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPrice * D4 / 100
            ElseIf Disstr(3) = "Percent" And DisBy(3) = "Item ListPrice" Then
                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPricePerMu) * D4 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(CDbl(ListPricePerMu) * D4 / 100 * QtyInD1, 2)
                FinalNetprice1 = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPricePerMu * D4 / 100
            ElseIf Disstr(3) = "Percent" And DisBy(3) = "Item MRP" Then
            ElseIf Disstr(3) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat((ListPrice * QtyInD1 - D4) / QtyInD1, 2)
                ListPrice = (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt4).Value)
            End If

            ' Slot 4 is the last one. After it, ListPrice holds the final discounted price per
            ' unit of the row's Unit, rounded to 2 decimals at each percent step.
            If Disstr(4) = "Percent" And DisBy(4) = "Item Price" Then
                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPrice) * d5 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(QtyInD1 * CDbl(ListPricePerMu) * d5 / 100, 2)
                DisAmt = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPrice * d5 / 100
            ElseIf Disstr(4) = "Percent" And DisBy(4) = "Item ListPrice" Then
                ListPrice = GlobalConstant.KPCurrencyFormat(CDbl(ListPrice) - (CDbl(ListPricePerMu) * d5 / 100), 2)
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(CDbl(ListPricePerMu) * d5 / 100 * QtyInD1, 2)
                FinalNetprice1 = (ListPricePerMu) - (ListPrice)
                DisAmtd1 += ListPricePerMu * d5 / 100
            ElseIf Disstr(4) = "Percent" And DisBy(4) = "Item MRP" Then
            ElseIf Disstr(4) = "Amount" Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat((ListPrice * QtyInD1 - d5) / QtyInD1, 2)
                ListPrice = (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_DisAmt5).Value)
            End If

            ' The Unit is the main unit. The discounted price becomes NetPriceAllUnit at the
            ' item-price decimals. When the rate is also per main unit, NetAmt is MainQty × price,
            ' for example 3 × 170 = 510. With MainQty 0, NetAmt is the price of one unit.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                End If

                ' The rate is per alternate unit. ConFTypeAU is compared with the text
                ' "AltUnit/MainUnit", built from the two cells, to decide whether ConFAU
                ' multiplies or divides. For example, ListPrice 5 with ConFAU 12 gives NetPriceMU
                ' 60 when the text matches, and about 0.4167 when it does not.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                    If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) = 0 Then
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                    Else
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        Else
                            ' This path applies when AltQty is set and the conversion does not run
                            ' alt-over-main. NetAmt is rebuilt from AltQty × RatePerUnit, and
                            ' NetPriceMU is that amount spread over MainQty.
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        End If

                    End If
                    ' NetPriceSU divides whatever NetAmt the cell holds at this point, which may
                    ' be a value from an earlier call, by SubQty. RatePerUnit then takes the
                    ' discounted price in the alternate unit.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' The rate is per sub unit. ConFTypeSU is matched against four "X/Y" texts built
                ' from the unit cells. Each match fixes which conversion factors turn the sub-unit
                ' price into a main-unit price.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
                    ' Sub per main: one main unit's price is the sub price times ConFSU. For
                    ' example, ListPrice 2 with ConFSU 6 gives NetPriceMU 12.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        ' Alternate per sub: the alternate-unit price is the sub price divided by
                        ' ConFSU. NetPriceMU then comes from NetPriceAU through ConFAU when
                        ' MainQty is 0. Otherwise it comes from the quantities: with SubQty 24,
                        ' ListPrice 2 and MainQty 4 in the alt/main case, the result is 24 × 2 / 4
                        ' = 12.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                        Else
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * ListPrice * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                        End If
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then

                        ' Main per sub. This test reads MainQty and SubQty from the grid's current
                        ' row rather than from RowNumber; the two agree when fromCurrentRow is
                        ' False. Without both quantities, the price is ListPrice / ConFSU. With
                        ' them, the undiscounted ListPriceSU is spread over MainQty. For example,
                        ' 3 × 24 / 2 gives 36, at 2 decimals.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0 Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = 0 Then
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


                        Else
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, 2)
                        End If
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        ' Sub per alternate, with no SubQty: both conversion factors are chained,
                        ' and ConFTypeAU decides the direction. For example, ListPrice 2, ConFSU 6
                        ' and ConFAU 3 give 2 × 6 / 3 = 4 when the text is main-over-alt. They
                        ' give 2 × 3 × 6 = 36 when it is alt-over-main.
                        If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) = 0 Then
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then


                                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice * (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value) / CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                End If
                            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(ListPrice * (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value) / CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                            End If
                        Else


                            ' Once SubQty is set, NetAmt is rebuilt from SubQty × RatePerUnit as
                            ' RatePerUnit currently stands. NetPriceMU is that amount per main
                            ' unit.
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    Else
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        End If
                    End If
                End If

            Else
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                End If

            End If
        End If

        ' Both paths meet here. ListPrice is now the final per-unit price: written to
        ' ListPriceAllUnit at 2 decimals and to NetPriceAllUnit at the item-price decimals.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ListPrice, 2)
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ListPricePerMu = ListPrice

        ' Same line-value formula as DisA1, with the same switch off, computed again after the
        ' steps above. By now RatePerUnit may have been overwritten by the list price or the
        ' discounted price.
        If VchSer.ItmDiscount = False Then
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                DisAmtOnQty1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                DisAmtOnQty1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                DisAmtOnQty1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            End If
        End If
        ' Second pass, keyed by PerUnitSelection. For a main-unit rate, AfterDiscount takes the
        ' discounted price, and NetAmt is the Unit's own quantity times that price.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If


            ' Per-unit prices are derived back from NetAmt, each guarded by its quantity being
            ' positive. A positive MainQty overrides the Qty-based NetPriceMU because it runs
            ' second. For example, NetAmt 510 with MainQty 3 and SubQty 36 gives NetPriceMU 170
            ' and NetPriceSU 510 / 36 before rounding.
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If

            ' tran2 is only updated when a price exists. The SQL recomputes NetAmt and the unit
            ' prices from the quantities stored in tran2, not from the grid. Rows are matched by
            ' SrNo = RowNumber and the form's FormID.
            If ListPrice <> 0 Then
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value) > 0 Then
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then

                        ' The main-unit update only touches rows with MainQty <> 0, so the
                        ' NetPriceMU division has a divisor. The IIf terms keep the stored
                        ' NetPriceAU and NetPriceSU wherever AltQty or SubQty is zero.
                        tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  MainQty * " & ListPrice & ", NetPriceMU = (MainQty * " & ListPrice & ")/MainQty , NetPriceAU = IIf(AltQty <> 0, (MainQty * " & ListPrice & ")/AltQty, NetPriceAU) , NetPriceSU = IIf(SubQty <> 0, (MainQty * " & ListPrice & ")/SubQty, NetPriceSU)  where SrNo = " & RowNumber & " and MainQty <> 0  and FormID = '" & FormID & "'"

                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        ' Alternate-unit amounts only filter on AltQty <> 0. The MainQty and
                        ' SubQty divisors are used exactly as stored in tran2.
                        tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  AltQty * " & ListPrice & ", NetPriceMU = (AltQty * " & ListPrice & ")/MainQty , NetPriceAU = (AltQty * " & ListPrice & ")/AltQty , NetPriceSU = (AltQty * " & ListPrice & ")/SubQty  where SrNo = " & RowNumber & " and AltQty <> 0  and FormID = '" & FormID & "'"

                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  SubQty * " & ListPrice & ", NetPriceMU = (SubQty * " & ListPrice & ")/MainQty , NetPriceAU = (SubQty * " & ListPrice & ")/AltQty , NetPriceSU = (SubQty * " & ListPrice & ")/SubQty  where SrNo = " & RowNumber & " and SubQty <> 0  and FormID = '" & FormID & "'"

                    End If
                    ' tmpQry_vchdata and rss_vchData are form-level fields shared with the other
                    ' statements in this method. Each execution goes through
                    ' C_EQ.RunTmpSqlQueryExecute.
                    rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                Else
                    ' With no positive Qty, the row is stored with AfterDiscount and NetPriceMU
                    ' equal to the price, and NetAmt set to whatever MainQty tran2 holds times the
                    ' price.
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  ,NetAmt =  MainQty * " & ListPrice & ", NetPriceMU =  " & ListPrice & "   where SrNo = " & RowNumber & "   and FormID = '" & FormID & "'"

                    rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                End If
            End If


        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            ' Alternate-unit rate: AfterDiscount is kept at 2 decimals. NetAmt follows the Unit's
            ' quantity, and the net price of that same unit is then derived from NetAmt and
            ' mirrored into NetPriceAllUnit.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(ListPrice, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If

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
            ' Without a price, NetPriceAllUnit falls back to NetPriceMU, and the grid's NetAmt and
            ' three net prices are copied into tran2. Each of those cells must convert with CDbl.
            If ListPrice = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value) & " , NetPriceAU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & " where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"
                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ElseIf ListPrice <> 0 Then
                ' With no MainQty, only AfterDiscount, NetPriceAllUnit and NetAmt are stored.
                ' Otherwise NetPriceMU is computed in SQL as AltQty × price / MainQty, and
                ' NetPriceSU keeps its stored value when SubQty is zero.
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) = 0 Then
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & "  where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"
                Else
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & ListPrice & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = (AltQty * " & ListPrice & ")/MainQty , NetPriceAU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU = IIf(SubQty <> 0, (AltQty * " & ListPrice & ")/SubQty, NetPriceSU)  where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"
                End If

                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            End If

        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value Then
            ' Sub-unit rate: AfterDiscount is kept at 2 decimals, and NetPriceAllUnit starts from
            ' the discounted price.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(ListPrice, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' RatePerUnit takes NetPriceSU as it stands at this point. That is the value set
            ' earlier in this call by a sub-unit branch, or whatever the cell held before. This
            ' block never recomputes NetPriceSU.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_RatePerUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) * ListPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If

            ' NetAmt is spread back over MainQty and AltQty when they are positive. NetPriceAU and
            ' NetPriceMU then reflect the discounted total, whichever unit the amount was counted
            ' in.
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' NetPriceAllUnit is finally aligned with the net price of the Unit the quantity is
            ' counted in. For a sub-unit Unit, it is the discounted price at 2 decimals.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value
            End If
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value
            End If

            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value) > 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(ListPrice, 2)
            End If

            If ListPrice <> 0 Then
                ' When both MainQty and AltQty are positive, the SQL also divides the grid's
                ' NetAmt by the MainQty and AltQty stored in tran2. Otherwise only the amount,
                ' AfterDiscount and the sub-unit and all-unit prices are written.
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) > 0 And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) > 0 Then
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceMU = ( " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ")/MainQty , NetPriceAU = ( " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ")/AltQty , NetPriceSU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"
                Else
                    tmpQry_vchdata = "UPDATE tran2 SET AfterDiscount = " & ListPrice & ",NetPriceAllUnit = " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value) & "  ,NetAmt =   " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) & ", NetPriceSU =  " & CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & RowNumber & "  and FormID = '" & FormID & "'"

                End If

                rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            End If


        End If
        ' With neither a price nor a net price, tran2's NetAmt is set to 0 for this row. The
        ' grid's NetAmt cell is left as it is.
        If ListPrice = 0 And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = 0 Then
            tmpQry_vchdata = "UPDATE tran2 SET NetAmt =  0   where SrNo = " & RowNumber & "   and FormID = '" & FormID & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If


    End Sub

#End Region

#Region "Add-Modify"

#End Region

#Region "Query parameter"

#End Region
End Class
