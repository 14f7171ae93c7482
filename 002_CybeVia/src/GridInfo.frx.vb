' Copies each consumed-item line held in vchData.GridInfoConsumed into the matching row of the
' KpGridConsumed grid. It also copies each line's twenty descriptions and its AddFld value into
' tmpUdtVchInfo, and for the first line it points ItemImage and PictureBox1 at that item's picture
' file. InventryVchtype decides whether quantity and free-quantity cells are written, and in which
' of two forms. Quantities and prices are passed through GlobalConstant.KPQuantityFormat or
' KPCurrencyFormat with decimal counts from GlobalConstant.ConfInventoryVij. Several cells are
' written more than once, so the last write in the loop decides what a row finally shows.
Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' Walks the consumed-item array in order and fills grid row i from array entry i, so array
    ''' position and grid row stay paired. The grid must already hold a row for every index the loop
    ''' reaches, because each cell is reached through Rows(i). The method also changes
    ''' txtFindIDPostion.ListBox1's selection, and it can write back to
    ''' vchData.GridInfoConsumed(i).ItemMultiPriceLst.
    ''' </summary>
    Private Sub cvset_Consumed()
        Dim i As Integer = 0
        ' The bound gives at most 1000 lines (indexes 0 to 999), and the loop can stop earlier at
        ' the terminator check below.
        For i = 0 To 999
        ' An ItemCode of 0 marks the end of the used entries. Any entries after the first zero
        ' code are never shown, and an array whose first entry has code 0 leaves the grid
        ' untouched.
        If vchData.GridInfoConsumed(i).ItemCode = 0 Then Exit For
        ' The item name goes in first, because the picture path on the next lines is built from
        ' this cell's value.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(i).ItemName
        ' Only the first line (i = 0) sets the picture, and only on an enabled control. The path
        ' is the configured image folder, a backslash, the item name and ".jpg". For example,
        ' folder Img and item Bolt give Img\Bolt.jpg. Later lines never change the picture.
        If i = 0 And ItemImage.Enabled Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
        ' PictureBox1 gets the same path as ItemImage, under its own Enabled check, so either
        ' control, both or neither may be updated.
        If i = 0 And PictureBox1.Enabled Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(i).ItemAliasName
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(i).ItemAlias
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(i).AccPostName_name
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(i).ItemPriceCategory
        ' The group name is found in two lookups: first the item code is turned into its parent
        ' group code, then that code is turned into a name.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(i).ItemCode))
        ' TaxAmt is written again from the same field near the end of the loop, so both writes
        ' leave the same value.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(i).TaxAmt
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).TaxAmt_MultiCurr
        ' The currency code and rate are written again, unchanged, further down beside the other
        ' multi-currency amounts.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfoConsumed(i).CurrencyCode
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfoConsumed(i).CurrencyRate
        ' The same two lists of voucher type codes guard every quantity block in this loop. The
        ' first list is tested first, so codes 40, 41, 5 and 31, which appear in both lists,
        ' always take this first branch. A type in neither list writes none of these cells, and
        ' the row keeps whatever it held before.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then '18.03.2021
            ' The first branch multiplies each value by 1 before writing it, while the second
            ' passes it unchanged; for a numeric field both give the same number. FreeQty and
            ' FreeMU are filled here with the raw FreeMU value, and the later blocks replace them
            ' with formatted FreeQty and FreeMU values.
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(i).FreeMU * 1
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(i).FreeMU * 1
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then '18.03.2021
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(i).FreeMU
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(i).FreeMU
        End If
        ' Each conversion factor uses the decimal count of its own unit. ConFAU takes the
        ' alternate-unit decimals and ConFSU takes the sub-unit decimals.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(i).ListPriceAllUnit
        ' The raw rate written here stays only when the per-unit selection further down matches
        ' none of the three unit names. Otherwise it is replaced by a list price.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(i).RatePerUnit
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(i).BCN

        ' Para1 to Para5 are written again later from the same fields, so they end with these same
        ' values.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i).Para1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i).Para2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i).Para3
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i).Para4
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i).Para5
        ' FreeAU is formatted with QtyDecimal, not AltQtyDecimal. It is written again, the same
        ' way, in the free-quantity block further down.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then '18.03.2021
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)

        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then '18.03.2021
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
        End If
        ' This repeats the ConFSU write made above with the same arguments, so the cell's value
        ' does not change.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ' The raw conversion type number is stored here. When it is 0 to 3, the unit-pair label
        ' built further down replaces it; any other number stays as written here.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(i).ConFTypeSU

        ' FreeSU uses QtyDecimal like the other free quantities, even though the sub-unit quantity
        ' further down uses SubUnitDecimal.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then '18.03.2021
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then '18.03.2021
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
        End If

        ' This formatted main-unit list price is read back out of the cell when RatePerUnit is
        ' chosen further down.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' NetPriceAllUnit is written again later with the same arguments.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' Each unit's quantity gets its own decimal setting: main with QtyDecimal, alternate with
        ' AltQtyDecimal and sub with SubUnitDecimal.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then '18.03.2021
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then '18.03.2021
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        End If

        ' The unit-name cells must be filled before the next block, because the displayed quantity
        ' is chosen by comparing the row's unit name against these three names.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(i).GrdTag_UnitName
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(i).MainUnitName
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(i).AltUnitName
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(i).SubUnitName
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then '18.03.2021
            ' The ElseIf chain picks the quantity whose unit name equals the row's unit, testing
            ' main, then alternate, then sub. For example, with unit Box, main Pcs and alternate
            ' Box, Qty shows AltQty with the alternate-unit decimals. If the main and alternate
            ' names are equal, main wins. If the unit matches no name, Qty is left as it was.
            If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ' This is the last write to FreeQty. It replaces the raw FreeMU value stored in the
            ' first quantity block with the formatted FreeQty field.
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i).FreeUnitName
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then '18.03.2021
            ' This mirrors the first-branch selection without the multiplication by 1. The test
            ' order and the first-match rule are the same.
            If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i).FreeUnitName
        End If
        ' The conversion type is turned into a "unit/unit" label from the unit names just written.
        ' With alternate Box and main Pcs, type 0 gives "Box/Pcs" and type 1 gives "Pcs/Box". Any
        ' other type leaves the cell unchanged.
        If vchData.GridInfoConsumed(i).ConFTypeAU = 0 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
        If vchData.GridInfoConsumed(i).ConFTypeAU = 1 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
        ' Sub-unit types 0 to 3 pair the sub unit with either the alternate or the main unit, in
        ' one order or the other. With sub Pc and alternate Box, type 0 gives "Pc/Box". Other
        ' values keep the raw number written earlier.
        If vchData.GridInfoConsumed(i).ConFTypeSU = 0 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
        If vchData.GridInfoConsumed(i).ConFTypeSU = 1 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
        If vchData.GridInfoConsumed(i).ConFTypeSU = 2 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
        If vchData.GridInfoConsumed(i).ConFTypeSU = 3 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(i).ItemDisStrature
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(i).ItemMarkStrature
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(i).MatCentName

        ' IsArray is False when Info has not been given an array, so this block runs only when an
        ' array is present, and it reads only its first element. The three additional-field cells
        ' it fills are overwritten from vchData at the end of the loop.
        If IsArray(udtAddFieldMultiple_Details(i).Info) Then
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
        End If

        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then '18.03.2021
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeMU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then '18.03.2021
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
        End If

        '------------------------------------------------------------------------
        'rst add for AddField(Item)

        tmpUdtVchInfo(i).AddFld = vchData.GridInfoConsumed(i).AddFld
        ' Desc1 to Desc20 go into ItemDesc(0) to ItemDesc(19), one index lower than their names.
        ' The line above also copies AddFld. So tmpUdtVchInfo(i).ItemDesc must already hold at
        ' least twenty elements for every line that is shown.
        tmpUdtVchInfo(i).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(i).Desc1
        tmpUdtVchInfo(i).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(i).Desc2
        tmpUdtVchInfo(i).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(i).Desc3
        tmpUdtVchInfo(i).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(i).Desc4
        tmpUdtVchInfo(i).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(i).Desc5
        tmpUdtVchInfo(i).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(i).Desc6
        tmpUdtVchInfo(i).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(i).Desc7
        tmpUdtVchInfo(i).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(i).Desc8
        tmpUdtVchInfo(i).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(i).Desc9
        tmpUdtVchInfo(i).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(i).Desc10
        tmpUdtVchInfo(i).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(i).Desc11
        tmpUdtVchInfo(i).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(i).Desc12
        tmpUdtVchInfo(i).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(i).Desc13
        tmpUdtVchInfo(i).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(i).Desc14
        tmpUdtVchInfo(i).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(i).Desc15
        tmpUdtVchInfo(i).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(i).Desc16
        tmpUdtVchInfo(i).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(i).Desc17
        tmpUdtVchInfo(i).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(i).Desc18
        tmpUdtVchInfo(i).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(i).Desc19
        tmpUdtVchInfo(i).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(i).Desc20

        '----------------------
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i).Para1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i).Para2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i).Para3
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i).Para4
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i).Para5
        ' NetAmt uses the unqualified KPCurrencyFormat and the default-info CurrencyDecimalPlace.
        ' The tax percentages and amounts that follow always use two decimals.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ' The tax amounts below are written twice with identical arguments, so the second write
        ' leaves the same values.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTPer, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTPer, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTPer, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTAmt, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTAmt, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTAmt, 2)
        ' These two-decimal alternate and sub-unit list prices are read back from their cells when
        ' RatePerUnit is chosen further down.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceAU, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceSU, 2)
        ' The five discount rates share ItemDiscountPriceDecimal, and they are written before
        ' discountDecimalsetting runs for this row.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

        ' The call takes the current row index and runs after the five discount rates are in their
        ' cells.
        discountDecimalsetting(i)

        ' The five markups are written here and again, identically, after the discount amounts, so
        ' their final values are the same.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        '-------150717
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt1, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt2, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt3, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt4, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt5, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        ' Markup and discount amounts use a fixed two decimals rather than the configured discount
        ' decimals.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt1, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt2, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt3, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt4, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt5, 2)
        ' These formatted totals are replaced later by the raw TotalDiscount and TotalMarkup
        ' values, so the grid ends up showing the unformatted numbers.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).TotalDiscount, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).TotalMarkup, 2)

        '-------
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTAmt, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTAmt, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTAmt, 2)

        '=================================================================
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).ItemMRP, 2) '29-11-2019
        ' This is the same NetPriceAllUnit write as earlier and leaves the same value.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' The per-unit selection name must be stored first, because the next three lines compare
        ' this cell against the unit names.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(i).PerUnitSelectionName
        ' The three checks are separate If statements, not an ElseIf chain, so when several unit
        ' names equal the selection the last match wins: sub over alternate over main. This is the
        ' opposite order to the quantity selection above. The chosen list price is read back from
        ' its formatted cell and passed to KPCurrencyFormat again with 2 as its decimal argument.
        If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
        If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, 2)
        If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, 2)
        ' The net prices for each unit use ItemPriceDecimal, unlike the two-decimal list prices
        ' for the alternate and sub units.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' These raw values are the final ones for TotalDis and TotalMrk. They replace the
        ' two-decimal versions written a few lines above.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(i).TotalDiscount
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(i).AfterDiscount
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(i).TotalMarkup
        ' AmtBeforeTax is formatted to two decimals. TaxAmt on the next line is written again
        ' unformatted, matching its first write.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).AmtBeforeTax, 2)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(i).TaxAmt
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(i).HSNCode
        '-----------------------------------------------------------------
        '-----------------------------
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(i).Saleman1
        ' Salesman names, modes, rates, amounts and applied flags are copied as stored, with no
        ' formatting.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(i).Saleman2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(i).Saleman3
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(i).SalemanMode1 '20.12.2018
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(i).SalemanMode2 '20.12.2018
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(i).SalemanMode3 '20.12.2018
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(i).SalemanPer1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(i).SalemanPer2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(i).SalemanPer3
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(i).SalemanAmt1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(i).SalemanAmt2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(i).SalemanAmt3
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied3
        ' TaxPer is always reset to 0 for every row, whatever the line's tax data holds.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxPer).Value = 0
        ' Tax type codes 0 to 4 are turned into display labels. Any other code writes nothing, so
        ' the cell keeps its earlier content.
        If vchData.GridInfoConsumed(i).TaxType = 0 Then
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Exempt"
        ElseIf vchData.GridInfoConsumed(i).TaxType = 1 Then
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Zero Rated"
        ElseIf vchData.GridInfoConsumed(i).TaxType = 2 Then
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Nil Rated"
        ElseIf vchData.GridInfoConsumed(i).TaxType = 3 Then
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Non GST"
        ElseIf vchData.GridInfoConsumed(i).TaxType = 4 Then
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Taxable"
        End If
        ' Multi-currency amounts are copied without formatting. The code and rate are written
        ' again here with the same values as before.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = vchData.GridInfoConsumed(i).AmtBeforTax_MultiCurr
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).IGSTAmt_MultiCurr
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).CessIGSTAmt_MultiCurr
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).ACessIGSTAmt_MultiCurr
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).CGSTAmt_MultiCurr
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).SGSTAmt_MultiCurr
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).TaxAmt_MultiCurr
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).NetAmt_MultiCurr
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfoConsumed(i).CurrencyCode
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfoConsumed(i).CurrencyRate

        ' The discount and markup posting account names are copied per slot, in the same
        ' one-to-five order as the rates and amounts.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(i).DiscountAccount1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(i).DiscountAccount2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(i).DiscountAccount3
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(i).DiscountAccount4
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(i).DiscountAccount5
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(i).MarkupAccount1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(i).MarkupAccount2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(i).MarkupAccount3
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(i).MarkupAccount4
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(i).MarkupAccount5

        ' DiscountAmt and MarkupAmt are separate columns from the DisAmt and MarkAmt cells above,
        ' and they are filled from separate fields, unformatted.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(i).DiscountAmount1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(i).DiscountAmount2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(i).DiscountAmount3
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(i).DiscountAmount4
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(i).DiscountAmount5
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(i).MarkupAmount1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(i).MarkupAmount2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(i).MarkupAmount3
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(i).MarkupAmount4
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(i).MarkupAmount5
        ' The original tax category and tax posting account for IGST, CGST and SGST are copied
        ' unchanged.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_IGST
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_CGST
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_SGST
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(i).AccPostTax_IGST
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(i).AccPostTax_CGST
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(i).AccPostTax_SGST
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(i).ItemAfterBSundryAdjustment '14.01.2019
        ' The stored price-list index is written here first. The block below may overwrite it with
        ' a reset or validated index, and also fills in the list's name.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i).ItemMultiPriceLst

        '20.3.2018
        If txtFindIDPostion.ListBox1.Items.Count > 0 Then
            ' Runs only when the price-list box has entries. A list with a single entry, or a
            ' stored index of -10, forces the index to 0 in vchData itself, so the array is
            ' changed as well as the grid. For example, Count 1 with a stored 5 becomes 0.
            If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfoConsumed(i).ItemMultiPriceLst = -10 Then '19-02-2020
                vchData.GridInfoConsumed(i).ItemMultiPriceLst = 0
            End If
            ' The index is used only when it is below the entry count. With 3 entries and index 2,
            ' the third entry is selected. With index 4, nothing below runs, and the name cell
            ' keeps its old content.
            If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(i).ItemMultiPriceLst Then
                ' Setting SelectedIndex changes the shared ListBox for each line, so after the
                ' loop it holds the selection of the last line that reached this point.
                txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(i).ItemMultiPriceLst
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i).ItemMultiPriceLst
                ' The name is taken from the ListBox text after selection, so it is the text of
                ' the entry just selected.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
            End If
        End If
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(i).GrdTag_RefGrpName
        ' Val reads only the leading numeric part of the text, so "30 days" gives 30 and text with
        ' no leading number gives 0.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(i).GrdTag_RefGrpCreditDays)
        ' Unlike Val on the line above, CDbl raises an error when NotionalAmt or NotionalPer holds
        ' text that is not a number, and that error ends the loop for the remaining lines.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(i).NotionalAmt) '29-10-2019
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(i).NotionalPer)
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(i).ItemSerialNo
        ' These last writes set the three additional-field cells from vchData, replacing anything
        ' the udtAddFieldMultiple_Details block stored earlier.
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = vchData.GridInfoConsumed(i).AddFld1
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = vchData.GridInfoConsumed(i).AddFld2
        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = vchData.GridInfoConsumed(i).AddFld3
        Next
    End Sub

End Class
