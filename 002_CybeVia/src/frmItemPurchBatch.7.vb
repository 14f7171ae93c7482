' Builds a batch tag for the grid's current row from a configurable layout, then fills that row
' with default quantities, dates, prices and descriptive fields. The layout comes from
' MasterStuctures.LoadMasterBatchStrature as an ordered list of components. Each component
' contributes a padded piece of text: item alias, master alias, supplier alias, day, month, year
' or group alias. The AUTO_NUM piece is always placed last, whatever its position in the layout.
' The method relies on form state (Dated, ManufDated, ItemAlias, MainQty, the tmpMaster prices,
' PurPriceAppON) being set before it runs. It updates StartingNumber through ByRef so the caller's
' counter moves on to the next batch.
Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form


#Region "Auto Number Functions"

    ''' <summary>
    ''' StractureCode selects the layout to load. StartingNumber is the running counter for the
    ''' AUTO_NUM piece; it is advanced only when a tag is actually written, so repeated calls on an
    ''' already tagged row leave the counter alone.
    ''' </summary>
    Private Sub AutoGeneratenumber(ByRef StractureCode As Long, ByRef StartingNumber As String)


        Dim LsSeperatorCode As String = ""

        Dim LIDay As Integer

        ' The date parts are held as Integers, so leading zeros are dropped: day "05" becomes 5
        ' and year 2005 ("05") becomes 5. Any zero padding has to come from the component's
        ' ChrWidth and PadChr settings.
        LIDay = Format(Dated, "dd")
        Dim LIMonth As Integer = Format(Dated, "MM")
        Dim LIYear As Integer = Format(Dated, "yy")

        Dim TextBoxSeperator As String
        Dim LBLBoxAutoOn As Boolean
        Dim LIBoxPadWidth As Integer
        Dim LSBoxPadChr As String

        ' These defaults apply when the layout has no AUTO_NUM component: the counter is then
        ' padded to width 0 and added as it stands.
        TextBoxSeperator = ""
        LBLBoxAutoOn = False
        LIBoxPadWidth = 0
        LSBoxPadChr = ""


        Dim udtBatchStracture As MasterStuctures.udtItemBatchStracture
        ' The structure's gridSetting array lists the components in the order they are
        ' concatenated into LsSeperatorCode.
        udtBatchStracture = MasterStuctures.LoadMasterBatchStrature(StractureCode)


        ' The loop runs up to UBound - 1, so the array's last slot is never read. It also stops at
        ' the first entry whose Component is Nothing, so any entries after a blank one are
        ' ignored.
        For i As Integer = 0 To UBound(udtBatchStracture.gridSetting) - 1

            If udtBatchStracture.gridSetting(i).Component = Nothing Then
                Exit For
            End If


            ' "Left" alignment puts the text first and pads on the right, and "Right" pads on the
            ' left. PadRight and PadLeft never shorten a value, so an alias longer than ChrWidth
            ' is added in full. A Component or Alignment value not matched by any branch adds
            ' nothing.
            If udtBatchStracture.gridSetting(i).Component = "ITEM_ALIAS" And udtBatchStracture.gridSetting(i).Alignment = "Left" Then
                LsSeperatorCode += ItemAlias.PadRight(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            ElseIf udtBatchStracture.gridSetting(i).Component = "ITEM_ALIAS" And udtBatchStracture.gridSetting(i).Alignment = "Right" Then
                LsSeperatorCode += ItemAlias.PadLeft(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            End If




            ' MCCode, SupplierCode and ItemGrpCode are turned into their aliases through
            ' C_MS.MasterCode2Alias before padding, and the same padding rules apply as for the
            ' item alias.
            If udtBatchStracture.gridSetting(i).Component = "MC_ALIAS" And udtBatchStracture.gridSetting(i).Alignment = "Left" Then
                LsSeperatorCode += C_MS.MasterCode2Alias(MCCode).PadRight(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            ElseIf udtBatchStracture.gridSetting(i).Component = "MC_ALIAS" And udtBatchStracture.gridSetting(i).Alignment = "Right" Then
                LsSeperatorCode += C_MS.MasterCode2Alias(MCCode).PadLeft(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            End If


            If udtBatchStracture.gridSetting(i).Component = "PARTY_ALIAS" And udtBatchStracture.gridSetting(i).Alignment = "Left" Then
                LsSeperatorCode += C_MS.MasterCode2Alias(SupplierCode).PadRight(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            ElseIf udtBatchStracture.gridSetting(i).Component = "PARTY_ALIAS" And udtBatchStracture.gridSetting(i).Alignment = "Right" Then
                LsSeperatorCode += C_MS.MasterCode2Alias(SupplierCode).PadLeft(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            End If

            ' Example: day 7 with ChrWidth 2, PadChr "0" and alignment Right gives "07". With
            ' alignment Left it gives "70".
            If udtBatchStracture.gridSetting(i).Component = "DAY" And udtBatchStracture.gridSetting(i).Alignment = "Left" Then
                LsSeperatorCode += CStr(LIDay).PadRight(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            ElseIf udtBatchStracture.gridSetting(i).Component = "DAY" And udtBatchStracture.gridSetting(i).Alignment = "Right" Then
                LsSeperatorCode += CStr(LIDay).PadLeft(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            End If

            If udtBatchStracture.gridSetting(i).Component = "MONTH" And udtBatchStracture.gridSetting(i).Alignment = "Left" Then
                LsSeperatorCode += CStr(LIMonth).PadRight(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            ElseIf udtBatchStracture.gridSetting(i).Component = "MONTH" And udtBatchStracture.gridSetting(i).Alignment = "Right" Then
                LsSeperatorCode += CStr(LIMonth).PadLeft(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            End If

            ' Year is the two-digit "yy" value as an Integer. For 2024 it is 24; for 2009 it is 9,
            ' which needs width 2 and pad "0" to come back as "09".
            If udtBatchStracture.gridSetting(i).Component = "YEAR" And udtBatchStracture.gridSetting(i).Alignment = "Left" Then
                LsSeperatorCode += CStr(LIYear).PadRight(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            ElseIf udtBatchStracture.gridSetting(i).Component = "YEAR" And udtBatchStracture.gridSetting(i).Alignment = "Right" Then
                LsSeperatorCode += CStr(LIYear).PadLeft(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            End If

            If udtBatchStracture.gridSetting(i).Component = "IGRP_ALIAS" And udtBatchStracture.gridSetting(i).Alignment = "Left" Then
                LsSeperatorCode += C_MS.MasterCode2Alias(ItemGrpCode).PadRight(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            ElseIf udtBatchStracture.gridSetting(i).Component = "IGRP_ALIAS" And udtBatchStracture.gridSetting(i).Alignment = "Right" Then
                LsSeperatorCode += C_MS.MasterCode2Alias(ItemGrpCode).PadLeft(CInt(udtBatchStracture.gridSetting(i).ChrWidth), CChar(udtBatchStracture.gridSetting(i).PadChr))


            End If
            ' AUTO_NUM adds nothing inside the loop. It only records the width, pad character and
            ' side, and the counter is attached after every other piece once the loop ends. If the
            ' layout has more than one AUTO_NUM entry, the last one read wins.
            If udtBatchStracture.gridSetting(i).Component = "AUTO_NUM" And udtBatchStracture.gridSetting(i).Alignment = "Left" Then
                LBLBoxAutoOn = True


                LIBoxPadWidth = CInt(udtBatchStracture.gridSetting(i).ChrWidth)
                LSBoxPadChr = udtBatchStracture.gridSetting(i).PadChr

            ElseIf udtBatchStracture.gridSetting(i).Component = "AUTO_NUM" And udtBatchStracture.gridSetting(i).Alignment = "Right" Then
                LBLBoxAutoOn = False


                LIBoxPadWidth = CInt(udtBatchStracture.gridSetting(i).ChrWidth)
                LSBoxPadChr = udtBatchStracture.gridSetting(i).PadChr

            End If

        Next

        ' A tag and the row defaults are generated only when the tag cell has no value, so a tag
        ' the user typed or a tag from an earlier call is kept.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value = Nothing Then
            ' A Right-aligned AUTO_NUM left-pads the counter. Example: prefix "AB", counter "7",
            ' width 4, pad "0" gives "AB0007". A Left-aligned one gives "AB7000". Trim then strips
            ' any leading or trailing spaces, for example when the pad character is a space.
            If LBLBoxAutoOn = False Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value = Trim(LsSeperatorCode & StartingNumber.PadLeft(LIBoxPadWidth, CChar(LSBoxPadChr)))

            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value = Trim(LsSeperatorCode & StartingNumber.PadRight(LIBoxPadWidth, CChar(LSBoxPadChr)))

            End If


            ' The counter value used in the tag is also stored on its own in the AutoNumber cell,
            ' before the counter is advanced.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = StartingNumber
            ' StartingNumber is a String, so this relies on late-bound conversion: "7" + 1 yields
            ' 8, stored back as "8". Because the parameter is ByRef, the caller's next call starts
            ' from 8.
            StartingNumber = StartingNumber + 1

            ' The remaining defaults are written only when the main quantity cell is still empty,
            ' so a row whose quantity was already entered keeps all of its other values too.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' Each quantity defaults to what is still left: the form-level total minus the
                ' figure shown in the matching label. For example, MainQty 100 with a label
                ' showing 40 gives 60. Each value is formatted to its own configured decimal
                ' places.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DateWise).Value = Format(Dated, "dd-MM-yyyy")
                ' Expiry is Dated plus ExpiryDays days. Val returns 0 for non-numeric text, so in
                ' that case expiry equals Dated. ExpiryDateType 0 shows a full day-month-year
                ' date; any other value shows only the month and year, such as "Mar-2025".
                If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(DateAdd("d", Val(ExpiryDays), Dated), "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(DateAdd("d", Val(ExpiryDays), Dated), "MMM-yyyy")
                End If
                ' ManufatureDateType works like the expiry setting. 0 shows the full manufacture
                ' date; any other value shows month and year only.
                If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(ManufDated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(ManufDated, "MMM-yyyy")
                End If
                ' All three sale prices start from the same master sale price, and list price and
                ' MRP start from their own master values. Each is formatted to 2 decimal places.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterListPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = C_MS.MasterCode2Name(ManufactureCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)

                ' For any row after the first, the master-based prices, dates and names just
                ' written are replaced by the previous row's values. Narration, drug licence and
                ' Desc1 to Desc20 are also copied from that row. Only row 0 keeps the master
                ' defaults. Whatever the previous row holds, including an empty value, is carried
                ' over.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ListPrice).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DateWise).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DateWise).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ExpDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narr).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Narr).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DrugLic1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DrugLic1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DrugLic2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DrugLic2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufactureName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc4).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc4).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc5).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc5).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc6).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc6).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc7).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc7).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc8).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc8).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc9).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc9).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc10).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc10).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc11).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc11).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc12).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc12).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc13).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc13).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc14).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc14).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc15).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc15).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc16).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc16).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc17).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc17).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc18).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc18).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc19).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc19).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc20).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc20).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufactureName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value

                End If

                ' Discount and markup always start at zero. That zero start is what makes the grid
                ' price below equal to the plain list price.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = KPCurrencyFormat(0, 2)

                ' The working price is taken from the list price cell after the previous-row copy.
                ' On later rows it therefore follows the row above, not the master list price.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value

                ' PurPriceAppON chooses which quantity the price applies to: 0 uses main quantity,
                ' 1 uses alternate quantity and 2 uses sub quantity. Example: price 12.50 and main
                ' quantity 4 with setting 0 gives 50.00. Any other setting leaves the Amount cell
                ' unchanged.
                If PurPriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                End If
                If PurPriceAppON = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
                End If
                If PurPriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, 2)
                End If

                ' GrdAmount starts as a copy of Amount, so the two agree until later edits change
                ' one of them.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value

                ' AlreadyBatchInfo is given the current row index only after every default has
                ' been written, so it sees the fully filled row.
                AlreadyBatchInfo(KpGridW1.Grid.CurrentRow.Index)

                ' If column 1 of the row is an empty string, the method returns at this point. In
                ' that case InsertGridChanges and RecalculateGrid are skipped, and YesNoClick is
                ' not set.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "" Then
                    Exit Sub
                Else
                    InsertGridChanges()
                End If

            End If

            ' RecalculateGrid runs whenever a new tag was written, including when the quantity
            ' cell already had a value and no defaults were filled.
            RecalculateGrid()

        End If
        ' YesNoClick is set to 1 on every path except the early return above, including when the
        ' row already had a tag and nothing was generated.
        YesNoClick = 1

    End Sub

#End Region


End Class
