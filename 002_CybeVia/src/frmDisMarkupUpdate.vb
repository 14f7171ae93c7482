' Lets the user choose one kind of per-line value (discount, markup or notional field) for a
' voucher's lines, lists each line's present setting in a grid, and on save works out effective
' prices into udtDisMarkUpdateVchGridInfo before closing. The caller fills tmpVchGridInfoDetails;
' txtValueUpdated_Text_Change reads it to build the grid, and cmdSave_Click reads it again for the
' results. loadStracture alone fills the shared CalNature and ValueCalOn arrays from a structure
' code, and CalculateDis, CalculateMarkup and StructureText all read them. Each must therefore run
' right after loadStracture is called for the code it needs.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Public Class frmDisMarkupUpdate
    ''' <summary>
    ''' Nature of each of the five structure steps, as text. Only loadStracture fills it, and it
    ''' stays empty for steps the structure lacks, which the calculations then skip.
    ''' </summary>
    Dim CalNature() As String
    ''' <summary>
    ''' For a Percent step, the base the percentage is taken on. It stays empty for every other
    ''' nature, because loadStracture sets it only when the step is Percent.
    ''' </summary>
    Dim ValueCalOn() As String
    ''' <summary>
    ''' Cleared at the start of each CalculateDis or CalculateMarkup call and raised only by the
    ''' third step's Item Price and Item ListPrice percentage branches. After a call it holds that
    ''' step's share for the most recent call alone.
    ''' </summary>
    Dim AffectPrice As Double
    ''' <summary>
    ''' Voucher lines supplied by the caller. In every loop here a line with an empty ItemName ends
    ''' the list. The discount passes of cmdSave_Click write discounted prices back into
    ''' ItemListPrice.
    ''' </summary>
    Public tmpVchGridInfoDetails() As tmpVchGridInfo
    Public tmpItemWiseDiscount_ON As Boolean
    Public tmpItemWiseMarkup_ON As Boolean
    Public tmpItemWiseNotional_ON As Boolean
    ''' <summary>
    ''' Resets the shared result array, fills it for the value type chosen in txtValueUpdated, then
    ''' closes the form. For any other text only the reset happens.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click

        Erase udtDisMarkUpdateVchGridInfo
        ReDim udtDisMarkUpdateVchGridInfo(999)

        ' The discount pass must finish before the markup pass because it replaces each line's
        ' ItemListPrice with the discounted price, so the markup is built on that. Example: list
        ' 100 with one 10% Item Price discount step and one 5% Item Price markup step gives 90 and
        ' then 94.5.
        If txtValueUpdated.TextBox1.Text = "Item wise Discount" Then
            ' Visits indices 0 to one below the upper bound and stops at the first line with no
            ' item name.
            For RowIndex = 0 To tmpVchGridInfoDetails.GetUpperBound(0) - 1
                If Len(tmpVchGridInfoDetails(RowIndex).ItemName) = 0 Then
                    Exit For
                End If
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount1 = tmpVchGridInfoDetails(RowIndex).ItemDiscount1
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount2 = tmpVchGridInfoDetails(RowIndex).ItemDiscount2
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount3 = tmpVchGridInfoDetails(RowIndex).ItemDiscount3
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount4 = tmpVchGridInfoDetails(RowIndex).ItemDiscount4
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount5 = tmpVchGridInfoDetails(RowIndex).ItemDiscount5
                ' Loads this line's discount steps into CalNature/ValueCalOn. Without it,
                ' CalculateDis would apply the previous line's structure.
                loadStracture(tmpVchGridInfoDetails(RowIndex).DiscStatureCode)
                ' MRP is passed as 0, so every Item MRP percentage step takes nothing off and
                ' leaves the running price unchanged.
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscountEffPrice = CalculateDis(RowIndex, tmpVchGridInfoDetails(RowIndex).ItemListPrice, 0, tmpVchGridInfoDetails(RowIndex).ItemMainQty)
                ' Writes into the caller's array, so the discounted price becomes the line's list
                ' price from here on.
                tmpVchGridInfoDetails(RowIndex).ItemListPrice = udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscountEffPrice
            Next
            For RowIndex = 0 To tmpVchGridInfoDetails.GetUpperBound(0) - 1
                If Len(tmpVchGridInfoDetails(RowIndex).ItemName) = 0 Then
                    Exit For
                End If
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup1 = tmpVchGridInfoDetails(RowIndex).ItemMarkup1
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup2 = tmpVchGridInfoDetails(RowIndex).ItemMarkup2
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup3 = tmpVchGridInfoDetails(RowIndex).ItemMarkup3
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup4 = tmpVchGridInfoDetails(RowIndex).ItemMarkup4
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup5 = tmpVchGridInfoDetails(RowIndex).ItemMarkup5
                loadStracture(tmpVchGridInfoDetails(RowIndex).MarkStatureCode)
                ' Reads ItemListPrice after the discount loop rewrote it, so this markup sits on
                ' the discounted price.
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkupEffPrice = CalculateMarkup(RowIndex, tmpVchGridInfoDetails(RowIndex).ItemListPrice, 0, tmpVchGridInfoDetails(RowIndex).ItemMainQty)

            Next
       
        ElseIf txtValueUpdated.TextBox1.Text = "Item wise Markup" Then
            ' Markup only: ItemListPrice is not rewritten in this branch, so the markup is taken
            ' on the list price the caller supplied.
            For RowIndex = 0 To tmpVchGridInfoDetails.GetUpperBound(0) - 1
                If Len(tmpVchGridInfoDetails(RowIndex).ItemName) = 0 Then
                    Exit For
                End If
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup1 = tmpVchGridInfoDetails(RowIndex).ItemMarkup1
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup2 = tmpVchGridInfoDetails(RowIndex).ItemMarkup2
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup3 = tmpVchGridInfoDetails(RowIndex).ItemMarkup3
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup4 = tmpVchGridInfoDetails(RowIndex).ItemMarkup4
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup5 = tmpVchGridInfoDetails(RowIndex).ItemMarkup5
                loadStracture(tmpVchGridInfoDetails(RowIndex).MarkStatureCode)
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkupEffPrice = CalculateMarkup(RowIndex, tmpVchGridInfoDetails(RowIndex).ItemListPrice, 0, tmpVchGridInfoDetails(RowIndex).ItemMainQty)

            Next
       
       
        ElseIf txtValueUpdated.TextBox1.Text = "Item wise Notional Field" Then

            ' Runs the same discount pass and then the same markup pass as the discount option
            ' before the notional amount is worked out.
            For RowIndex = 0 To tmpVchGridInfoDetails.GetUpperBound(0) - 1
                If Len(tmpVchGridInfoDetails(RowIndex).ItemName) = 0 Then
                    Exit For
                End If
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount1 = tmpVchGridInfoDetails(RowIndex).ItemDiscount1
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount2 = tmpVchGridInfoDetails(RowIndex).ItemDiscount2
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount3 = tmpVchGridInfoDetails(RowIndex).ItemDiscount3
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount4 = tmpVchGridInfoDetails(RowIndex).ItemDiscount4
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscount5 = tmpVchGridInfoDetails(RowIndex).ItemDiscount5
                loadStracture(tmpVchGridInfoDetails(RowIndex).DiscStatureCode)
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscountEffPrice = CalculateDis(RowIndex, tmpVchGridInfoDetails(RowIndex).ItemListPrice, 0, tmpVchGridInfoDetails(RowIndex).ItemMainQty)
                tmpVchGridInfoDetails(RowIndex).ItemListPrice = udtDisMarkUpdateVchGridInfo(RowIndex).ItemDiscountEffPrice
            Next
            For RowIndex = 0 To tmpVchGridInfoDetails.GetUpperBound(0) - 1
                If Len(tmpVchGridInfoDetails(RowIndex).ItemName) = 0 Then
                    Exit For
                End If
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup1 = tmpVchGridInfoDetails(RowIndex).ItemMarkup1
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup2 = tmpVchGridInfoDetails(RowIndex).ItemMarkup2
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup3 = tmpVchGridInfoDetails(RowIndex).ItemMarkup3
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup4 = tmpVchGridInfoDetails(RowIndex).ItemMarkup4
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkup5 = tmpVchGridInfoDetails(RowIndex).ItemMarkup5
                loadStracture(tmpVchGridInfoDetails(RowIndex).MarkStatureCode)
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemMarkupEffPrice = CalculateMarkup(RowIndex, tmpVchGridInfoDetails(RowIndex).ItemListPrice, 0, tmpVchGridInfoDetails(RowIndex).ItemMainQty)
            Next
            ' Third pass: the notional amount is taken from ItemNotionalCalculate and the line's
            ' notional value, both read from tmpVchGridInfoDetails.
            For RowIndex = 0 To tmpVchGridInfoDetails.GetUpperBound(0) - 1
                If Len(tmpVchGridInfoDetails(RowIndex).ItemName) = 0 Then
                    Exit For
                End If
                udtDisMarkUpdateVchGridInfo(RowIndex).ItemNotionalPer = tmpVchGridInfoDetails(RowIndex).ItemNotionalPer
                ' NotionalNature 0 treats the value as a percent, and any other nature multiplies
                ' directly. Example: ItemNotionalCalculate 500 with value 4 gives 20 under nature
                ' 0 and 2000 otherwise.
                If udtConfigNotationalDetails.NotionalNature = 0 Then
                    udtDisMarkUpdateVchGridInfo(RowIndex).ItemNotionalEffAmt = (tmpVchGridInfoDetails(RowIndex).ItemNotionalCalculate * udtDisMarkUpdateVchGridInfo(RowIndex).ItemNotionalPer / 100)
                Else
                    udtDisMarkUpdateVchGridInfo(RowIndex).ItemNotionalEffAmt = (tmpVchGridInfoDetails(RowIndex).ItemNotionalCalculate * udtDisMarkUpdateVchGridInfo(RowIndex).ItemNotionalPer)
                End If
            Next

        End If
        ' The form closes after every branch, leaving its results in udtDisMarkUpdateVchGridInfo
        ' and tmpVchGridInfoDetails.
        Me.Close()

    End Sub
    ''' <summary>
    ''' Applies the five discount values of result entry srno to LstPrice in step order and returns
    ''' the net unit price. Each step starts from the previous step's result and passes through
    ''' KPCurrencyFormat(…, 2). A step whose nature is empty or unknown matches no branch and
    ''' changes nothing. Needs the discount values already copied into
    ''' udtDisMarkUpdateVchGridInfo(srno) and loadStracture called for the matching structure.
    ''' </summary>
    Private Function CalculateDis(ByRef srno As Integer, ByRef LstPrice As Double, _
                           ByRef tmpMRPPrice As Double, ByRef tmpQty As Double) As Double
        Dim StaticValue(4) As Double
        Dim CalValue As Double = 0
        Dim RemainDisc As Double
        Dim XLstPrice As Double
        AffectPrice = 0
        RemainDisc = 0
        XLstPrice = 0
        StaticValue(0) = udtDisMarkUpdateVchGridInfo(srno).ItemDiscount1
        StaticValue(1) = udtDisMarkUpdateVchGridInfo(srno).ItemDiscount2
        StaticValue(2) = udtDisMarkUpdateVchGridInfo(srno).ItemDiscount3
        StaticValue(3) = udtDisMarkUpdateVchGridInfo(srno).ItemDiscount4
        StaticValue(4) = udtDisMarkUpdateVchGridInfo(srno).ItemDiscount5
        ' Starting value; if no step applies it is returned as it is.
        CalValue = LstPrice
        ' Item Price percentages compound because later steps take the percent of the running
        ' value, while Item ListPrice percentages always take it of the original LstPrice.
        ' Example: 100 with 10% and 10% gives 90 then 81 on Item Price, but 90 then 80 on Item
        ' ListPrice.
        If CalNature(0) = "Percent" And ValueCalOn(0) = "Item Price" Then
            CalValue = KPCurrencyFormat(LstPrice - ((LstPrice * StaticValue(0)) / 100), 2)
            RemainDisc = LstPrice - CalValue
        ElseIf CalNature(0) = "Percent" And ValueCalOn(0) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(LstPrice - ((LstPrice * StaticValue(0)) / 100), 2)
            XLstPrice = LstPrice - CalValue

        ElseIf CalNature(0) = "Percent" And ValueCalOn(0) = "Item MRP" Then
            ' At step one LstPrice still equals CalValue, so subtracting from LstPrice matches the
            ' running value. The amount taken off is a share of tmpMRPPrice, not of the price.
            CalValue = KPCurrencyFormat(LstPrice - ((tmpMRPPrice * StaticValue(0)) / 100), 2)
            RemainDisc = LstPrice - CalValue
        ElseIf CalNature(0) = "Amount" Then
            ' Amount spreads a lump sum over the quantity. Example: price 100, qty 4, amount 20
            ' gives (400 - 20) / 4 = 95. With a zero tmpQty, Double division gives an infinite or
            ' NaN value here rather than an exception.
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) - StaticValue(0)) / tmpQty, 2)
        ElseIf CalNature(0) = "Main Qty" Then
            ' Main Qty takes the value straight off each unit, while Alt Qty and Sub Qty first
            ' scale it by tmpAltConFact or tmpSubConvFact. Example: price 100, value 2 and factor
            ' 12 give 76 for Alt Qty.
            CalValue = KPCurrencyFormat(CalValue - (StaticValue(0)), 2)
        ElseIf CalNature(0) = "Alt Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpAltConFact * StaticValue(0)), 2)
        ElseIf CalNature(0) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpSubConvFact * StaticValue(0)), 2)
        End If
        ' Steps two to five repeat the same cases but always subtract from the running CalValue.
        ' Only the Item ListPrice and Item MRP bases stay fixed.
        If CalNature(1) = "Percent" And ValueCalOn(1) = "Item Price" Then
            CalValue = KPCurrencyFormat(CalValue - ((CalValue * StaticValue(1)) / 100), 2)
            RemainDisc = LstPrice - CalValue
        ElseIf CalNature(1) = "Percent" And ValueCalOn(1) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(CalValue - ((LstPrice * StaticValue(1)) / 100), 2)
            XLstPrice = LstPrice - CalValue
        ElseIf CalNature(1) = "Percent" And ValueCalOn(1) = "Item MRP" Then
            CalValue = KPCurrencyFormat(CalValue - ((tmpMRPPrice * StaticValue(1)) / 100), 2)
            XLstPrice = LstPrice - CalValue
        ElseIf CalNature(1) = "Amount" Then
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) - StaticValue(1)) / tmpQty, 2)
        ElseIf CalNature(1) = "Main Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (StaticValue(1)), 2)
        ElseIf CalNature(1) = "Alt Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpAltConFact * StaticValue(1)), 2)
        ElseIf CalNature(1) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpSubConvFact * StaticValue(1)), 2)
        End If
        ' The third step is the only one that also adds to AffectPrice, and only in its Item Price
        ' and Item ListPrice percentage cases.
        If CalNature(2) = "Percent" And ValueCalOn(2) = "Item Price" Then
            CalValue = KPCurrencyFormat(CalValue - ((CalValue * StaticValue(2)) / 100), 2)
            RemainDisc = LstPrice - CalValue
            ' LstPrice - RemainDisc equals the running value after this step, so the added share
            ' is StaticValue(2) percent of that reduced value. Example: three 10% Item Price steps
            ' on 100 reach 72.9 here, so 7.29 is added.
            AffectPrice = AffectPrice + (((LstPrice) - RemainDisc) * StaticValue(2)) / 100
        ElseIf CalNature(2) = "Percent" And ValueCalOn(2) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(CalValue - ((LstPrice * StaticValue(2)) / 100), 2)
            XLstPrice = LstPrice - CalValue
            AffectPrice = AffectPrice + ((LstPrice * StaticValue(2)) / 100)
        ElseIf CalNature(2) = "Percent" And ValueCalOn(2) = "Item MRP" Then
            CalValue = KPCurrencyFormat(CalValue - ((tmpMRPPrice * StaticValue(2)) / 100), 2)
            XLstPrice = CalValue - CalValue
        ElseIf CalNature(2) = "Amount" Then
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) - StaticValue(2)) / tmpQty, 2)
        ElseIf CalNature(2) = "Main Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (StaticValue(2)), 2)
        ElseIf CalNature(2) = "Alt Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpAltConFact * StaticValue(2)), 2)
        ElseIf CalNature(2) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpSubConvFact * StaticValue(2)), 2)
        End If
        If CalNature(3) = "Percent" And ValueCalOn(3) = "Item Price" Then
            CalValue = KPCurrencyFormat(CalValue - ((CalValue * StaticValue(3)) / 100), 2)
            RemainDisc = LstPrice - CalValue
        ElseIf CalNature(3) = "Percent" And ValueCalOn(3) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(CalValue - ((LstPrice * StaticValue(3)) / 100), 2)
            XLstPrice = LstPrice - CalValue
        ElseIf CalNature(3) = "Percent" And ValueCalOn(3) = "Item MRP" Then
            CalValue = KPCurrencyFormat(CalValue - ((tmpMRPPrice * StaticValue(3)) / 100), 2)
            XLstPrice = LstPrice - CalValue
        ElseIf CalNature(3) = "Amount" Then
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) - StaticValue(3)) / tmpQty, 2)
        ElseIf CalNature(3) = "Main Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (StaticValue(3)), 2)
        ElseIf CalNature(3) = "Alt Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpAltConFact * StaticValue(3)), 2)
        ElseIf CalNature(3) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpSubConvFact * StaticValue(3)), 2)
        End If
        ' The fifth step is the last one. loadStracture reads no more than five rows, so any
        ' further structure rows never reach this method.
        If CalNature(4) = "Percent" And ValueCalOn(4) = "Item Price" Then
            CalValue = KPCurrencyFormat(CalValue - ((CalValue * StaticValue(4)) / 100), 2)
            RemainDisc = LstPrice - CalValue
        ElseIf CalNature(4) = "Percent" And ValueCalOn(4) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(CalValue - ((LstPrice * StaticValue(4)) / 100), 2)
            XLstPrice = LstPrice - CalValue
        ElseIf CalNature(4) = "Percent" And ValueCalOn(4) = "Item MRP" Then
            CalValue = KPCurrencyFormat(CalValue - ((tmpMRPPrice * StaticValue(4)) / 100), 2)
            XLstPrice = LstPrice - CalValue
        ElseIf CalNature(4) = "Amount" Then
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) - StaticValue(4)) / tmpQty, 2)
        ElseIf CalNature(4) = "Main Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (StaticValue(4)), 2)
        ElseIf CalNature(4) = "Alt Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpAltConFact * StaticValue(4)), 2)
        ElseIf CalNature(4) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue - (tmpSubConvFact * StaticValue(4)), 2)
        End If

        Return CalValue
    End Function
    ''' <summary>
    ''' Mirror of CalculateDis for markups: reads the five markup values of entry srno and adds each
    ''' step to the running price, with the same branch choice, formatting and order. Example: 100
    ''' with two 10% steps gives 110 then 121 on Item Price, and 110 then 120 on Item ListPrice. An
    ''' Amount of 20 over qty 4 gives (400 + 20) / 4 = 105.
    ''' </summary>
    Private Function CalculateMarkup(ByRef srno As Integer, ByRef LstPrice As Double, _
                           ByRef tmpMRPPrice As Double, ByRef tmpQty As Double) As Double
        Dim StaticValue(4) As Double
        Dim CalValue As Double = 0
        Dim RemainDisc As Double
        Dim XLstPrice As Double
        AffectPrice = 0
        RemainDisc = 0
        XLstPrice = 0
        StaticValue(0) = udtDisMarkUpdateVchGridInfo(srno).ItemMarkup1
        StaticValue(1) = udtDisMarkUpdateVchGridInfo(srno).ItemMarkup2
        StaticValue(2) = udtDisMarkUpdateVchGridInfo(srno).ItemMarkup3
        StaticValue(3) = udtDisMarkUpdateVchGridInfo(srno).ItemMarkup4
        StaticValue(4) = udtDisMarkUpdateVchGridInfo(srno).ItemMarkup5
        ' As in CalculateDis, Item MRP steps add nothing when cmdSave_Click passes 0 for
        ' tmpMRPPrice.
        CalValue = LstPrice
        If CalNature(0) = "Percent" And ValueCalOn(0) = "Item Price" Then
            CalValue = KPCurrencyFormat(LstPrice + ((LstPrice * StaticValue(0)) / 100), 2)
            RemainDisc = LstPrice + CalValue
        ElseIf CalNature(0) = "Percent" And ValueCalOn(0) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(LstPrice + ((LstPrice * StaticValue(0)) / 100), 2)
            XLstPrice = LstPrice + CalValue

        ElseIf CalNature(0) = "Percent" And ValueCalOn(0) = "Item MRP" Then
            CalValue = KPCurrencyFormat(LstPrice + ((tmpMRPPrice * StaticValue(0)) / 100), 2)
            RemainDisc = LstPrice + CalValue
        ElseIf CalNature(0) = "Amount" Then
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) + StaticValue(0)) / tmpQty, 2)
        ElseIf CalNature(0) = "Main Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (StaticValue(0)), 2)
        ElseIf CalNature(0) = "Alt Qty" Then
            ' Alt Qty and Sub Qty add the value scaled by the conversion factor. Example: price
            ' 100, value 2 and factor 12 give 124.
            CalValue = KPCurrencyFormat(CalValue + (tmpAltConFact * StaticValue(0)), 2)
        ElseIf CalNature(0) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (tmpSubConvFact * StaticValue(0)), 2)
        End If
        If CalNature(1) = "Percent" And ValueCalOn(1) = "Item Price" Then
            CalValue = KPCurrencyFormat(CalValue + ((CalValue * StaticValue(1)) / 100), 2)
            RemainDisc = LstPrice + CalValue
        ElseIf CalNature(1) = "Percent" And ValueCalOn(1) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(CalValue + ((LstPrice * StaticValue(1)) / 100), 2)
            XLstPrice = LstPrice + CalValue
        ElseIf CalNature(1) = "Percent" And ValueCalOn(1) = "Item MRP" Then
            CalValue = KPCurrencyFormat(CalValue + ((tmpMRPPrice * StaticValue(1)) / 100), 2)
            XLstPrice = LstPrice + CalValue
        ElseIf CalNature(1) = "Amount" Then
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) + StaticValue(1)) / tmpQty, 2)
        ElseIf CalNature(1) = "Main Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (StaticValue(1)), 2)
        ElseIf CalNature(1) = "Alt Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (tmpAltConFact * StaticValue(1)), 2)
        ElseIf CalNature(1) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (tmpSubConvFact * StaticValue(1)), 2)
        End If
        If CalNature(2) = "Percent" And ValueCalOn(2) = "Item Price" Then
            CalValue = KPCurrencyFormat(CalValue + ((CalValue * StaticValue(2)) / 100), 2)
            RemainDisc = LstPrice + CalValue
            ' In this Item Price case RemainDisc holds LstPrice plus the new value, and the share
            ' is taken of LstPrice plus that. Example: three 10% steps on 100 reach 133.1, so
            ' RemainDisc is 233.1 and 33.31 is added.
            AffectPrice = AffectPrice + (((LstPrice) + RemainDisc) * StaticValue(2)) / 100
        ElseIf CalNature(2) = "Percent" And ValueCalOn(2) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(CalValue + ((LstPrice * StaticValue(2)) / 100), 2)
            XLstPrice = LstPrice + CalValue
            AffectPrice = AffectPrice + ((LstPrice * StaticValue(2)) / 100)
        ElseIf CalNature(2) = "Percent" And ValueCalOn(2) = "Item MRP" Then
            CalValue = KPCurrencyFormat(CalValue + ((tmpMRPPrice * StaticValue(2)) / 100), 2)
            XLstPrice = CalValue + CalValue
        ElseIf CalNature(2) = "Amount" Then
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) + StaticValue(2)) / tmpQty, 2)
        ElseIf CalNature(2) = "Main Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (StaticValue(2)), 2)
        ElseIf CalNature(2) = "Alt Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (tmpAltConFact * StaticValue(2)), 2)
        ElseIf CalNature(2) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (tmpSubConvFact * StaticValue(2)), 2)
        End If
        If CalNature(3) = "Percent" And ValueCalOn(3) = "Item Price" Then
            CalValue = KPCurrencyFormat(CalValue + ((CalValue * StaticValue(3)) / 100), 2)
            RemainDisc = LstPrice + CalValue
        ElseIf CalNature(3) = "Percent" And ValueCalOn(3) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(CalValue + ((LstPrice * StaticValue(3)) / 100), 2)
            XLstPrice = LstPrice + CalValue
        ElseIf CalNature(3) = "Percent" And ValueCalOn(3) = "Item MRP" Then
            CalValue = KPCurrencyFormat(CalValue + ((tmpMRPPrice * StaticValue(3)) / 100), 2)
            XLstPrice = LstPrice + CalValue
        ElseIf CalNature(3) = "Amount" Then
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) + StaticValue(3)) / tmpQty, 2)
        ElseIf CalNature(3) = "Main Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (StaticValue(3)), 2)
        ElseIf CalNature(3) = "Alt Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (tmpAltConFact * StaticValue(3)), 2)
        ElseIf CalNature(3) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (tmpSubConvFact * StaticValue(3)), 2)
        End If
        If CalNature(4) = "Percent" And ValueCalOn(4) = "Item Price" Then
            CalValue = KPCurrencyFormat(CalValue + ((CalValue * StaticValue(4)) / 100), 2)
            RemainDisc = LstPrice + CalValue
        ElseIf CalNature(4) = "Percent" And ValueCalOn(4) = "Item ListPrice" Then
            CalValue = KPCurrencyFormat(CalValue + ((LstPrice * StaticValue(4)) / 100), 2)
            XLstPrice = LstPrice + CalValue
        ElseIf CalNature(4) = "Percent" And ValueCalOn(4) = "Item MRP" Then
            CalValue = KPCurrencyFormat(CalValue + ((tmpMRPPrice * StaticValue(4)) / 100), 2)
            XLstPrice = LstPrice + CalValue
        ElseIf CalNature(4) = "Amount" Then
            CalValue = KPCurrencyFormat(((CalValue * tmpQty) + StaticValue(4)) / tmpQty, 2)
        ElseIf CalNature(4) = "Main Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (StaticValue(4)), 2)
        ElseIf CalNature(4) = "Alt Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (tmpAltConFact * StaticValue(4)), 2)
        ElseIf CalNature(4) = "Sub Qty" Then
            CalValue = KPCurrencyFormat(CalValue + (tmpSubConvFact * StaticValue(4)), 2)
        End If

        Return CalValue
    End Function

    ''' <summary>
    ''' Rebuilds the grid for the chosen value type. Grid rows are packed from 0, and Cells(4) keeps
    ''' the source index into tmpVchGridInfoDetails. That lets a grid row map back to its voucher
    ''' line even when the group filter skips some lines.
    ''' </summary>
    ' Fills CalNature and ValueCalOn from the steps of discount/markup structure StructCode
    ' (disstructure rows in srno order; naturedisc 0 Percent, 1 Amount, 2-4 Main/Alt/Sub Qty;
    ' ValueCalOn 0 Item Price, 1 Item MRP, 2 Item ListPrice).
    Private Sub loadStracture(ByVal StructCode As Object)
        ' ReDim gives fresh empty arrays, so steps of the previous structure never carry over into
        ' a shorter one.
        ReDim CalNature(4)
        ReDim ValueCalOn(4)
        ' CLng(Val(...)) turns the code into a whole number before it is joined into the SQL. A
        ' missing or non-numeric code becomes 0.
        Dim rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("select naturedisc, ValueCalOn from disstructure where mastercode = " & CLng(Val(StructCode & "")) & " order by srno", 1)
        Dim i As Integer = 0
        ' Reads at most five rows and ignores any further ones. A structure with no rows leaves
        ' all five steps empty.
        While Not rs.EOF And i <= 4
            ' Choose returns Null for an index outside its list, and & "" turns that into an empty
            ' string. An unknown nature code therefore leaves the step empty, and the calculations
            ' skip it.
            CalNature(i) = Choose(Val(rs.Fields("naturedisc").Value & "") + 1, "Percent", "Amount", "Main Qty", "Alt Qty", "Sub Qty") & ""
            ' Non-Percent steps keep ValueCalOn empty. The calculations consult ValueCalOn only in
            ' their Percent branches.
            If CalNature(i) = "Percent" Then ValueCalOn(i) = Choose(Val(rs.Fields("ValueCalOn").Value & "") + 1, "Item Price", "Item MRP", "Item ListPrice") & ""
            i += 1
            rs.MoveNext()
        End While
        rs.Close()
    End Sub

    ''' <summary>
    ''' Each branch renames columns 2 and 3, resets the grid to 999 numbered blank rows, and writes
    ''' one row for each voucher line that passes the group filter. Any other text in
    ''' txtValueUpdated leaves the grid untouched.
    ''' </summary>
    Private Sub txtValueUpdated_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        If txtValueUpdated.TextBox1.Text = "Item wise Discount" Then
            Label1.Text = "Specify New Discount"
            KpGridW1.Grid.Columns(2).Name = "Discount"
            KpGridW1.Grid.Columns(3).Name = "New Discount"
            KpGridW1.Grid.Rows.Clear()
            ' Fixed at 999 rows. Rows are filled by index j, so this is the most lines the grid
            ' can list.
            KpGridW1.Grid.RowCount = 999
            ' DoEvents lets the grid repaint before the header numbering and the fill run.
            Application.DoEvents()
            For Each LstRow As DataGridViewRow In KpGridW1.Grid.Rows
                LstRow.HeaderCell.Value = String.Format("{0}", LstRow.Index + 1)
            Next
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            Application.DoEvents()
            Dim j As Integer = 0
            For i = 0 To tmpVchGridInfoDetails.GetUpperBound(0) - 1
                If Len(tmpVchGridInfoDetails(i).ItemName) = 0 Then
                    Exit For
                End If
                ' With txtSpcGrpOnly "Y", a line is listed only when txtApplyOnGrp is also "Y" and
                ' its ItemGroup equals txtItemGroup exactly. With "N" every line is listed, and
                ' any other value lists none.
                If txtSpcGrpOnly.TextBox1.Text = "Y" And (txtApplyOnGrp.TextBox1.Text = "Y" And _
                    tmpVchGridInfoDetails(i).ItemGroup = txtItemGroup.TextBox1.Text) Then

                    KpGridW1.Grid.Rows.Item(j).Cells(0).Value = tmpVchGridInfoDetails(i).ItemName
                    KpGridW1.Grid.Rows.Item(j).Cells(1).Value = tmpVchGridInfoDetails(i).ItemGroup
                    ' Goes through StructureText, which calls loadStracture, so CalNature and
                    ' ValueCalOn end up holding this line's discount structure.
                    newDiscountSetting(j, tmpVchGridInfoDetails(i).DiscStatureCode, tmpVchGridInfoDetails(i).MainUnit, tmpVchGridInfoDetails(i).AltUnit, tmpVchGridInfoDetails(i).SubUnit)
                    KpGridW1.Grid.Rows.Item(j).Cells(4).Value = i
                    j = j + 1
                ElseIf txtSpcGrpOnly.TextBox1.Text = "N" Then
                    KpGridW1.Grid.Rows.Item(j).Cells(0).Value = tmpVchGridInfoDetails(i).ItemName
                    KpGridW1.Grid.Rows.Item(j).Cells(1).Value = tmpVchGridInfoDetails(i).ItemGroup
                    newDiscountSetting(j, tmpVchGridInfoDetails(i).DiscStatureCode, tmpVchGridInfoDetails(i).MainUnit, tmpVchGridInfoDetails(i).AltUnit, tmpVchGridInfoDetails(i).SubUnit)
                    KpGridW1.Grid.Rows.Item(j).Cells(4).Value = i
                    j = j + 1
                End If
            Next

        ElseIf txtValueUpdated.TextBox1.Text = "Item wise Markup" Then
            Label1.Text = "Specify New Markup"
            KpGridW1.Grid.Columns(2).Name = "Markup"
            KpGridW1.Grid.Columns(3).Name = "New Markup"
            KpGridW1.Grid.Rows.Clear()
            KpGridW1.Grid.RowCount = 999
            Application.DoEvents()
            For Each LstRow As DataGridViewRow In KpGridW1.Grid.Rows
                LstRow.HeaderCell.Value = String.Format("{0}", LstRow.Index + 1)
            Next
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            Application.DoEvents()
            Dim j As Integer = 0
            For i = 0 To tmpVchGridInfoDetails.GetUpperBound(0) - 1
                If Len(tmpVchGridInfoDetails(i).ItemName) = 0 Then
                    Exit For
                End If
                ' Same filter as the discount branch, but column 2 shows the structure named by
                ' MarkStatureCode.
                If txtSpcGrpOnly.TextBox1.Text = "Y" And (txtApplyOnGrp.TextBox1.Text = "Y" And _
                    tmpVchGridInfoDetails(i).ItemGroup = txtItemGroup.TextBox1.Text) Then
                    KpGridW1.Grid.Rows.Item(j).Cells(0).Value = tmpVchGridInfoDetails(i).ItemName
                    KpGridW1.Grid.Rows.Item(j).Cells(1).Value = tmpVchGridInfoDetails(i).ItemGroup
                    newMarkupSetting(j, tmpVchGridInfoDetails(i).MarkStatureCode, tmpVchGridInfoDetails(i).MainUnit, tmpVchGridInfoDetails(i).AltUnit, tmpVchGridInfoDetails(i).SubUnit)
                    KpGridW1.Grid.Rows.Item(j).Cells(4).Value = i
                    j = j + 1
                ElseIf txtSpcGrpOnly.TextBox1.Text = "N" Then
                    KpGridW1.Grid.Rows.Item(j).Cells(0).Value = tmpVchGridInfoDetails(i).ItemName
                    KpGridW1.Grid.Rows.Item(j).Cells(1).Value = tmpVchGridInfoDetails(i).ItemGroup
                    newMarkupSetting(j, tmpVchGridInfoDetails(i).MarkStatureCode, tmpVchGridInfoDetails(i).MainUnit, tmpVchGridInfoDetails(i).AltUnit, tmpVchGridInfoDetails(i).SubUnit)
                    KpGridW1.Grid.Rows.Item(j).Cells(4).Value = i
                    j = j + 1
                End If
            Next


        ElseIf txtValueUpdated.TextBox1.Text = "Item wise Notional Field" Then
            Label1.Text = "Specify New Notional Field"
            KpGridW1.Grid.Columns(2).Name = "Notional Field"
            KpGridW1.Grid.Columns(3).Name = "New Notional Field"
            KpGridW1.Grid.Rows.Clear()
            KpGridW1.Grid.RowCount = 999
            Application.DoEvents()
            For Each LstRow As DataGridViewRow In KpGridW1.Grid.Rows
                LstRow.HeaderCell.Value = String.Format("{0}", LstRow.Index + 1)
            Next
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            Application.DoEvents()
            Dim j As Integer = 0
            For i = 0 To tmpVchGridInfoDetails.GetUpperBound(0) - 1
                If Len(tmpVchGridInfoDetails(i).ItemName) = 0 Then
                    ' Exit Sub ends the handler at the first empty name. Because nothing follows
                    ' the loop, this has the same effect as Exit For in the other branches.
                    Exit Sub
                End If
                If txtSpcGrpOnly.TextBox1.Text = "Y" And (txtApplyOnGrp.TextBox1.Text = "Y" And _
                    tmpVchGridInfoDetails(i).ItemGroup = txtItemGroup.TextBox1.Text) Then
                    KpGridW1.Grid.Rows.Item(j).Cells(0).Value = tmpVchGridInfoDetails(i).ItemName
                    KpGridW1.Grid.Rows.Item(j).Cells(1).Value = tmpVchGridInfoDetails(i).ItemGroup
                    ' Only the present notional value is shown, so no structure is loaded for this
                    ' option.
                    newNotionalSetting(j, tmpVchGridInfoDetails(i).ItemNotionalPer)
                    KpGridW1.Grid.Rows.Item(j).Cells(4).Value = i
                    j = j + 1
                ElseIf txtSpcGrpOnly.TextBox1.Text = "N" Then
                    KpGridW1.Grid.Rows.Item(j).Cells(0).Value = tmpVchGridInfoDetails(i).ItemName
                    KpGridW1.Grid.Rows.Item(j).Cells(1).Value = tmpVchGridInfoDetails(i).ItemGroup
                    newNotionalSetting(j, tmpVchGridInfoDetails(i).ItemNotionalPer)
                    KpGridW1.Grid.Rows.Item(j).Cells(4).Value = i
                    j = j + 1
                End If
            Next
        End If
    End Sub

    ' Column 2 shows a line's present discount (markup) structure: its name and what each step is taken on
    ' ("% on Item Price", "Amount", "Per <unit>" for the quantity steps).
    Private Sub newDiscountSetting(ByVal Row As Integer, ByVal StructCode As Long, ByVal MainUnit As Long, ByVal AltUnit As Long, ByVal SubUnit As Long)
        KpGridW1.Grid.Rows(Row).Cells(2).Value = StructureText(StructCode, MainUnit, AltUnit, SubUnit)
    End Sub
    Private Sub newMarkupSetting(ByVal Row As Integer, ByVal StructCode As Long, ByVal MainUnit As Long, ByVal AltUnit As Long, ByVal SubUnit As Long)
        KpGridW1.Grid.Rows(Row).Cells(2).Value = StructureText(StructCode, MainUnit, AltUnit, SubUnit)
    End Sub
    ' Column 2 shows a line's present notional value.
    Private Sub newNotionalSetting(ByVal Row As Integer, ByVal NotionalPer As Double)
        KpGridW1.Grid.Rows(Row).Cells(2).Value = KPCurrencyFormat(NotionalPer, 2)
    End Sub
    ''' <summary>
    ''' Builds the column 2 text for a structure code: the structure's name from
    ''' C_MS.MasterCode2Name, then its steps in parentheses. Code 0 returns an empty string without
    ''' running the query. Any other code calls loadStracture, which overwrites the shared CalNature
    ''' and ValueCalOn arrays.
    ''' </summary>
    Private Function StructureText(ByVal StructCode As Long, ByVal MainUnit As Long, ByVal AltUnit As Long, ByVal SubUnit As Long) As String
        If StructCode = 0 Then Return ""
        loadStracture(StructCode)
        Dim Steps As New List(Of String)
        For i As Integer = 0 To 4
            Select Case CalNature(i) & ""
                ' Stops at the first empty step because loadStracture fills steps in order. An
                ' Amount step falls to Case Else and shows as "Amount".
                Case "" : Exit For
                Case "Percent" : Steps.Add("% on " & ValueCalOn(i))
                Case "Main Qty" : Steps.Add("Per " & C_MS.MasterCode2Name(MainUnit))
                Case "Alt Qty" : Steps.Add("Per " & C_MS.MasterCode2Name(AltUnit))
                Case "Sub Qty" : Steps.Add("Per " & C_MS.MasterCode2Name(SubUnit))
                Case Else : Steps.Add(CalNature(i))
            End Select
        Next
        ' Example: a structure with a Percent step on Item Price and a Main Qty step reads "<name>
        ' (% on Item Price, Per <main unit name>)". With no steps, only the name is returned.
        StructureText = C_MS.MasterCode2Name(StructCode)
        If Steps.Count > 0 Then StructureText &= " (" & String.Join(", ", Steps) & ")"
    End Function
End Class
