' Computes a five-stage discount chain for one item price on this form and writes each stage's
' resulting price and discount amount into its labels. The list price in txtListPrice is the
' starting point. Each stage reads its rule from CalNature and ValueCalOn at the same index and
' its figure from the matching DiscNValue box, then passes the reduced price to the next stage
' through tmpPrice. Alongside the labels, the form field AffectPrice collects the per-unit
' reduction of the percentage stages, and two locals record list price minus the latest price.
' Quantities, MRP and the configured decimal count come from form or global state that must be set
' before the call.
Partial Public Class FrmItemPriceDiscount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation runs first, and any percentage stage above 100 stops the method there. Otherwise
    ''' stages 1 to 5 run strictly in order, each later stage starting from the price left in
    ''' tmpPrice by the one before. A stage whose CalNature and ValueCalOn match none of its
    ''' branches changes nothing: tmpPrice passes through unchanged, its price label keeps the zero
    ''' set at the top, and its amount label keeps whatever it held before this call.
    ''' </summary>
    Private Sub CalculateDis()

        ' One figure per stage, read from the DiscNValue boxes. CalNature decides whether it is a
        ' percentage, a lump-sum amount or a rate per unit of one of the quantities. A box left
        ' empty keeps the default 0.
        Dim Disc1PerVal As Double
        Dim Disc2PerVal As Double
        Dim Disc3PerVal As Double
        Dim Disc4PerVal As Double
        Dim Disc5PerVal As Double
        Dim tmpPrice As Double = 0
        ' AffectPrice is a form field, so it is zeroed on every call, including calls that end in
        ' the validation message. Only the Percent and Percent Inc branches add to it; the Amount
        ' and quantity branches never do.
        AffectPrice = 0
        ' tmpDisc2ListPrice and tmpDisc3ListPrice each hold list price minus a stage's rounded
        ' price. The Item Price branches, and the stage-1 MRP branches, write the first; the
        ' ListPrice branches and the later MRP branches write the second. The first is read back
        ' by later Item Price branches and by the zero-percent fallbacks. The second is read only
        ' in stage 1, where it is still 0.
        Dim tmpDisc2ListPrice As Double = 0
        Dim tmpDisc3ListPrice As Double = 0
        Dim tmpDisc4ListPrice As Double = 0
        ' Only the price labels are reset; the DiscNAmt labels are not. An amount from an earlier
        ' call therefore survives for any stage that no branch below rewrites, and it still counts
        ' in DiscTotalAmt.
        Disc1Price.Text = KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Disc2Price.Text = KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Disc3Price.Text = KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Disc4Price.Text = KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Disc5Price.Text = KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' Stages are checked in order 1 to 5, and only the first stage whose percentage passes 100
        ' is reported, with focus moved to its box. The calculation is then skipped entirely,
        ' leaving the price labels at the zeros just written. Exactly 100 is accepted. Val reads
        ' only the leading number of the text, so non-numeric entries never trip this check.
        If (CalNature(0) = "Percent" Or CalNature(0) = "Percent Inc") And Val(Disc1Value.TextBox1.Text) > 100 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Percentage can't be more than 100%"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Disc1Value.Focus()
        ElseIf (CalNature(1) = "Percent" Or CalNature(1) = "Percent Inc") And Val(Disc2Value.TextBox1.Text) > 100 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Percentage can't be more than 100%"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Disc2Value.Focus()
        ElseIf (CalNature(2) = "Percent" Or CalNature(2) = "Percent Inc") And Val(Disc3Value.TextBox1.Text) > 100 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Percentage can't be more than 100%"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Disc3Value.Focus()
        ElseIf (CalNature(3) = "Percent" Or CalNature(3) = "Percent Inc") And Val(Disc4Value.TextBox1.Text) > 100 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Percentage can't be more than 100%"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Disc4Value.Focus()
        ElseIf (CalNature(4) = "Percent" Or CalNature(4) = "Percent Inc") And Val(Disc5Value.TextBox1.Text) > 100 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Percentage can't be more than 100%"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Disc5Value.Focus()
        Else
            ' Assigning the text straight to a Double converts the whole string, unlike Val in the
            ' check above. An entry that is not a number therefore raises a conversion error here
            ' rather than becoming 0.
            If Len(Disc1Value.TextBox1.Text) > 0 Then
                Disc1PerVal = Disc1Value.TextBox1.Text
            End If
            If Len(Disc2Value.TextBox1.Text) > 0 Then
                Disc2PerVal = Disc2Value.TextBox1.Text
            End If
            If Len(Disc3Value.TextBox1.Text) > 0 Then
                Disc3PerVal = Disc3Value.TextBox1.Text
            End If
            If Len(Disc4Value.TextBox1.Text) > 0 Then
                Disc4PerVal = Disc4Value.TextBox1.Text
            End If
            If Len(Disc5Value.TextBox1.Text) > 0 Then
                Disc5PerVal = Disc5Value.TextBox1.Text
            End If
            ' The chain starts from the list price. Every stage below reads tmpPrice back from the
            ' text it has just formatted, so each later stage works on the price already rounded
            ' to GlobalConstant.ConfInventoryVij.ItemPriceDecimal places, not on the exact value. With 200
            ' and two stages of 10 percent at two decimals this makes no difference, but with
            ' uneven figures the rounding carries forward stage by stage.
            tmpPrice = txtListPrice.TextBox1.Text

            ' Stage-1 percentage branches take the percentage of the list price, or of tmpMRPPrice
            ' for the MRP basis, and subtract it from the list price. With list 200, 10 percent
            ' and tmpQty 3, Disc1Price is 180.00 and Disc1Amt is 3 × 200 × 10 / 100 = 60.00.
            If CalNature(0) = "Percent" And ValueCalOn(0) = "Item Price" Then
                Disc1Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - ((txtListPrice.TextBox1.Text * Disc1PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc1Amt.Text = KPCurrencyFormat(((tmpQty * txtListPrice.TextBox1.Text * Disc1PerVal) / 100), 2)
                tmpPrice = Disc1Price.Text
                ' Here 200 − 180.00 = 20 is kept, so later stages can take list price minus it to
                ' get back to this stage's price.
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc1Price.Text  '****** This fields assigned with Price Difference Of current price and Prev.Price
                ' Adds the per-unit cut before rounding, which is 20 in the example above.
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc1PerVal) / 100)
            ElseIf CalNature(0) = "Percent" And ValueCalOn(0) = "Item ListPrice" Then
                ' In stage 1 the ListPrice basis gives the same price as the Item Price basis,
                ' because the running price is still the list price. The two differ only in how
                ' the amount is derived and which difference field is filled.
                Disc1Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - ((txtListPrice.TextBox1.Text * Disc1PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' tmpDisc3ListPrice is still 0 at this point, so the amount is just the rounded
                ' per-unit cut times tmpQty.
                Disc1Amt.Text = KPCurrencyFormat(((txtListPrice.TextBox1.Text - Disc1Price.Text) * tmpQty) - tmpDisc3ListPrice, 2)
                tmpPrice = Disc1Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc1Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc1PerVal) / 100)
            ElseIf CalNature(0) = "Percent" And ValueCalOn(0) = "Item MRP" Then
                ' The cut is a percentage of tmpMRPPrice but is taken off the list price. List
                ' 200, MRP 250 and 10 percent give 200 − 25 = 175.00, and with tmpQty 2 an amount
                ' of 50.00.
                Disc1Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - ((tmpMRPPrice * Disc1PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc1Amt.Text = KPCurrencyFormat(((tmpMRPPrice * Disc1PerVal) / 100) * tmpQty, 2)
                tmpPrice = Disc1Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc1Price.Text
                ' Adds the MRP-based cut, which is 25 in the example above.
                AffectPrice = AffectPrice + ((tmpMRPPrice * Disc1PerVal) / 100)

            ElseIf CalNature(0) = "Percent Inc" And ValueCalOn(0) = "Item Price" Then
                ' Percent Inc treats the entered rate as already included in the price and removes
                ' it by dividing by 100 plus the rate. List 110 at 10 percent gives 110 × 10 / 110
                ' = 10 off, so Disc1Price is 100.00 and, with tmpQty 2, Disc1Amt is 20.00.
                Disc1Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - ((txtListPrice.TextBox1.Text * Disc1PerVal) / (100 + Disc1PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc1Amt.Text = KPCurrencyFormat(((tmpQty * txtListPrice.TextBox1.Text * Disc1PerVal) / (100 + Disc1PerVal)), 2)
                tmpPrice = Disc1Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc1Price.Text  '****** This fields assigned with Price Difference Of current price and Prev.Price
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc1PerVal) / (100 + Disc1PerVal))
            ElseIf CalNature(0) = "Percent Inc" And ValueCalOn(0) = "Item ListPrice" Then
                Disc1Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - ((txtListPrice.TextBox1.Text * Disc1PerVal) / (100 + Disc1PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc1Amt.Text = KPCurrencyFormat(((txtListPrice.TextBox1.Text - Disc1Price.Text) * tmpQty) - tmpDisc3ListPrice, 2)
                tmpPrice = Disc1Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc1Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc1PerVal) / (100 + Disc1PerVal))
            ElseIf CalNature(0) = "Percent Inc" And ValueCalOn(0) = "Item MRP" Then
                Disc1Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - ((tmpMRPPrice * Disc1PerVal) / (100 + Disc1PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' Unlike the plain MRP branch, the amount here comes from the rounded difference
                ' between list price and the new price, times tmpQty. tmpDisc3ListPrice is 0 at
                ' this point.
                Disc1Amt.Text = KPCurrencyFormat(((txtListPrice.TextBox1.Text - Disc1Price.Text) * tmpQty) - tmpDisc3ListPrice, 2)
                tmpPrice = Disc1Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc1Price.Text
                AffectPrice = AffectPrice + ((tmpMRPPrice * Disc1PerVal) / (100 + Disc1PerVal))
            ElseIf CalNature(0) = "Amount" Then
                ' Amount spreads a lump sum over the whole quantity. Running price 200, tmpQty 4
                ' and an amount of 40 give (800 − 40) / 4 = 190.00, while the amount label shows
                ' the 40.00 as entered. tmpQty must be non-zero for this branch and the three
                ' quantity branches.
                Disc1Price.Text = KPCurrencyFormat(((tmpPrice * tmpQty) - Disc1PerVal) / tmpQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc1Amt.Text = KPCurrencyFormat(Disc1PerVal, 2)
                tmpPrice = Disc1Price.Text
            ElseIf CalNature(0) = "Main Qty" Then
                ' Main Qty multiplies the entered rate by tmpMainQty for the amount and spreads
                ' that over tmpQty for the price. Rate 5, tmpMainQty 2, tmpQty 10 and price 200
                ' give amount 10.00 and price 200 − 10 / 10 = 199.00. Alt Qty and Sub Qty follow
                ' the same pattern with their own quantity.
                Disc1Amt.Text = KPCurrencyFormat(tmpMainQty * Disc1PerVal, 2)
                Disc1Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMainQty * Disc1PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                tmpPrice = Disc1Price.Text
            ElseIf CalNature(0) = "Alt Qty" Then
                ' This stage-1 branch formats the price to 2 places instead of ItemPriceDecimal.
                ' With a different configured decimal count, its label and the value carried on in
                ' tmpPrice are rounded differently from the other branches.
                Disc1Price.Text = KPCurrencyFormat(tmpPrice - ((tmpAltQty * Disc1PerVal) / tmpQty), 2)
                Disc1Amt.Text = KPCurrencyFormat(tmpAltQty * Disc1PerVal, 2)
                tmpPrice = Disc1Price.Text
            ElseIf CalNature(0) = "Sub Qty" Then
                Disc1Price.Text = KPCurrencyFormat(tmpPrice - ((tmpSubQty * Disc1PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc1Amt.Text = KPCurrencyFormat(tmpSubQty * Disc1PerVal, 2)
                tmpPrice = Disc1Price.Text
            ElseIf Disc1Basis.Text = "%" And CalNature(0) = "Percent" And Disc1PerVal = 0 Then
                Disc2Price.Text = KPCurrencyFormat(tmpDisc2ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' From stage 2 onward, the Item Price basis applies the percentage to the running
            ' price. After stage 1 left 180, 10 percent with tmpQty 3 gives Disc2Price 162.00 and
            ' Disc2Amt (180 − 162.00) × 3 = 54.00.
            If CalNature(1) = "Percent" And ValueCalOn(1) = "Item Price" Then
                Disc2Price.Text = KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc2PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' The inner call rounds the new price to 2 places, not to ItemPriceDecimal, so the
                ' amount is based on a 2-decimal price even when the label uses another count.
                Disc2Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc2PerVal) / 100), 2)) * tmpQty), 2)
                tmpPrice = Disc2Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc2Price.Text
                ' List price minus tmpDisc2ListPrice is the price this stage just produced, so the
                ' percentage is applied to the new price rather than the one the stage started
                ' from. In the example, 200 − 38 = 162 adds 16.2 to the 20 from stage 1, for 36.2
                ' in total.
                AffectPrice = AffectPrice + (((txtListPrice.TextBox1.Text - tmpDisc2ListPrice) * Disc2PerVal) / 100)
            ElseIf CalNature(1) = "Percent" And ValueCalOn(1) = "Item ListPrice" Then
                ' The ListPrice basis takes the percentage of the original list price but
                ' subtracts it from the running price. Running 180, list 200 and 5 percent give
                ' 180 − 10 = 170.00, and with tmpQty 3 an amount of 30.00.
                Disc2Price.Text = KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc2PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc2Amt.Text = KPCurrencyFormat(((txtListPrice.TextBox1.Text * Disc2PerVal) / 100) * tmpQty, 2)
                tmpPrice = Disc2Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc2Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc2PerVal) / 100)
            ElseIf CalNature(1) = "Percent" And ValueCalOn(1) = "Item MRP" Then
                ' The MRP cut is taken off the running price as in stage 1. The AffectPrice
                ' addition below, however, is computed on the list price rather than tmpMRPPrice,
                ' so the two differ whenever MRP and list price differ.
                Disc2Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMRPPrice * Disc2PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                Disc2Amt.Text = KPCurrencyFormat(((tmpMRPPrice * Disc2PerVal) / 100) * tmpQty, 2)
                tmpPrice = Disc2Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc2Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc2PerVal) / 100)
            ElseIf CalNature(1) = "Percent Inc" And ValueCalOn(1) = "Item Price" Then
                ' Removes an included percentage from the running price, so 110 at 10 percent
                ' gives 100.00. The amount is worked out from the 2-decimal rounded result, as in
                ' the plain Item Price branch.
                Disc2Price.Text = KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc2PerVal) / (100 + Disc2PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc2Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc2PerVal) / (100 + Disc2PerVal)), 2)) * tmpQty), 2)
                tmpPrice = Disc2Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc2Price.Text
                AffectPrice = AffectPrice + (((txtListPrice.TextBox1.Text - tmpDisc2ListPrice) * Disc2PerVal) / (100 + Disc2PerVal))
            ElseIf CalNature(1) = "Percent Inc" And ValueCalOn(1) = "Item ListPrice" Then
                Disc2Price.Text = KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc2PerVal) / (100 + Disc2PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc2Amt.Text = KPCurrencyFormat((((txtListPrice.TextBox1.Text * Disc2PerVal) / (100 + Disc2PerVal))) * tmpQty, 2)
                tmpPrice = Disc2Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc2Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc2PerVal) / (100 + Disc2PerVal))
            ElseIf CalNature(1) = "Percent Inc" And ValueCalOn(1) = "Item MRP" Then
                Disc2Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMRPPrice * Disc2PerVal) / (100 + Disc2PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc2Amt.Text = KPCurrencyFormat((((tmpMRPPrice * Disc2PerVal) / (100 + Disc2PerVal))) * tmpQty, 2)
                tmpPrice = Disc2Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc2Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc2PerVal) / (100 + Disc2PerVal))
            ElseIf CalNature(1) = "Amount" Then
                ' Same lump-sum spread as stage 1, but on the running price. With 162 left by
                ' earlier stages, tmpQty 3 and an amount of 6, the price becomes (486 − 6) / 3 =
                ' 160.00.
                Disc2Price.Text = KPCurrencyFormat(((tmpPrice * tmpQty) - Disc2PerVal) / tmpQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc2Amt.Text = KPCurrencyFormat(Disc2PerVal, 2)
                tmpPrice = Disc2Price.Text
            ElseIf CalNature(1) = "Main Qty" Then
                Disc2Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMainQty * Disc2PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc2Amt.Text = KPCurrencyFormat(tmpMainQty * Disc2PerVal, 2)
                tmpPrice = Disc2Price.Text
            ElseIf CalNature(1) = "Alt Qty" Then
                Disc2Price.Text = KPCurrencyFormat(tmpPrice - ((tmpAltQty * Disc2PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc2Amt.Text = KPCurrencyFormat(tmpAltQty * Disc2PerVal, 2)
                tmpPrice = Disc2Price.Text
            ElseIf CalNature(1) = "Sub Qty" Then
                Disc2Price.Text = KPCurrencyFormat(tmpPrice - ((tmpSubQty * Disc2PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc2Amt.Text = KPCurrencyFormat(tmpSubQty * Disc2PerVal, 2)
                tmpPrice = Disc2Price.Text
            ElseIf Disc2Basis.Text = "%" And CalNature(1) = "Percent" And Disc2PerVal = 0 Then
                Disc2Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - tmpDisc2ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc2Amt.Text = "0.00"
            End If
            'Disc3 Calculation
            If CalNature(2) = "Percent" And ValueCalOn(2) = "Item Price" Then
                ' Stage 3 repeats the stage-2 branches on the price left by stages 1 and 2. The
                ' Item Price basis again feeds tmpDisc2ListPrice and AffectPrice from the new
                ' price.
                Disc3Price.Text = KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc3PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc3PerVal) / 100), 2)) * tmpQty), 2)
                tmpPrice = Disc3Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc3Price.Text
                AffectPrice = AffectPrice + (((txtListPrice.TextBox1.Text - tmpDisc2ListPrice) * Disc3PerVal) / 100)
            ElseIf CalNature(2) = "Percent" And ValueCalOn(2) = "Item ListPrice" Then
                Disc3Price.Text = KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc3PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' For stages 3 to 5, the ListPrice amount is the drop from the running price to
                ' the 2-decimal rounded new price, times tmpQty, not the unrounded list-price cut
                ' used in stage 2. Running 162, list 200, 5 percent and tmpQty 3 give (162 −
                ' 152.00) × 3 = 30.00.
                Disc3Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc3PerVal) / 100), 2)) * tmpQty), 2)
                tmpPrice = Disc3Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc3Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc3PerVal) / 100)
            ElseIf CalNature(2) = "Percent" And ValueCalOn(2) = "Item MRP" Then
                ' As in stage 2, the price and amount use tmpMRPPrice while the AffectPrice
                ' addition uses the list price.
                Disc3Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMRPPrice * Disc3PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = KPCurrencyFormat(((tmpMRPPrice * Disc3PerVal) / 100) * tmpQty, 2)
                tmpPrice = Disc3Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc3Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc3PerVal) / 100)
            ElseIf CalNature(2) = "Percent Inc" And ValueCalOn(2) = "Item Price" Then
                Disc3Price.Text = KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc3PerVal) / (100 + Disc3PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc3PerVal) / (100 + Disc3PerVal)), 2)) * tmpQty), 2)
                tmpPrice = Disc3Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc3Price.Text
                AffectPrice = AffectPrice + (((txtListPrice.TextBox1.Text - tmpDisc2ListPrice) * Disc3PerVal) / (100 + Disc3PerVal))
            ElseIf CalNature(2) = "Percent Inc" And ValueCalOn(2) = "Item ListPrice" Then
                Disc3Price.Text = KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc3PerVal) / (100 + Disc3PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc3PerVal) / (100 + Disc3PerVal)), 2)) * tmpQty), 2)
                tmpPrice = Disc3Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc3Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc3PerVal) / (100 + Disc3PerVal))
            ElseIf CalNature(2) = "Percent Inc" And ValueCalOn(2) = "Item MRP" Then
                Disc3Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMRPPrice * Disc3PerVal) / (100 + Disc3PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = KPCurrencyFormat(((tmpMRPPrice * Disc3PerVal) / (100 + Disc3PerVal) * tmpQty), 2)
                tmpPrice = Disc3Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc3Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc3PerVal) / (100 + Disc3PerVal))
            ElseIf CalNature(2) = "Amount" Then
                Disc3Price.Text = KPCurrencyFormat(((tmpPrice * tmpQty) - Disc3PerVal) / tmpQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = KPCurrencyFormat(Disc3PerVal, 2)
                tmpPrice = Disc3Price.Text
            ElseIf CalNature(2) = "Main Qty" Then
                Disc3Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMainQty * Disc3PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = KPCurrencyFormat(tmpMainQty * Disc3PerVal, 2)
                tmpPrice = Disc3Price.Text
            ElseIf CalNature(2) = "Alt Qty" Then
                Disc3Price.Text = KPCurrencyFormat(tmpPrice - ((tmpAltQty * Disc3PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = KPCurrencyFormat(tmpAltQty * Disc3PerVal, 2)
                tmpPrice = Disc3Price.Text
            ElseIf CalNature(2) = "Sub Qty" Then
                Disc3Price.Text = KPCurrencyFormat(tmpPrice - ((tmpSubQty * Disc3PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = KPCurrencyFormat(tmpSubQty * Disc3PerVal, 2)
                tmpPrice = Disc3Price.Text
            ElseIf Disc3Basis.Text = "%" And CalNature(2) = "Percent" And Disc3PerVal = 0 Then
                ' Same zero-percentage fallback as stage 2. The result is list price minus the
                ' latest tmpDisc2ListPrice, which reflects the most recent stage that filled it,
                ' not necessarily stage 2.
                Disc3Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - tmpDisc2ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc3Amt.Text = "0.00"
            End If

            'Disc4 Calculation
            If CalNature(3) = "Percent" And ValueCalOn(3) = "Item Price" Then
                ' Stage 4 follows the stage-3 branches unchanged. It reads tmpPrice as left by
                ' stage 3, or by an earlier stage if stage 3 matched nothing.
                Disc4Price.Text = KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc4PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc4PerVal) / 100), 2)) * tmpQty), 2)
                tmpPrice = Disc4Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc4Price.Text
                AffectPrice = AffectPrice + (((txtListPrice.TextBox1.Text - tmpDisc2ListPrice) * Disc4PerVal) / 100)
            ElseIf CalNature(3) = "Percent" And ValueCalOn(3) = "Item ListPrice" Then
                Disc4Price.Text = KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc4PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc4PerVal) / 100), 2)) * tmpQty), 2)
                tmpPrice = Disc4Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc4Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc4PerVal) / 100)
            ElseIf CalNature(3) = "Percent" And ValueCalOn(3) = "Item MRP" Then
                Disc4Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMRPPrice * Disc4PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(((tmpMRPPrice * Disc4PerVal) / 100) * tmpQty, 2)
                tmpPrice = Disc4Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc4Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc4PerVal) / 100)
            ElseIf CalNature(3) = "Percent Inc" And ValueCalOn(3) = "Item Price" Then
                Disc4Price.Text = KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc4PerVal) / (100 + Disc4PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc4PerVal) / (100 + Disc4PerVal)), 2)) * tmpQty), 2)
                tmpPrice = Disc4Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc4Price.Text
                AffectPrice = AffectPrice + (((txtListPrice.TextBox1.Text - tmpDisc2ListPrice) * Disc4PerVal) / (100 + Disc4PerVal))
            ElseIf CalNature(3) = "Percent Inc" And ValueCalOn(3) = "Item ListPrice" Then
                Disc4Price.Text = KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc4PerVal) / (100 + Disc4PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc4PerVal) / (100 + Disc4PerVal)), 2)) * tmpQty), 2)
                tmpPrice = Disc4Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc4Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc4PerVal) / (100 + Disc4PerVal))
            ElseIf CalNature(3) = "Percent Inc" And ValueCalOn(3) = "Item MRP" Then
                Disc4Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMRPPrice * Disc4PerVal) / (100 + Disc4PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(((tmpMRPPrice * Disc4PerVal) / (100 + Disc4PerVal) * tmpQty), 2)
                tmpPrice = Disc4Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc4Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc4PerVal) / (100 + Disc4PerVal))
            ElseIf CalNature(3) = "Amount" Then
                Disc4Price.Text = KPCurrencyFormat(((tmpPrice * tmpQty) - Disc4PerVal) / tmpQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(Disc4PerVal, 2)
                tmpPrice = Disc4Price.Text
            ElseIf CalNature(3) = "Main Qty" Then
                Disc4Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMainQty * Disc4PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(tmpMainQty * Disc4PerVal, 2)
                tmpPrice = Disc4Price.Text
            ElseIf CalNature(3) = "Alt Qty" Then
                Disc4Price.Text = KPCurrencyFormat(tmpPrice - ((tmpAltQty * Disc4PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(tmpAltQty * Disc4PerVal, 2)
                tmpPrice = Disc4Price.Text
            ElseIf CalNature(3) = "Sub Qty" Then
                Disc4Price.Text = KPCurrencyFormat(tmpPrice - ((tmpSubQty * Disc4PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = KPCurrencyFormat(tmpSubQty * Disc4PerVal, 2)
                tmpPrice = Disc4Price.Text
            ElseIf Disc4Basis.Text = "%" And CalNature(3) = "Percent" And Disc4PerVal = 0 Then
                ' As for stages 2 and 3, this fallback leaves tmpPrice untouched, so stage 5
                ' continues from the last price a matching branch produced.
                Disc4Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - tmpDisc2ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc4Amt.Text = "0.00"
            End If

            'Disc5 Calculation
            If CalNature(4) = "Percent" And ValueCalOn(4) = "Item Price" Then
                ' Stage 5 again mirrors stage 3. Whatever it leaves in tmpPrice becomes the final
                ' net price written to Disc5Price after the chain.
                Disc5Price.Text = KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc5PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc5PerVal) / 100), 2)) * tmpQty), 2)
                tmpPrice = Disc5Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc5Price.Text
                AffectPrice = AffectPrice + (((txtListPrice.TextBox1.Text - tmpDisc2ListPrice) * Disc5PerVal) / 100)
            ElseIf CalNature(4) = "Percent" And ValueCalOn(4) = "Item ListPrice" Then
                Disc5Price.Text = KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc5PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc5PerVal) / 100), 2)) * tmpQty), 2)
                tmpPrice = Disc5Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc5Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc5PerVal) / 100)
            ElseIf CalNature(4) = "Percent" And ValueCalOn(4) = "Item MRP" Then
                Disc5Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMRPPrice * Disc5PerVal) / 100), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(((tmpMRPPrice * Disc5PerVal) / 100) * tmpQty, 2)
                tmpPrice = Disc5Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc5Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc5PerVal) / 100)
            ElseIf CalNature(4) = "Percent Inc" And ValueCalOn(4) = "Item Price" Then
                Disc5Price.Text = KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc5PerVal) / (100 + Disc5PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((tmpPrice * Disc5PerVal) / (100 + Disc5PerVal)), 2)) * tmpQty), 2)
                tmpPrice = Disc5Price.Text
                tmpDisc2ListPrice = txtListPrice.TextBox1.Text - Disc5Price.Text
                AffectPrice = AffectPrice + (((txtListPrice.TextBox1.Text - tmpDisc2ListPrice) * Disc5PerVal) / (100 + Disc5PerVal))
            ElseIf CalNature(4) = "Percent Inc" And ValueCalOn(4) = "Item ListPrice" Then
                Disc5Price.Text = KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc5PerVal) / (100 + Disc5PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(((tmpPrice - KPCurrencyFormat(tmpPrice - ((txtListPrice.TextBox1.Text * Disc5PerVal) / (100 + Disc5PerVal)), 2)) * tmpQty), 2)
                tmpPrice = Disc5Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc5Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc5PerVal) / (100 + Disc5PerVal))
            ElseIf CalNature(4) = "Percent Inc" And ValueCalOn(4) = "Item MRP" Then
                Disc5Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMRPPrice * Disc5PerVal) / (100 + Disc5PerVal)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(((tmpMRPPrice * Disc5PerVal) / (100 + Disc5PerVal)) * tmpQty, 2)
                tmpPrice = Disc5Price.Text
                tmpDisc3ListPrice = txtListPrice.TextBox1.Text - Disc5Price.Text
                AffectPrice = AffectPrice + ((txtListPrice.TextBox1.Text * Disc5PerVal) / (100 + Disc5PerVal))
            ElseIf CalNature(4) = "Amount" Then
                Disc5Price.Text = KPCurrencyFormat(((tmpPrice * tmpQty) - Disc5PerVal) / tmpQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(Disc5PerVal, 2)
                tmpPrice = Disc5Price.Text
            ElseIf CalNature(4) = "Main Qty" Then
                Disc5Price.Text = KPCurrencyFormat(tmpPrice - ((tmpMainQty * Disc5PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(tmpMainQty * Disc5PerVal, 2)
                tmpPrice = Disc5Price.Text
            ElseIf CalNature(4) = "Alt Qty" Then
                Disc5Price.Text = KPCurrencyFormat(tmpPrice - ((tmpAltQty * Disc5PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(tmpAltQty * Disc5PerVal, 2)
                tmpPrice = Disc5Price.Text
            ElseIf CalNature(4) = "Sub Qty" Then
                Disc5Price.Text = KPCurrencyFormat(tmpPrice - ((tmpSubQty * Disc5PerVal) / tmpQty), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = KPCurrencyFormat(tmpSubQty * Disc5PerVal, 2)
                tmpPrice = Disc5Price.Text
            ElseIf Disc5Basis.Text = "%" And CalNature(4) = "Percent" And Disc5PerVal = 0 Then
                ' Whatever this fallback writes is replaced by the final assignment just below the
                ' chain.
                Disc5Price.Text = KPCurrencyFormat(txtListPrice.TextBox1.Text - tmpDisc2ListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Disc5Amt.Text = "0.00"
            End If
            ' On every run that passes validation, Disc5Price is overwritten with the final
            ' running price. It therefore shows the net price after all stages even when stage 5
            ' matched no branch: with only stages 1 and 2 active as above, it shows 162.00.
            Disc5Price.Text = KPCurrencyFormat(tmpPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Adds the five price labels, not the discounts, and unmatched stages contribute the
            ' zero set at the top. With the same two stages this is 180 + 162 + 0 + 0 + 162 =
            ' 504.00. The result is hidden just below.
            DiscTotalEffPrice.Text = KPCurrencyFormat(CDbl(Disc1Price.Text) + CDbl(Disc2Price.Text) + CDbl(Disc3Price.Text) + CDbl(Disc4Price.Text) + CDbl(Disc5Price.Text), 2)
            ' Adds the five amount labels. Because these were not reset, a stage with no matching
            ' branch contributes the amount it showed before. With stages 3 to 5 at 0.00, the
            ' example gives 60 + 54 = 114.00. CDbl needs every amount label to hold numeric text.
            DiscTotalAmt.Text = KPCurrencyFormat(CDbl(Disc1Amt.Text) + CDbl(Disc2Amt.Text) + CDbl(Disc3Amt.Text) + CDbl(Disc4Amt.Text) + CDbl(Disc5Amt.Text), 2)
            ' Only the amount total is shown to the user; the summed price total stays hidden.
            DiscTotalAmt.Visible = True
            DiscTotalEffPrice.Visible = False
        End If
    End Sub

End Class
