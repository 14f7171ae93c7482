' Fills the current row of the voucher item grid with starting values once an item has been
' chosen, so that later price and tax work begins from a known state. The voucher kind picks
' either the sale-side or the purchase-side rules; it is read from the mode text box and the
' numeric voucher type. Configuration flags then decide whether each of five markup and five
' discount percentages comes from the item record, from a previous-voucher lookup through C_MS, or
' is zero. The routine reads shared state (Itm, vchData, VchSer, STypes, InventryVchtype, the
' currency fields) and writes to cells of the grid's current row, apart from defaulting empty
' component strings on Itm itself. A current row must exist when it is called, because every read
' and write goes through Grid.CurrentRow.Index.
Imports System.Data.SqlClient
Imports CybeVia.GlobalConstant
Imports CybeVia.Module_Variables
Imports GALRAZO
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports AxWBCXCLib
Imports System.Math
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' Works through the row in a fixed order: markup and discount percentages, unit prices and GST
    ''' cells, the notional percentage, multi-unit quantities, structure names, free quantity,
    ''' reference group, multi-currency amounts, and last the discount and markup amounts. Most
    ''' cells are overwritten unconditionally, so whatever the row held before is lost. The
    ''' exceptions are the discount and markup structure cells, filled only while still Nothing, and
    ''' the all-unit net price, replaced only when it evaluates to zero.
    ''' </summary>
    Private Sub LoadNewItem_Grid_D()

        ' Sale-side test. A voucher comes here when the mode text is not "Purchase Return Challan"
        ' and either the text is "Sales Return Challan" or the type is 9, 29, 11, 12, 40, 41, 5,
        ' 31, 26 or 3. Types 40, 41, 5 and 31 also appear in the purchase list below, but this
        ' test runs first, so they take sale rules unless the mode text says purchase return. A
        ' type in neither list, with neither mode text, skips both blocks and leaves the markup
        ' and discount percentage cells untouched.
        If (txtMode.TextBox1.Text <> "Purchase Return Challan") And (txtMode.TextBox1.Text = "Sales Return Challan" Or InventryVchtype = 9 Or InventryVchtype = 29 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3) Then

            ' Item-master markup mode. These five cells are written again by the full markup chain
            ' further down, whose first case tests this same flag, so the markup that stays in the
            ' row is decided by that later chain.
            If GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_DefItemMaster = True Then
                ' An empty component string becomes seven zero parts. The assignment is stored
                ' back on Itm, so the item object keeps the default after this call.
                If Itm.SaleCompMarkup = "" Then Itm.SaleCompMarkup = "0+0+0+0+0+0+0"

                ' Appending "+0+0+0+0+0+0" before splitting guarantees at least five parts even
                ' for a short string. For example "5+2" becomes "5+2+0+0+0+0+0+0", which splits
                ' into 5, 2, 0, 0, 0, 0, 0, 0; the first five go to Markup1 through Markup5 and
                ' any further parts are ignored.
                tmpSpltMarkup = Split(Itm.SaleCompMarkup + "+0+0+0+0+0+0", "+")
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)
            Else
                ' With item-master markup off, the five percentages start as the text "0.00" until
                ' the later chain sets them.
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = "0.00"
            End If
            'END


            'DISCOUNT
            If GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_DefItemMaster = True Then
                ' Item-master discount mode is the first of four discount flags tested, so when
                ' several are switched on the earliest one in this chain wins.
                If Itm.SaleCompDis = "" Then Itm.SaleCompDis = "0+0+0+0+0+0+0"

                ' The same padding as for markup applies, so a stored "10" gives Discount1 = 10
                ' and zeros in Discount2 through Discount5.
                tmpSpltDiscount = Split(Itm.SaleCompDis + "+0+0+0+0+0+0", "+")
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = tmpSpltDiscount(0)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = tmpSpltDiscount(1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = tmpSpltDiscount(2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = tmpSpltDiscount(3)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = tmpSpltDiscount(4)

                ' Called with the current row index only after all five discount cells hold their
                ' new values. Every sale-side discount branch ends with this call, including the
                ' all-zero fallback.
                discountDecimalsetting(KpGridW1.Grid.CurrentRow.Index)

            ElseIf GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_SamePartySameItem = True Then
                ' Defaulting the item's string matters here, because it is passed as the third
                ' argument to the lookup below.
                If Itm.SaleCompDis = "" Then Itm.SaleCompDis = "0+0+0+0+0+0+0"
                ' The lookup's result is padded and split exactly like an item-master string. If
                ' it came back empty, the padded text would begin with "+", so the first part
                ' would be empty and Discount1 would get an empty value rather than zero.
                tmpSpltDiscount = Split(C_MS.GetLastVchPartyItemDiscount(vchData.Party, Itm.MasterCode, Itm.SaleCompDis) + "+0+0+0+0+0+0", "+")
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = tmpSpltDiscount(0)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = tmpSpltDiscount(1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = tmpSpltDiscount(2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = tmpSpltDiscount(3)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = tmpSpltDiscount(4)

                discountDecimalsetting(KpGridW1.Grid.CurrentRow.Index)

            ElseIf GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_AnyPartySameItem = True Then

                If Itm.SaleCompDis = "" Then Itm.SaleCompDis = "0+0+0+0+0+0+0"
                ' Any-party mode passes the same three arguments as the same-party lookup; only
                ' the C_MS method called differs.
                tmpSpltDiscount = Split(C_MS.GetLastVchAnyItemDiscount(vchData.Party, Itm.MasterCode, Itm.SaleCompDis) + "+0+0+0+0+0+0", "+")
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = tmpSpltDiscount(0)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = tmpSpltDiscount(1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = tmpSpltDiscount(2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = tmpSpltDiscount(3)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = tmpSpltDiscount(4)

                discountDecimalsetting(KpGridW1.Grid.CurrentRow.Index)

            ElseIf GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = True Then
                If Itm.SaleCompDis = "" Then Itm.SaleCompDis = "0+0+0+0+0+0+0"

                ' Party-item-wise mode reads the same Itm.SaleCompDis string as item-master mode,
                ' so on the sale side these two modes fill identical discount cells.
                tmpSpltDiscount = Split(Itm.SaleCompDis + "+0+0+0+0+0+0", "+")
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = tmpSpltDiscount(0)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = tmpSpltDiscount(1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = tmpSpltDiscount(2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = tmpSpltDiscount(3)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = tmpSpltDiscount(4)

                discountDecimalsetting(KpGridW1.Grid.CurrentRow.Index)
            Else
                ' No sale discount mode set: the cells get plain "0.00" text and still go through
                ' discountDecimalsetting. The purchase fallback instead formats with
                ' ItemDiscountPriceDecimal and skips that call.
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = "0.00"
                discountDecimalsetting(KpGridW1.Grid.CurrentRow.Index)
            End If

            ' Full sale markup chain, tested in order: item master, same party, any party,
            ' party-item-wise, then zero. Its result replaces whatever the first markup block
            ' wrote.
            If GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_DefItemMaster = True Then
                If Itm.SaleCompMarkup = "" Then Itm.SaleCompMarkup = "0+0+0+0+0+0+0"

                tmpSpltMarkup = Split(Itm.SaleCompMarkup + "+0+0+0+0+0+0", "+")
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)

            ElseIf GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_SamePartySameItem = True Then
                If Itm.SaleCompMarkup = "" Then Itm.SaleCompMarkup = "0+0+0+0+0+0+0"
                ' The same-party markup lookup is given an empty third argument, not
                ' Itm.SaleCompMarkup as the any-party lookup below is. The default written to Itm
                ' on the previous line therefore does not reach this call.
                tmpSpltMarkup = Split(C_MS.GetLastVchPartyItemMarkup(vchData.Party, Itm.MasterCode, "") + "+0+0+0+0+0+0", "+")
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)

            ElseIf GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_AnyPartySameItem = True Then

                If Itm.SaleCompMarkup = "" Then Itm.SaleCompMarkup = "0+0+0+0+0+0+0"
                ' The any-party markup lookup receives the voucher party, the item code and the
                ' item's sale markup string, and its result is padded and split like the others.
                tmpSpltMarkup = Split(C_MS.GetLastVchAnyItemMarkup(vchData.Party, Itm.MasterCode, Itm.SaleCompMarkup) + "+0+0+0+0+0+0", "+")
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)

            ElseIf GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = True Then
                If Itm.SaleCompMarkup = "" Then Itm.SaleCompMarkup = "0+0+0+0+0+0+0"

                ' Party-item-wise markup reads the item's own sale markup string, giving the same
                ' cells as item-master mode.
                tmpSpltMarkup = Split(Itm.SaleCompMarkup + "+0+0+0+0+0+0", "+")
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)
            Else
                ' No sale markup mode set: all five markup percentages are zero text.
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = "0.00"
            End If

            ' Markup amount cells and their total restart at zero whatever mode chose the
            ' percentages.
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt1).Value = "0.00"
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt2).Value = "0.00"
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt3).Value = "0.00"
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt4).Value = "0.00"
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt5).Value = "0.00"
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_TotalMrk).Value = "0.00"


        Else
            ' Purchase-side test, reached only when the sale test failed. It requires the mode
            ' text not to be "Sales Return Challan", and then either the text "Purchase Return
            ' Challan" or a type of 2, 28, 32, 8, 6, 40, 41, 5, 31, 4, 39, 13, 27 or 10. Because
            ' the sale test runs first, types 40, 41, 5 and 31 only arrive here when the mode text
            ' is "Purchase Return Challan".
            If txtMode.TextBox1.Text <> "Sales Return Challan" And (txtMode.TextBox1.Text = "Purchase Return Challan" Or InventryVchtype = 2 Or InventryVchtype = 28 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10) Then
                'ITEM MARKUP STARTS
                'Markup Structure Item Master Wise
                If GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_DefItemMaster = True Then
                    ' As on the sale side, this first markup block handles only item-master mode.
                    ' The full chain below tests the same flag first and rewrites all five cells.
                    If Itm.PurCompMarkup = "" Then Itm.PurCompMarkup = "0+0+0+0+0+0+0"

                    tmpSpltMarkup = Split(Itm.PurCompMarkup + "+0+0+0+0+0+0", "+")
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)

                Else
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = "0.00"
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = "0.00"
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = "0.00"
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = "0.00"
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = "0.00"
                End If
                'Price Decimals Item Master Wise
                If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_DefItemMaster = True Then
                    ' Purchase discount percentages are chosen by the PurPriceMode flags of
                    ' udtInvPriceModeConfigDet, not by the discount configuration the sale side
                    ' uses. Changing purchase discount behaviour therefore means looking at the
                    ' price-mode settings.
                    If Itm.PurCompDis = "" Then Itm.PurCompDis = "0+0+0+0+0+0+0"
                    tmpSpltDiscount = Split(Itm.PurCompDis + "+0+0+0+0+0+0", "+")
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = tmpSpltDiscount(0)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = tmpSpltDiscount(1)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = tmpSpltDiscount(2)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = tmpSpltDiscount(3)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = tmpSpltDiscount(4)

                    discountDecimalsetting(KpGridW1.Grid.CurrentRow.Index)

                ElseIf GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_SamePartySameItem = True Then
                    If Itm.PurCompDis = "" Then Itm.PurCompDis = "0+0+0+0+0+0+0"

                    ' The same-party purchase lookup uses the same C_MS discount method as the
                    ' sale side, with the item's purchase discount string as third argument.
                    tmpSpltDiscount = Split(C_MS.GetLastVchPartyItemDiscount(vchData.Party, Itm.MasterCode, Itm.PurCompDis) + "+0+0+0+0+0+0", "+")
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = tmpSpltDiscount(0)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = tmpSpltDiscount(1)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = tmpSpltDiscount(2)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = tmpSpltDiscount(3)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = tmpSpltDiscount(4)

                    discountDecimalsetting(KpGridW1.Grid.CurrentRow.Index)


                ElseIf GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_AnyPartySameItem = True Then
                    If Itm.PurCompDis = "" Then Itm.PurCompDis = "0+0+0+0+0+0+0"
                    ' The any-party purchase lookup works like the sale one but passes
                    ' Itm.PurCompDis.
                    tmpSpltDiscount = Split(C_MS.GetLastVchAnyItemDiscount(vchData.Party, Itm.MasterCode, Itm.PurCompDis) + "+0+0+0+0+0+0", "+")
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = tmpSpltDiscount(0)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = tmpSpltDiscount(1)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = tmpSpltDiscount(2)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = tmpSpltDiscount(3)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = tmpSpltDiscount(4)

                    discountDecimalsetting(KpGridW1.Grid.CurrentRow.Index)

                ElseIf GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                    If Itm.PurCompDis = "" Then Itm.PurCompDis = "0+0+0+0+0+0+0"

                    ' Party-item-wise mode reads Itm.PurCompDis, exactly as item-master mode does.
                    tmpSpltDiscount = Split(Itm.PurCompDis + "+0+0+0+0+0+0", "+")
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = tmpSpltDiscount(0)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = tmpSpltDiscount(1)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = tmpSpltDiscount(2)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = tmpSpltDiscount(3)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = tmpSpltDiscount(4)

                    discountDecimalsetting(KpGridW1.Grid.CurrentRow.Index)
                Else
                    ' No purchase price mode set: zero is formatted through KPQuantityFormat with
                    ' the discount-price decimal setting, and discountDecimalsetting is not called
                    ' in this case.
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount1).Value = KPQuantityFormat("0.00", GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount2).Value = KPQuantityFormat("0.00", GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount3).Value = KPQuantityFormat("0.00", GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount4).Value = KPQuantityFormat("0.00", GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Discount5).Value = KPQuantityFormat("0.00", GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                End If

                'PUR MARKUP STARTS
                'END

                'Markup Structure 
                If GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_DefItemMaster = True Then
                    ' Full purchase markup chain in the same precedence as the sale one; its
                    ' result is what stays in the row.
                    If Itm.PurCompMarkup = "" Then Itm.PurCompMarkup = "0+0+0+0+0+0+0"

                    tmpSpltMarkup = Split(Itm.PurCompMarkup + "+0+0+0+0+0+0", "+")
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_SamePartySameItem = True Then
                    If Itm.PurCompMarkup = "" Then Itm.PurCompMarkup = "0+0+0+0+0+0+0"
                    ' As on the sale side, the same-party markup lookup gets an empty third
                    ' argument, while the any-party lookup below gets Itm.PurCompMarkup.
                    tmpSpltMarkup = Split(C_MS.GetLastVchPartyItemMarkup(vchData.Party, Itm.MasterCode, "") + "+0+0+0+0+0+0", "+")
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_AnyPartySameItem = True Then
                    If Itm.PurCompMarkup = "" Then Itm.PurCompMarkup = "0+0+0+0+0+0+0"
                    tmpSpltMarkup = Split(C_MS.GetLastVchAnyItemMarkup(vchData.Party, Itm.MasterCode, Itm.PurCompMarkup) + "+0+0+0+0+0+0", "+")
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise = True Then
                    If Itm.PurCompMarkup = "" Then Itm.PurCompMarkup = "0+0+0+0+0+0+0"
                    ' Party-item-wise purchase markup reads the item's purchase markup string, the
                    ' same source as item-master mode.
                    tmpSpltMarkup = Split(Itm.PurCompMarkup + "+0+0+0+0+0+0", "+")
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = tmpSpltMarkup(0)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = tmpSpltMarkup(1)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = tmpSpltMarkup(2)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = tmpSpltMarkup(3)
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = tmpSpltMarkup(4)
                Else
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup1).Value = "0.00"
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup2).Value = "0.00"
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup3).Value = "0.00"
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup4).Value = "0.00"
                    KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Markup5).Value = "0.00"
                End If

                ' Purchase markup amounts and their total also restart at zero.
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt1).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt2).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt3).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt4).Value = "0.00"
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkAmt5).Value = "0.00"

                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_TotalMrk).Value = "0.00"
            End If
        End If

        'ITEM MARKUP ENDS
        'PRICE DECIMALS STARTS
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetPriceMU).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' The unit net prices start at zero formatted with ItemPriceDecimal places, while the
        ' row's net amount below uses the currency decimal setting instead.
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetPriceAU).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetPriceSU).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' From here on every voucher kind is treated alike. Tax amounts start at zero, but the
        ' IGST, CGST and SGST percentages come from STypes through Val. Val reads leading digits
        ' and gives 0 when there are none, so "18" becomes 18. The overall TaxPer still starts at
        ' "0.00".
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_AmtBeforTax).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_IGSTPer).Value = Val(STypes.IGST)
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_IGSTAmt).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_CessIGSTPer).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_CessIGSTAmt).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_ACessIGSTPer).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_ACessIGSTAmt).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_CGSTPer).Value = Val(STypes.CGST)
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_CGSTAmt).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_SGSTPer).Value = Val(STypes.SGST)
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_SGSTAmt).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_TaxPer).Value = "0.00"
        ' Tax type name and HSN code are copied from the item record as they are.
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_TaxType).Value = Itm.TaxTypeName
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_TaxAmt).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetAmt).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_HSNCode).Value = Itm.HSNCodeGST
        ' Notional percentage and amount start at zero and may be replaced just below.
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NotionalPer).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NotionalAmt).Value = "0.00"

        ' Unlike the markup and discount branches, this choice ignores the mode text and looks
        ' only at the voucher type. The sale list is tested first, so types 40, 41, 5 and 31,
        ' which are in both lists, take SaleNotionalValue. A zero or negative item value keeps the
        ' zero written above.
        If InventryVchtype = 9 Or InventryVchtype = 29 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            If Itm.SaleNotionalValue > 0 Then
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NotionalPer).Value = Itm.SaleNotionalValue
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 28 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Purchase-type vouchers take the item's purchase notional value when it is above
            ' zero.
            If Itm.PurNotionalValue > 0 Then
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NotionalPer).Value = Itm.PurNotionalValue
            End If
        End If
        ' Fallback that puts numeric 0 into the notional percentage cell if it is still Nothing at
        ' this point.
        If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NotionalPer).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NotionalPer).Value = 0

        ' The same fallback for the notional amount cell.
        If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NotionalAmt).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NotionalAmt).Value = 0

        ' For items with a multi-item quantity, whatever the Qty cell holds at call time is copied
        ' into the main, alternate and sub quantity cells. Each copy is formatted with that unit's
        ' own decimal setting.
        If Itm.MultiItemQty > 0 Then
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' An all-unit net price that evaluates to zero, including an empty or non-numeric one,
            ' is reset to "0.00" before the multiplications; a non-zero price is kept.
            If Val(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetPriceAllUnit).Value) = 0 Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetPriceAllUnit).Value = "0.00"
            ' Both cells use the product of all-unit net price and Qty. With price 12.5 and Qty 4
            ' the product is 50. It is passed to KPCurrencyFormat with CurrencyDecimalPlace for
            ' the net amount, and with a fixed 2 for the amount before tax on the next line.
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_Qty).Value, 2)
        End If
        ' Structure names follow a list that differs from the earlier sale tests: it adds 8 and 6,
        ' which the purchase tests use, and has no "Sales Return Challan" check. A voucher with
        ' that mode text whose type is outside the list therefore gets purchase structures. The
        ' mode text "Purchase Return Challan" always selects purchase structures.
        If txtMode.TextBox1.Text <> "Purchase Return Challan" And (InventryVchtype = 9 Or InventryVchtype = 29 Or InventryVchtype = 29 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 26 Or InventryVchtype = 26 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3) Then
            ' The discount structure is set only when the voucher series enables item discounts.
            ' The item's special sale structure is preferred over the series master, and a cell
            ' that already holds a value is left as it is.
            If VchSer.ItmDiscount = True Then
                If Itm.SpcSalesDisStru = True Then
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DisStructure).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DisStructure).Value = Itm.SaleSpcDiscount
                Else
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DisStructure).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DisStructure).Value = VchSer.ItmDiscMaster
                End If
            End If
            ' Markup structure follows the same rule, gated by the series markup flag and
            ' preferring the item's special sale markup structure.
            If VchSer.ItmMarkup = True Then
                If Itm.SpcSalesMarkStru = True Then
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkStructure).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkStructure).Value = Itm.SaleSpcMarkup
                Else
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkStructure).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkStructure).Value = VchSer.ItmMarkMaster
                End If
            End If
        Else
            ' Purchase-side discount structure: the item's special purchase structure when
            ' flagged, otherwise the series master, again only into an empty cell.
            If VchSer.ItmDiscount = True Then
                If Itm.SpcPurDisStru = True Then
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DisStructure).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DisStructure).Value = Itm.PurSpcDiscount
                Else
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DisStructure).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DisStructure).Value = VchSer.ItmDiscMaster
                End If
            End If
            ' Purchase-side markup structure, chosen the same way from the item's purchase markup
            ' flag.
            If VchSer.ItmMarkup = True Then
                If Itm.SpcPurMarkStru = True Then
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkStructure).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkStructure).Value = Itm.PurSpcMarkup
                Else
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkStructure).Value = Nothing Then KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkStructure).Value = VchSer.ItmMarkMaster
                End If
            End If
        End If
        ' Free quantity starts at zero, measured in the item's main unit.
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_FreeQty).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_FreeUnit).Value = Itm.MainUnitName

        ' TagBillRef 1 takes the reference group from the item's own group (UnderGrp), filling its
        ' name and the sale limit for this voucher type. TagBillRef 2 takes it from the master
        ' code of the name in txtMatCent. Any other setting leaves both cells as they were.
        If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef = 1 Then
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_RefGrp).Value = C_MS.MasterCode2Name(C_MS.MasterCode2RefGrp(Itm.UnderGrp))
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_RefGrpCreditDays).Value = C_MS.MasterCode2RefGrpSaleLimit(Itm.UnderGrp, InventryVchtype)
        ElseIf GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef = 2 Then
            ' The name in the text box is turned into a master code with category argument 11,
            ' then mapped to its reference group and that group's name.
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_RefGrp).Value = C_MS.MasterCode2Name(C_MS.MasterCode2RefGrp(Module_Variables.MasterName2Code(txtMatCent.TextBox1.Text, 11)))
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_RefGrpCreditDays).Value = C_MS.MasterCode2RefGrpSaleLimit(Module_Variables.MasterName2Code(txtMatCent.TextBox1.Text, 11), InventryVchtype)
        End If
        'MULTI CURR CELLS
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_AmtBeforTax_MultiCurr).Value = "0.00"
        ' Multi-currency tax and net amounts restart at zero, apart from the amount before tax
        ' just above.
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_IGSTAmt_MultiCurr).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_CessIGSTAmt_MultiCurr).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_ACessIGSTAmt_MultiCurr).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_CGSTAmt_MultiCurr).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_SGSTAmt_MultiCurr).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_TaxAmt_MultiCurr).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_NetAmt_MultiCurr).Value = "0.00"
        ' Currency code and rate come from the form fields tmpCurrencyCode and tmpCurrencyConRate,
        ' so the row carries whatever they hold when the item is loaded.
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_CurrencyCode).Value = tmpCurrencyCode
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_CurrencyRate).Value = tmpCurrencyConRate

        ' Discount amount cells, separate from the MarkAmt cells zeroed earlier, restart at zero
        ' for every voucher kind, even one that matched neither markup branch.
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DiscountAmt1).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DiscountAmt2).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DiscountAmt3).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DiscountAmt4).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_DiscountAmt5).Value = "0.00"

        ' Markup amount cells are zeroed last, again for every voucher kind.
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkupAmt1).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkupAmt2).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkupAmt3).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkupAmt4).Value = "0.00"
        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_MarkupAmt5).Value = "0.00"

    End Sub
End Class
