Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "SetRowwiseGrid"
    Private Sub cvset_RowWise(ByRef GridRowIndex As Integer)
        ' The row index is copied into k and only read; although it is passed ByRef, the caller's
        ' variable is never changed here.
        Dim k = GridRowIndex
        ' A line with item code 0 counts as empty: the method returns before touching any cell, so
        ' such a grid row keeps whatever it held before.
        If vchData.GridInfo(k).ItemCode = 0 Then Exit Sub
        ' The item name is written first because the two image paths below read it back from this
        ' cell rather than from vchData.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value = vchData.GridInfo(k).ItemName
        ' Only the first row drives the preview images. The path is the configured image folder, a
        ' backslash, the item name and .jpg, so folder F and item Bolt give F\Bolt.jpg. Each box
        ' is updated only while it is enabled.
        If k = 0 And ItemImage.Enabled = True Then
            ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder + "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
        End If
        ' Same path as above, for the second picture box, under its own Enabled flag.
        If k = 0 And PictureBox1.Enabled = True Then
            PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder + "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
        End If

        ' Both the master alias name and the line's own alias are copied as stored, with no
        ' lookup.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(k).ItemAliasName
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Alias).Value = vchData.GridInfo(k).ItemAlias

        KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(k).AccPostName_name
        KpGridW1.Grid.Rows(k).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(k).ItemPriceCategory
        ' The group shown is not stored on the line: the item code is mapped to its parent group
        ' code and that code to a name, both through C_MS, each time the row is filled.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(k).ItemCode))

        ' Tax amount, currency code and rate are written here and then written again with the same
        ' values near the end of the method.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(k).TaxAmt
        KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfo(k).TaxAmt_MultiCurr
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfo(k).CurrencyCode
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfo(k).CurrencyRate

        ' Voucher types 9, 11, 12, 40, 41, 5, 31, 26 and 10 take this branch. Types 40, 41, 5 and
        ' 31 also appear in the ElseIf list but stop here, because the first matching branch wins.
        ' Both branches store the same raw free quantity, and the formatted writes further down
        ' replace it in both FreeQty and FreeMU.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 _
        Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
         Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(k).FreeMU * 1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(k).FreeMU * 1
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 _
            Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
            Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(k).FreeMU
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(k).FreeMU
        End If
        ' Conversion factors and the all-unit list price use separate decimal settings for
        ' alternate unit, sub unit and item price, so changing one setting affects only its own
        ' columns.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' Batch code and the five free parameters are copied as stored; the parameters are written
        ' again later with the same values.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BCN).Value = vchData.GridInfo(k).BCN
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5

        ' Free quantity in the alternate unit is formatted with QtyDecimal. The same cell is
        ' rewritten further down from the same field with the same decimals, and voucher types
        ' outside both lists leave it untouched.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 _
            Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
             Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 _
            Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
        End If

        KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ' ConFTypeSU is first stored as its raw number. The label block further down replaces it
        ' with a unit pair for codes 0 to 3, so any other code stays visible as the bare number.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(k).ConFTypeSU

        ' Free quantity in the sub unit follows the same voucher-type split as the free alternate
        ' quantity above, and it is also rewritten later.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
             Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
            Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
        End If

        ' List price per main unit and net price for all units use ItemPriceDecimal;
        ' NetPriceAllUnit is written again after the markups.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' Quantities in the three units are kept separately, each with its own decimal setting:
        ' QtyDecimal for main, AltQtyDecimal for alternate and SubUnitDecimal for sub. The same
        ' stock can therefore show with different precision in different columns.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
         Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
            Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
            Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        End If

        ' Unit names must be in their cells before the Qty choice and the conversion labels below,
        ' because both of those read these cells rather than vchData.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = vchData.GridInfo(k).GrdTag_UnitName
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(k).MainUnitName
        KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(k).AltUnitName
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(k).SubUnitName
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 _
            Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
             Or InventryVchtype = 26 Or InventryVchtype = 10 Then

            ' The entered-quantity column shows the quantity of whichever unit name equals the
            ' selected unit, checking main, then alternate, then sub. With unit Box, main Pcs and
            ' alternate Box, AltQty is shown with AltQtyDecimal. If main and alternate share a
            ' name, main wins; if no name matches, Qty keeps its previous value.
            If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ' FreeQty is formatted here with QtyDecimal whatever the free unit is, replacing the
            ' raw value written near the top.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName
        End If

        ' The conversion label joins two unit names with a slash, in an order set by the
        ' conversion type. For alternate Box and main Pcs, ConFTypeAU 0 gives Box/Pcs and 1 gives
        ' Pcs/Box; any other value leaves the cell unchanged.
        If vchData.GridInfo(k).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
        If vchData.GridInfo(k).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value
        ' The sub unit has four orders: 0 is sub/alternate, 1 is alternate/sub, 2 is sub/main and
        ' 3 is main/sub. With sub Pc, alternate Box and main Crate, code 2 gives Pc/Crate.
        If vchData.GridInfo(k).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value
        If vchData.GridInfo(k).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value
        If vchData.GridInfo(k).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
        If vchData.GridInfo(k).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value

        ' Discount and markup structures and the material centre name are copied as stored.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(k).ItemDisStrature
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(k).ItemMarkStrature
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MC).Value = vchData.GridInfo(k).MatCentName

        ' IsArray is False when Info was never allocated, so lines without extra-field entries
        ' skip this block, and only the first entry is read. The same three cells are overwritten
        ' from vchData near the end, and that later write is what the row shows.
        If IsArray(udtAddFieldMultiple_Details(k).Info) Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber3
        End If

        ' Free quantities in all three units get their final formatted values here, each with
        ' QtyDecimal, not the per-unit decimal settings used for the main quantities.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
         Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
        End If


        ' Descriptions go to tmpUdtVchInfo rather than to the grid, with field DescN stored at
        ' ItemDesc(N-1). ItemDesc must already hold at least twenty entries for row k, or these
        ' assignments fail.
        tmpUdtVchInfo(k).AddFld = vchData.GridInfo(k).AddFld
        tmpUdtVchInfo(k).ItemDesc(0).DesciptionValue = vchData.GridInfo(k).Desc1
        tmpUdtVchInfo(k).ItemDesc(1).DesciptionValue = vchData.GridInfo(k).Desc2
        tmpUdtVchInfo(k).ItemDesc(2).DesciptionValue = vchData.GridInfo(k).Desc3
        tmpUdtVchInfo(k).ItemDesc(3).DesciptionValue = vchData.GridInfo(k).Desc4
        tmpUdtVchInfo(k).ItemDesc(4).DesciptionValue = vchData.GridInfo(k).Desc5
        tmpUdtVchInfo(k).ItemDesc(5).DesciptionValue = vchData.GridInfo(k).Desc6
        tmpUdtVchInfo(k).ItemDesc(6).DesciptionValue = vchData.GridInfo(k).Desc7
        tmpUdtVchInfo(k).ItemDesc(7).DesciptionValue = vchData.GridInfo(k).Desc8
        tmpUdtVchInfo(k).ItemDesc(8).DesciptionValue = vchData.GridInfo(k).Desc9
        tmpUdtVchInfo(k).ItemDesc(9).DesciptionValue = vchData.GridInfo(k).Desc10
        tmpUdtVchInfo(k).ItemDesc(10).DesciptionValue = vchData.GridInfo(k).Desc11
        tmpUdtVchInfo(k).ItemDesc(11).DesciptionValue = vchData.GridInfo(k).Desc12
        tmpUdtVchInfo(k).ItemDesc(12).DesciptionValue = vchData.GridInfo(k).Desc13
        tmpUdtVchInfo(k).ItemDesc(13).DesciptionValue = vchData.GridInfo(k).Desc14
        tmpUdtVchInfo(k).ItemDesc(14).DesciptionValue = vchData.GridInfo(k).Desc15
        tmpUdtVchInfo(k).ItemDesc(15).DesciptionValue = vchData.GridInfo(k).Desc16
        tmpUdtVchInfo(k).ItemDesc(16).DesciptionValue = vchData.GridInfo(k).Desc17
        tmpUdtVchInfo(k).ItemDesc(17).DesciptionValue = vchData.GridInfo(k).Desc18
        tmpUdtVchInfo(k).ItemDesc(18).DesciptionValue = vchData.GridInfo(k).Desc19
        tmpUdtVchInfo(k).ItemDesc(19).DesciptionValue = vchData.GridInfo(k).Desc20

        ' The five parameters are rewritten here with the same values as before.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5
        ' Net amount uses the general currency decimal setting, while the GST percentages and
        ' amounts below are fixed at two decimals.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTPer, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTPer, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTPer, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceAU, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceSU, 2)
        ' Discount percentages use ItemDiscountPriceDecimal. discountDecimalsetting is called with
        ' the same row index once all five are in their cells and before any markup is written.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        discountDecimalsetting(k)
        ' Markups share the discount decimal setting. They are written twice with identical
        ' values, and the second write is the one that stays.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        ' Discount and markup amounts and their totals are formatted at two decimals regardless of
        ' configuration.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt1, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt2, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt3, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt4, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt5, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt1, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt2, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt3, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt4, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt5, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalDiscount, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalMarkup, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)

        ' MRP is shown at two decimals; the all-unit net price is rewritten with the same value
        ' and format as before.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(k).ItemMRP, 2)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' The per-unit selection name and the net prices per main, alternate and sub unit all use
        ' ItemPriceDecimal.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(k).PerUnitSelectionName
        KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' The discount and markup totals are stored again here without formatting, so these cells
        ' end up holding the raw numbers rather than the two-decimal text written above.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(k).TotalDiscount
        KpGridW1.Grid.Rows(k).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(vchData.GridInfo(k).AfterDiscount, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(k).TotalMarkup
        ' Amount before tax is fixed at two decimals, unlike the after-discount price, which uses
        ' ItemPriceDecimal.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(k).AmtBeforeTax, 2)

        ' Cess and additional cess percentages and amounts, the tax amount, the HSN code and the
        ' salesman fields are copied unformatted.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CessIGSTPer).Value = vchData.GridInfo(k).CessIGSTPer
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CessIGSTAmt).Value = vchData.GridInfo(k).CessIGSTAmt

        KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessIGSTPer).Value = vchData.GridInfo(k).ACessIGSTPer
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessIGSTAmt).Value = vchData.GridInfo(k).ACessIGSTAmt

        KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(k).TaxAmt
        KpGridW1.Grid.Rows(k).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(k).HSNCode
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(k).Saleman1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(k).Saleman2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(k).Saleman3

        ' Each of the three salesman slots keeps name, mode, percentage, amount and applied flag
        ' in parallel cells that share the same suffix number.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(k).SalemanMode1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(k).SalemanMode2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(k).SalemanMode3

        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(k).SalemanPer1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(k).SalemanPer2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(k).SalemanPer3

        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(k).SalemanAmt1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(k).SalemanAmt2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(k).SalemanAmt3

        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(k).SpcSalemanApplied1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(k).SpcSalemanApplied2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(k).SpcSalemanApplied3
        ' The tax percentage cell is always reset to 0 for this row; nothing later in this method
        ' sets it to anything else.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxPer).Value = 0

        ' Tax type codes 0 to 4 map to the labels Exempt, Zero Rated, Nil Rated, Non GST and
        ' Taxable; any other code leaves the previous label in the cell.
        If vchData.GridInfo(k).TaxType = 0 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Exempt"
        ElseIf vchData.GridInfo(k).TaxType = 1 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Zero Rated"
        ElseIf vchData.GridInfo(k).TaxType = 2 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Nil Rated"
        ElseIf vchData.GridInfo(k).TaxType = 3 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Non GST"
        ElseIf vchData.GridInfo(k).TaxType = 4 Then
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Taxable"
        End If

        ' Foreign-currency amounts, the currency code and its rate are copied unformatted; code
        ' and rate repeat the values written near the top.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = vchData.GridInfo(k).AmtBeforTax_MultiCurr
        KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt_MultiCurr).Value = vchData.GridInfo(k).IGSTAmt_MultiCurr
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = vchData.GridInfo(k).CessIGSTAmt_MultiCurr
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = vchData.GridInfo(k).ACessIGSTAmt_MultiCurr
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt_MultiCurr).Value = vchData.GridInfo(k).CGSTAmt_MultiCurr
        KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt_MultiCurr).Value = vchData.GridInfo(k).SGSTAmt_MultiCurr
        KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfo(k).TaxAmt_MultiCurr
        KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt_MultiCurr).Value = vchData.GridInfo(k).NetAmt_MultiCurr
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfo(k).CurrencyCode
        KpGridW1.Grid.Rows(k).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfo(k).CurrencyRate

        ' Discount and markup account names and amounts for all five slots are copied as stored.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(k).DiscountAccount1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(k).DiscountAccount2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(k).DiscountAccount3
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(k).DiscountAccount4
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(k).DiscountAccount5
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(k).MarkupAccount1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(k).MarkupAccount2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(k).MarkupAccount3
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(k).MarkupAccount4
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(k).MarkupAccount5

        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(k).DiscountAmount1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(k).DiscountAmount2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(k).DiscountAmount3
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(k).DiscountAmount4
        KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(k).DiscountAmount5
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(k).MarkupAmount1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(k).MarkupAmount2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(k).MarkupAmount3
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(k).MarkupAmount4
        KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(k).MarkupAmount5

        ' Original tax categories and posting accounts for IGST, CGST and SGST, then the cess and
        ' additional cess posting accounts, are copied as stored.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_IGST
        KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_CGST
        KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_SGST
        KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(k).AccPostTax_IGST
        KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(k).AccPostTax_CGST
        KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(k).AccPostTax_SGST

        KpGridW1.Grid.Rows(k).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameCess
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameACess

        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(k).ItemAfterBSundryAdjustment
        ' The stored price-list index reaches the cell before -10 is reset, so a line marked -10
        ' shows -10 here unless the block below rewrites the cell. With -10 and a list of two
        ' entries, the data becomes 0, the cell is rewritten to 0 and the first entry is selected.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst
        ' This changes the voucher data itself, not just the display: -10 becomes index 0.
        If vchData.GridInfo(k).ItemMultiPriceLst = -10 Then vchData.GridInfo(k).ItemMultiPriceLst = 0
        ' When the price-list box has entries, a single-entry list forces index 0. If the index is
        ' below the entry count, that entry is selected in the shared list box and its text
        ' becomes the price-list name. With three entries, index 2 selects the third entry; index
        ' 5 selects nothing and leaves the name cell as it was.
        If txtFindIDPostion.ListBox1.Items.Count > 0 Then
            If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(k).ItemMultiPriceLst = -10 Then vchData.GridInfo(k).ItemMultiPriceLst = 0
            If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(k).ItemMultiPriceLst And vchData.GridInfo(k).ItemMultiPriceLst <> -10 Then
                txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(k).ItemMultiPriceLst
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
            End If
        End If
        ' The reference group name is copied. Credit days go through Val, which reads the leading
        ' number of its text and gives 0 when there is none, so 30 net becomes 30.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(k).GrdTag_RefGrpName
        KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(k).GrdTag_RefGrpCreditDays)

        ' CDbl converts the notional amount and percentage to Double. A value it cannot convert
        ' raises an exception instead of becoming 0 as Val would.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(k).NotionalAmt)
        KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(k).NotionalPer)

        ' The serial number and the three extra fields come from vchData, replacing any values set
        ' from udtAddFieldMultiple_Details earlier.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(k).ItemSerialNo
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld1).Value = vchData.GridInfo(k).AddFld1
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld2).Value = vchData.GridInfo(k).AddFld2
        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld3).Value = vchData.GridInfo(k).AddFld3

        'Bill Qty 
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BillMainQty).Value = vchData.GridInfo(k).BillMainQty
        ' Bill quantities are copied unformatted, unlike the entered quantities formatted above
        ' with per-unit decimals.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BillAltQty).Value = vchData.GridInfo(k).BillAltQty
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BillSubQty).Value = vchData.GridInfo(k).BillSubQty

        'Bill Free Qty
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BillFreeMU).Value = vchData.GridInfo(k).BillFreeMU
        ' Free bill quantities in the alternate and sub units are likewise copied without
        ' formatting.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BillFreeAU).Value = vchData.GridInfo(k).BillFreeAU
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BillFreeSU).Value = vchData.GridInfo(k).BillFreeSU

        'Bill Qty+Fee Qty
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BillMainPlusFree).Value = vchData.GridInfo(k).BillMainPlusFree
        ' Bill-plus-free totals are taken as stored; they are not recomputed here from the bill
        ' and free cells just written.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BillAltPlusFree).Value = vchData.GridInfo(k).BillAltPlusFree
        KpGridW1.Grid.Rows(k).Cells(GrdTag_BillSubPlusFree).Value = vchData.GridInfo(k).BillSubPlusFree

        'QC Qty+Fee Qty
        KpGridW1.Grid.Rows(k).Cells(GrdTag_QC_MainQty).Value = vchData.GridInfo(k).QCMainQty
        ' QC quantities in the alternate and sub units are the last cells filled, and nothing in
        ' this method reads them back.
        KpGridW1.Grid.Rows(k).Cells(GrdTag_QC_AltQty).Value = vchData.GridInfo(k).QCAltQty
        KpGridW1.Grid.Rows(k).Cells(GrdTag_QC_SubQty).Value = vchData.GridInfo(k).QCSubQty

    End Sub

#End Region


End Class
