' Works out a chain of up to five price adjustments for one item and writes each stage's per-unit
' price and line amount into the form's labels. Each stage picks its formula from CalNature and
' ValueCalOn at the same index (0 to 4) and starts from the running per-unit price tmpPrice0 left
' by the stage before, so the stages compound in order. The form-level fields tmpQty, tmpMainQty,
' tmpAltQty, tmpSubQty, tmpListPrice, tmpMarkUpListPrice and tmpMRPPrice, and both arrays, must be
' filled before CalculateMark runs. The "Item MRP" branches also add into the shared AffectPrice,
' and the per-stage amounts are summed into DiscTotalAmt at the end.
Partial Public Class FrmItemPriceDiscount
    Inherits Form

    ''' <summary>
    ''' Reads the five entered values, runs them through five If/ElseIf blocks in order, and
    ''' finishes by writing the last running price and the totals. CalNature and ValueCalOn are
    ''' indexed 0 through 4, so both need at least five entries. CDbl on non-numeric text in the
    ''' list price or value boxes raises an exception before any total is written. The "Amount" and
    ''' quantity branches divide by tmpQty.
    ''' </summary>
    Private Sub CalculateMark()
        ' Running per-unit price: each stage reads it as its base and then overwrites it with that
        ' stage's result.
        Dim tmpPrice0 As Double = 0
        ' Each value stays 0 when its box is empty, so a stage with no entry adds nothing under
        ' the percent, amount and quantity formulas.
        Dim tmpValue1, tmpValue2, tmpValue3, tmpValue4, tmpValue5 As Double
        ' Holds the price from the last "Item Price" or "Multiplication" stage (and from the
        ' stage-1 "Item MRP" forms). The zero-value "%" fallback of later stages adds it to the
        ' list price.
        Dim tmpFirstDiscCalcPrc As Double = 0
        Dim tmpPriceOld As Double = 0
        Dim tmpFirstDiscPriceWithAddty As Double = 0

        ' AffectPrice is shared form state that the "Item MRP" branches add to. Clearing it first
        ' keeps a repeated call from adding onto the previous run's figure.
        AffectPrice = 0
        tmpPriceOld = 0
        tmpFirstDiscCalcPrc = 0
        tmpFirstDiscPriceWithAddty = 0


        ' Only the five price labels are zeroed here. The amount labels keep their earlier text
        ' until some branch writes them, and whatever they hold still goes into the total at the
        ' end.
        Disc1Price.Text = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Disc2Price.Text = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Disc3Price.Text = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Disc4Price.Text = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Disc5Price.Text = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' The Len check skips empty boxes, which would fail CDbl. Any other text is converted as
        ' typed.
        If Len(Disc1Value.TextBox1.Text) > 0 Then
            tmpValue1 = CDbl(Disc1Value.TextBox1.Text)
        End If
        If Len(Disc2Value.TextBox1.Text) > 0 Then
            tmpValue2 = CDbl(Disc2Value.TextBox1.Text)
        End If
        If Len(Disc3Value.TextBox1.Text) > 0 Then
            tmpValue3 = CDbl(Disc3Value.TextBox1.Text)
        End If
        If Len(Disc4Value.TextBox1.Text) > 0 Then
            tmpValue4 = CDbl(Disc4Value.TextBox1.Text)
        End If
        If Len(Disc5Value.TextBox1.Text) > 0 Then
            tmpValue5 = CDbl(Disc5Value.TextBox1.Text)
        End If

        ' Seeds the running price from the list price text through an implicit string-to-Double
        ' conversion. A stage that matches no branch leaves it unchanged for the next stage.
        tmpPrice0 = txtListPrice.TextBox1.Text



        ' Percent of the list price added on top of it. Example: list 200, value 10, qty 3 gives a
        ' price of 200 + 20 = 220 and an amount of 3 * 200 * 10 / 100 = 60.
        If CalNature(0) = "Percent" And ValueCalOn(0) = "Item Price" Then
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(txtListPrice.TextBox1.Text) + (CDbl(txtListPrice.TextBox1.Text) * tmpValue1 / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(txtListPrice.TextBox1.Text) * tmpValue1 / 100), 2)
            ' The running price is read back from the label's formatted text. Any rounding that
            ' KPCurrencyFormat applies with ItemPriceDecimal therefore carries into every later
            ' stage.
            tmpPrice0 = Disc1Price.Text
            tmpFirstDiscCalcPrc = Disc1Price.Text

        ElseIf CalNature(0) = "Percent" And ValueCalOn(0) = "Item ListPrice" Then
            ' Here the percentage is taken of tmpListPrice rather than the list price box, and
            ' added to the running price. Example: running 200, tmpListPrice 180, value 10 gives
            ' 218.
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpListPrice) * (tmpValue1) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpListPrice) * (tmpValue1) / 100), 2)
            tmpPrice0 = Disc1Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc1Price.Text)

        ElseIf CalNature(0) = "Multiplication" Then
            ' A zero or empty multiplier is treated as 1, so the stage leaves the price unchanged
            ' instead of zeroing it.
            If tmpValue1 = 0 Then
                tmpValue1 = 1
            End If

            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(txtListPrice.TextBox1.Text) * tmpValue1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' At stage 1 the amount is only the increase over the plain line value. Example: list
            ' 200, qty 3, value 1.5 gives a price of 300 and an amount of 900 - 600 = 300.
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(txtListPrice.TextBox1.Text) * tmpValue1) - (tmpQty * CDbl(txtListPrice.TextBox1.Text)), 2)
            tmpPrice0 = Disc1Price.Text
            tmpFirstDiscCalcPrc = Disc1Price.Text

        ElseIf CalNature(0) = "Percent" And ValueCalOn(0) = "Item MRP" Then
            ' A percentage of tmpMRPPrice is added to the list price. Example: list 200, MRP 250,
            ' value 10 gives 225 and an amount of 25 * qty, and 25 is added to AffectPrice.
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(txtListPrice.TextBox1.Text) + CDbl(tmpMRPPrice) * tmpValue1 / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice) * tmpValue1 / 100 * tmpQty), 2)
            tmpPrice0 = Disc1Price.Text
            ' For this branch the stored price is the list price plus the new stage price, not the
            ' stage price alone.
            tmpFirstDiscCalcPrc = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc1Price.Text)
            AffectPrice = (CDbl(tmpMRPPrice) * tmpValue1 / 100) + AffectPrice

        ElseIf CalNature(0) = "Percent Inc" And ValueCalOn(0) = "Item Price" Then
            ' "Percent Inc" takes the share value/(100+value) of the base, which is the portion of
            ' an amount that already includes that percentage. Example: list 200, value 25 gives
            ' 200 * 25 / 125 = 40, so the price is 240 and the amount is qty * 40.
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(txtListPrice.TextBox1.Text) + (CDbl(txtListPrice.TextBox1.Text) * tmpValue1 / (100 + tmpValue1)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(txtListPrice.TextBox1.Text) * tmpValue1 / (100 + tmpValue1)), 2)
            tmpPrice0 = Disc1Price.Text
            tmpFirstDiscCalcPrc = Disc1Price.Text

        ElseIf CalNature(0) = "Percent Inc" And ValueCalOn(0) = "Item ListPrice" Then
            ' The inclusive percentage here is taken of tmpMarkUpListPrice, while the plain
            ' "Percent" list-price branch uses tmpListPrice.
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpMarkUpListPrice) * (tmpValue1) / (100 + tmpValue1)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpMarkUpListPrice) * (tmpValue1) / (100 + tmpValue1)), 2)
            tmpPrice0 = Disc1Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc1Price.Text)

        ElseIf CalNature(0) = "Percent Inc" And ValueCalOn(0) = "Item MRP" Then
            ' Same inclusive share as above, applied to tmpMRPPrice and added to the list price,
            ' with the same share added to AffectPrice.
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(txtListPrice.TextBox1.Text) + CDbl(tmpMRPPrice) * tmpValue1 / (100 + tmpValue1), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice) * tmpValue1 / (100 + tmpValue1) * tmpQty), 2)
            tmpPrice0 = Disc1Price.Text
            tmpFirstDiscCalcPrc = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc1Price.Text)
            AffectPrice = (CDbl(tmpMRPPrice) * tmpValue1 / (100 + tmpValue1)) + AffectPrice

        ElseIf CalNature(0) = "Amount" Then

            ' The value is a total for the whole line, spread over tmpQty. Example: price 200, qty
            ' 4, value 100 gives (800 + 100) / 4 = 225 with an amount of 100.
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat((tmpPrice0 * tmpQty + tmpValue1) / (tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((tmpValue1), 2)
            tmpPrice0 = Disc1Price.Text

        ElseIf CalNature(0) = "Main Qty" Then
            ' The value is a rate per main-unit quantity: the amount is tmpMainQty * value, spread
            ' per unit of tmpQty. Example: main qty 10, value 2, qty 4 gives an amount of 20 and a
            ' price up by 5.
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat(tmpMainQty * tmpValue1, 2)
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpMainQty * tmpValue1 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            tmpPrice0 = Disc1Price.Text

        ElseIf CalNature(0) = "Alt Qty" Then
            ' Same as "Main Qty" but driven by tmpAltQty. Example: alt qty 6, value 3, qty 2 gives
            ' an amount of 18 and a price up by 9.
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpAltQty * tmpValue1 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((tmpAltQty * tmpValue1), 2)
            tmpPrice0 = Disc1Price.Text

        ElseIf CalNature(0) = "Sub Qty" Then
            ' Same pattern with tmpSubQty as the quantity the rate is applied to.
            Disc1Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpSubQty * tmpValue1 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc1Amt.Text = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpValue1), 2)
            tmpPrice0 = Disc1Price.Text

        ElseIf Disc1Basis.Text = "%" And CalNature(0) = "Percent" And tmpValue1 = 0 Then
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(tmpFirstDiscCalcPrc, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If


        ' Stage 2 starts from the price stage 1 produced. Example: stage 1 turned 200 into 220, so
        ' 10% here gives 242 with an amount of qty * 22.
        If CalNature(1) = "Percent" And ValueCalOn(1) = "Item Price" Then
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + CDbl(tmpPrice0) * tmpValue2 / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpPrice0) * tmpValue2 / 100), 2)
            tmpPrice0 = Disc2Price.Text
            tmpFirstDiscCalcPrc = Disc2Price.Text

        ElseIf CalNature(1) = "Multiplication" Then
            ' A zero multiplier again means 1, so the price passes through unchanged.
            If tmpValue2 = 0 Then
                tmpValue2 = 1
            End If
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Unlike stage 1, the amount here is the full product qty * price * value rather than
            ' only the increase.
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpPrice0) * tmpValue2), 2)
            tmpPrice0 = Disc2Price.Text
            tmpFirstDiscCalcPrc = Disc2Price.Text

        ElseIf CalNature(1) = "Percent" And ValueCalOn(1) = "Item ListPrice" Then

            ' The percentage comes from the fixed tmpListPrice, not the running price, so it does
            ' not compound on earlier stages. Example: running 220, tmpListPrice 200, value 5
            ' gives 230.
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpListPrice) * (tmpValue2) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpListPrice) * (tmpValue2) / 100 * tmpQty), 2)
            tmpPrice0 = Disc2Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc2Price.Text)

        ElseIf CalNature(1) = "Percent" And ValueCalOn(1) = "Item MRP" Then
            ' The price adds a percentage of tmpMRPPrice, while AffectPrice adds the same
            ' percentage of the list price box.
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + (CDbl(tmpMRPPrice) * tmpValue2 / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice) * tmpValue2 / 100 * tmpQty), 2)
            tmpPrice0 = Disc2Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc2Price.Text)
            AffectPrice = (CDbl(txtListPrice.TextBox1.Text) * tmpValue2 / 100) + AffectPrice

        ElseIf CalNature(1) = "Percent Inc" And ValueCalOn(1) = "Item Price" Then
            ' Inclusive share of the running price. Example: running 220, value 10 gives 220 + 220
            ' * 10 / 110 = 240.
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + (CDbl(tmpPrice0) * tmpValue2 / (100 + tmpValue2)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpPrice0) * tmpValue2 / (100 + tmpValue2)), 2)
            tmpPrice0 = Disc2Price.Text
            tmpFirstDiscCalcPrc = Disc2Price.Text

        ElseIf CalNature(1) = "Percent Inc" And ValueCalOn(1) = "Item ListPrice" Then
            ' The inclusive share is taken of tmpMarkUpListPrice, so it stays the same whatever
            ' earlier stages produced.
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpMarkUpListPrice) * (tmpValue2) / (100 + tmpValue2)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMarkUpListPrice) * (tmpValue2) / (100 + tmpValue2) * tmpQty), 2)
            tmpPrice0 = Disc2Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc2Price.Text)

        ElseIf CalNature(1) = "Percent Inc" And ValueCalOn(1) = "Item MRP" Then
            ' The price adds the inclusive share of tmpMRPPrice, while AffectPrice adds the
            ' inclusive share of the list price box.
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + CDbl(tmpMRPPrice) * tmpValue2 / (100 + tmpValue2), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice) * tmpValue2 / (100 + tmpValue2) * tmpQty), 2)
            tmpPrice0 = Disc2Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc2Price.Text)
            AffectPrice = (CDbl(txtListPrice.TextBox1.Text) * tmpValue2 / (100 + tmpValue2)) + AffectPrice

        ElseIf CalNature(1) = "Amount" Then
            ' The line total at the running price is raised by the value and then divided by
            ' tmpQty again. Example: running 220, qty 2, value 40 gives 240.
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat((tmpPrice0 * tmpQty + tmpValue2) / (tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((tmpValue2), 2)
            tmpPrice0 = Disc2Price.Text

        ElseIf CalNature(1) = "Main Qty" Then
            ' A per-main-unit rate applied to tmpMainQty and spread over tmpQty, on top of the
            ' running price.
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpMainQty * tmpValue2 / (tmpQty)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((tmpMainQty * tmpValue2), 2)
            tmpPrice0 = Disc2Price.Text

        ElseIf CalNature(1) = "Alt Qty" Then
            ' A per-alt-unit rate applied the same way with tmpAltQty.
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpAltQty * tmpValue2 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((tmpAltQty * tmpValue2), 2)
            tmpPrice0 = Disc2Price.Text

        ElseIf CalNature(1) = "Sub Qty" Then
            ' A per-sub-unit rate applied the same way with tmpSubQty.
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpSubQty * tmpValue2 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpValue2), 2)
            tmpPrice0 = Disc2Price.Text


        ElseIf Disc2Basis.Text = "%" And CalNature(1) = "Percent" And tmpValue2 = 0 Then
            Disc2Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(txtListPrice.TextBox1.Text) + tmpFirstDiscCalcPrc, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc2Amt.Text = "0.00"
        End If

        ' Stages 3 to 5 repeat stage 2's set of formulas with their own value, each starting from
        ' the running price the previous stage left.
        If CalNature(2) = "Percent" And ValueCalOn(2) = "Item Price" Then
            ' Example: running 242, value 10 gives 24.2 + 242 = 266.2 and an amount of qty * 24.2.
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue3 / 100 + tmpPrice0, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpPrice0) * tmpValue3 / 100), 2)
            tmpPrice0 = Disc3Price.Text
            tmpFirstDiscCalcPrc = Disc3Price.Text

        ElseIf CalNature(2) = "Multiplication" Then
            ' A zero multiplier becomes 1 so the stage passes the price through.
            If tmpValue3 = 0 Then
                tmpValue3 = 1
            End If
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat(tmpQty * CDbl(tmpPrice0) * tmpValue3, 2)
            tmpPrice0 = Disc3Price.Text
            tmpFirstDiscCalcPrc = Disc3Price.Text

        ElseIf CalNature(2) = "Percent" And ValueCalOn(2) = "Item ListPrice" Then
            ' The percentage is of the fixed tmpListPrice and does not compound.
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpListPrice) * (tmpValue3) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpListPrice) * (tmpValue3) / 100 * tmpQty), 2)
            tmpPrice0 = Disc3Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc3Price.Text)

        ElseIf CalNature(2) = "Percent" And ValueCalOn(2) = "Item MRP" Then
            ' The price gains a share of tmpMRPPrice, and AffectPrice gains the same percentage of
            ' the list price box.
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + (CDbl(tmpMRPPrice) * tmpValue3 / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice) * tmpValue3 / 100 * tmpQty), 2)
            tmpPrice0 = Disc3Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc3Price.Text)
            AffectPrice = (CDbl(txtListPrice.TextBox1.Text) * tmpValue3 / 100) + AffectPrice

        ElseIf CalNature(2) = "Percent Inc" And ValueCalOn(2) = "Item Price" Then
            ' Inclusive share of the running price, added on top.
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue3 / (100 + tmpValue3) + tmpPrice0, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpPrice0) * tmpValue3 / (100 + tmpValue3)), 2)
            tmpPrice0 = Disc3Price.Text
            tmpFirstDiscCalcPrc = Disc3Price.Text

        ElseIf CalNature(2) = "Percent Inc" And ValueCalOn(2) = "Item ListPrice" Then
            ' The inclusive share is of tmpMarkUpListPrice, independent of earlier stages.
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpMarkUpListPrice) * (tmpValue3) / (100 + tmpValue3)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMarkUpListPrice) * (tmpValue3) / (100 + tmpValue3) * tmpQty), 2)
            tmpPrice0 = Disc3Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc3Price.Text)

        ElseIf CalNature(2) = "Percent Inc" And ValueCalOn(2) = "Item MRP" Then
            ' The inclusive MRP share goes into the price, and the list-price share goes into
            ' AffectPrice.
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + (CDbl(tmpMRPPrice)) * tmpValue3 / (100 + tmpValue3), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice)) * tmpValue3 / (100 + tmpValue3) * tmpQty, 2)
            tmpPrice0 = Disc3Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc3Price.Text)
            AffectPrice = (CDbl(txtListPrice.TextBox1.Text) * tmpValue3 / (100 + tmpValue3)) + AffectPrice

        ElseIf CalNature(2) = "Amount" Then
            ' The line-total value is spread over tmpQty on top of the running price.
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat((tmpPrice0 * tmpQty + tmpValue3) / tmpQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((tmpValue3), 2)
            tmpPrice0 = Disc3Price.Text

        ElseIf CalNature(2) = "Main Qty" Then
            ' The quantity-rate forms follow the same tmpQty division as the earlier stages.
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpMainQty * tmpValue3 / (tmpQty)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((tmpMainQty * tmpValue3), 2)
            tmpPrice0 = Disc3Price.Text

        ElseIf CalNature(2) = "Alt Qty" Then
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpAltQty * tmpValue3 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((tmpAltQty * tmpValue3), 2)
            tmpPrice0 = Disc3Price.Text

        ElseIf CalNature(2) = "Sub Qty" Then
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpSubQty * tmpValue3 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpValue3), 2)
            tmpPrice0 = Disc3Price.Text

        ElseIf Disc3Basis.Text = "%" And CalNature(2) = "Percent" And tmpValue3 = 0 Then
            Disc3Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(txtListPrice.TextBox1.Text) + tmpFirstDiscCalcPrc, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc3Amt.Text = "0.00"
        End If

        ' Stage 4 uses tmpValue4 with the same branch order and formulas as stage 3.
        If CalNature(3) = "Percent" And ValueCalOn(3) = "Item Price" Then
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue4 / 100 + tmpPrice0, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpPrice0) * tmpValue4 / 100), 2)
            tmpPrice0 = Disc4Price.Text
            tmpFirstDiscCalcPrc = Disc4Price.Text

        ElseIf CalNature(3) = "Multiplication" Then
            ' A zero multiplier becomes 1 here too.
            If tmpValue4 = 0 Then
                tmpValue4 = 1
            End If
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue4, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat(tmpQty * CDbl(tmpPrice0) * tmpValue4, 2)
            tmpPrice0 = Disc4Price.Text
            tmpFirstDiscCalcPrc = Disc4Price.Text

        ElseIf CalNature(3) = "Percent" And ValueCalOn(3) = "Item ListPrice" Then
            ' A non-compounding percentage of tmpListPrice.
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpListPrice) * (tmpValue4) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpListPrice) * (tmpValue4) / 100 * tmpQty), 2)
            tmpPrice0 = Disc4Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc4Price.Text)

        ElseIf CalNature(3) = "Percent" And ValueCalOn(3) = "Item MRP" Then
            ' The price uses the MRP share, and AffectPrice accumulates the list-price share.
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + (CDbl(tmpMRPPrice) * tmpValue4 / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice) * tmpValue4 / 100 * tmpQty), 2)
            tmpPrice0 = Disc4Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc4Price.Text)
            AffectPrice = (CDbl(txtListPrice.TextBox1.Text) * tmpValue4 / 100) + AffectPrice

        ElseIf CalNature(3) = "Percent Inc" And ValueCalOn(3) = "Item Price" Then
            ' Inclusive share of the running price.
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue4 / (100 + tmpValue4) + tmpPrice0, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpPrice0) * tmpValue4 / (100 + tmpValue4)), 2)
            tmpPrice0 = Disc4Price.Text
            tmpFirstDiscCalcPrc = Disc4Price.Text

        ElseIf CalNature(3) = "Percent Inc" And ValueCalOn(3) = "Item ListPrice" Then
            ' Inclusive share of tmpMarkUpListPrice.
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpMarkUpListPrice) * (tmpValue4) / (100 + tmpValue4)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMarkUpListPrice) * (tmpValue4) / (100 + tmpValue4) * tmpQty), 2)
            tmpPrice0 = Disc4Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc4Price.Text)

        ElseIf CalNature(3) = "Percent Inc" And ValueCalOn(3) = "Item MRP" Then
            ' The inclusive MRP share goes into the price, and the list-price share goes into
            ' AffectPrice.
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + (CDbl(tmpMRPPrice)) * tmpValue4 / (100 + tmpValue4), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice)) * tmpValue4 / (100 + tmpValue4) * tmpQty, 2)
            tmpPrice0 = Disc4Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc4Price.Text)
            AffectPrice = (CDbl(txtListPrice.TextBox1.Text) * tmpValue4 / (100 + tmpValue4)) + AffectPrice

        ElseIf CalNature(3) = "Amount" Then
            ' The total value is spread over tmpQty.
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat((tmpPrice0 * tmpQty + tmpValue4) / tmpQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((tmpValue4), 2)
            tmpPrice0 = Disc4Price.Text

        ElseIf CalNature(3) = "Main Qty" Then
            ' Quantity-rate branches for the main, alt and sub quantities follow.
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpMainQty * tmpValue4 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((tmpMainQty * tmpValue4), 2)
            tmpPrice0 = Disc4Price.Text

        ElseIf CalNature(3) = "Alt Qty" Then
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpAltQty * tmpValue4 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((tmpAltQty * tmpValue4), 2)
            tmpPrice0 = Disc4Price.Text

        ElseIf CalNature(3) = "Sub Qty" Then
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpSubQty * tmpValue4 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpValue4), 2)
            tmpPrice0 = Disc4Price.Text

        ElseIf Disc4Basis.Text = "%" And CalNature(3) = "Percent" And tmpValue4 = 0 Then
            Disc4Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(txtListPrice.TextBox1.Text) + tmpFirstDiscCalcPrc, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc4Amt.Text = "0.00"
        End If

        ' Stage 5 is the last in the chain. Its result is the final running price.
        If CalNature(4) = "Percent" And ValueCalOn(4) = "Item Price" Then
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue5 / 100 + tmpPrice0, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpPrice0) * tmpValue5 / 100), 2)
            tmpPrice0 = Disc5Price.Text
            tmpFirstDiscCalcPrc = Disc5Price.Text

        ElseIf CalNature(4) = "Multiplication" Then
            ' A zero multiplier becomes 1.
            If tmpValue5 = 0 Then
                tmpValue5 = 1
            End If
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue5, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat(tmpQty * CDbl(tmpPrice0) * tmpValue5, 2)
            tmpPrice0 = Disc5Price.Text
            tmpFirstDiscCalcPrc = Disc5Price.Text


        ElseIf CalNature(4) = "Percent" And ValueCalOn(4) = "Item ListPrice" Then
            ' A non-compounding percentage of tmpListPrice.
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpListPrice) * (tmpValue5) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpListPrice) * (tmpValue5) / 100 * tmpQty), 2)
            tmpPrice0 = Disc5Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc5Price.Text)

        ElseIf CalNature(4) = "Percent" And ValueCalOn(4) = "Item MRP" Then
            ' The price uses the MRP share, and AffectPrice accumulates the list-price share.
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + (CDbl(tmpMRPPrice) * tmpValue5 / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice) * tmpValue5 / 100 * tmpQty), 2)
            tmpPrice0 = Disc5Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc5Price.Text)
            AffectPrice = (CDbl(txtListPrice.TextBox1.Text) * tmpValue5 / 100) + AffectPrice

        ElseIf CalNature(4) = "Percent Inc" And ValueCalOn(4) = "Item Price" Then
            ' Inclusive share of the running price.
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) * tmpValue5 / (100 + tmpValue5) + tmpPrice0, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((tmpQty * CDbl(tmpPrice0) * tmpValue5 / (100 + tmpValue5)), 2)
            tmpPrice0 = Disc5Price.Text
            tmpFirstDiscCalcPrc = Disc5Price.Text

        ElseIf CalNature(4) = "Percent Inc" And ValueCalOn(4) = "Item ListPrice" Then
            ' Inclusive share of tmpMarkUpListPrice.
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (CDbl(tmpMarkUpListPrice) * (tmpValue5) / (100 + tmpValue5)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMarkUpListPrice) * (tmpValue5) / (100 + tmpValue5) * tmpQty), 2)
            tmpPrice0 = Disc5Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(tmpMarkUpListPrice) + CDbl(Disc5Price.Text)

        ElseIf CalNature(4) = "Percent Inc" And ValueCalOn(4) = "Item MRP" Then
            ' The inclusive MRP share goes into the price, and the list-price share goes into
            ' AffectPrice.
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(tmpPrice0) + (CDbl(tmpMRPPrice)) * tmpValue5 / (100 + tmpValue5), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((CDbl(tmpMRPPrice)) * tmpValue5 / (100 + tmpValue5) * tmpQty, 2)
            tmpPrice0 = Disc5Price.Text
            tmpFirstDiscPriceWithAddty = CDbl(txtListPrice.TextBox1.Text) + CDbl(Disc5Price.Text)
            AffectPrice = (CDbl(txtListPrice.TextBox1.Text) * tmpValue5 / (100 + tmpValue5)) + AffectPrice

        ElseIf CalNature(4) = "Amount" Then
            ' The total value is spread over tmpQty.
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat((tmpPrice0 * tmpQty + tmpValue5) / tmpQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((tmpValue5), 2)
            tmpPrice0 = Disc5Price.Text

        ElseIf CalNature(4) = "Main Qty" Then
            ' Quantity-rate branches for stage 5.
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpMainQty * tmpValue5 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((tmpMainQty * tmpValue5), 2)
            tmpPrice0 = Disc5Price.Text

        ElseIf CalNature(4) = "Alt Qty" Then
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpAltQty * tmpValue5 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((tmpAltQty * tmpValue5), 2)
            tmpPrice0 = Disc5Price.Text

        ElseIf CalNature(4) = "Sub Qty" Then
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(tmpPrice0 + (tmpSubQty * tmpValue5 / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = GlobalConstant.KPCurrencyFormat((tmpSubQty * tmpValue5), 2)
            tmpPrice0 = Disc5Price.Text


        ElseIf Disc5Basis.Text = "%" And CalNature(4) = "Percent" And tmpValue5 = 0 Then
            Disc5Price.Text = GlobalConstant.KPCurrencyFormat(CDbl(txtListPrice.TextBox1.Text) + tmpFirstDiscCalcPrc, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Disc5Amt.Text = "0.00"
        End If

        ' Overwrites the stage-5 label with the final running price whatever branch stage 5 took.
        ' If stage 5 matched nothing, the label still shows the price carried from the last stage
        ' that did, instead of the zero set at the start.
        Disc5Price.Text = GlobalConstant.KPCurrencyFormat((tmpPrice0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' Adds the five price labels as shown. Example: labels 220, 242, 0, 0 and 242 sum to 704.
        DiscTotalEffPrice.Text = GlobalConstant.KPCurrencyFormat(CDbl(Disc1Price.Text) + CDbl(Disc2Price.Text) + CDbl(Disc3Price.Text) + CDbl(Disc4Price.Text) + CDbl(Disc5Price.Text), 2)
        ' Adds the five amount labels, including any left over from an earlier run. Example:
        ' amounts 60 and 66 with three zeros give 126.
        DiscTotalAmt.Text = GlobalConstant.KPCurrencyFormat(CDbl(Disc1Amt.Text) + CDbl(Disc2Amt.Text) + CDbl(Disc3Amt.Text) + CDbl(Disc4Amt.Text) + CDbl(Disc5Amt.Text), 2)
        ' Only the amount total is left visible. The summed price label is computed but hidden.
        DiscTotalAmt.Visible = True
        DiscTotalEffPrice.Visible = False
    End Sub




End Class
