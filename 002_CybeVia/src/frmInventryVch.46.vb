' Copies a loaded voucher's item lines from vchData.GridInfo into the rows of KpGridW1.Grid, one
' grid row per item index, and copies each item's additional field and twenty descriptions into
' tmpUdtVchInfo. cvset walks the items from index 0 and stops at the first entry whose ItemCode is
' 0. For each row it formats quantities and prices with the configured decimal counts. It chooses
' which unit's quantity and net price to show by comparing the row's Unit cell with its main,
' alternate and sub unit cells, and turns numeric codes into text. It also selects the row's price
' list entry in txtFindIDPostion.ListBox1. Many cells are written more than once, so the last
' write in the loop body decides what the user sees. Only the row holding the grid's current cell
' may trigger InsertParameterSaleGrid.
Imports System
Imports System.Windows.Forms
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills grid row i from vchData.GridInfo(i) for every stored item in order. Grid rows and
    ''' GridInfo entries must exist for each index the loop reaches. Cells with no matching branch
    ''' keep whatever value the row already held.
    ''' </summary>
    Private Sub cvset()
        Dim i As Integer
        ' The fixed bound caps the fill at 1000 rows, indices 0 to 999, even if no zero ItemCode
        ' is found first.
        For i = 0 To 999
            ' An ItemCode of 0 marks the end of the stored items, so nothing past the first empty
            ' entry is copied. If entry 0 is empty, the grid is left untouched.
            If vchData.GridInfo(i).ItemCode = 0 Then Exit For
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i).ItemName
            ' Only the first item drives the preview image. The path is ImgItmFolder, a backslash,
            ' the item name just written to the row, and ".jpg". With folder Img and item name Pen
            ' the path is Img\Pen.jpg. Each picture box is set only while it is enabled.
            If i = 0 And ItemImage.Enabled Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            ' Same path as the other preview, applied to PictureBox1 under its own Enabled check,
            ' so either box can be updated without the other.
            If i = 0 And PictureBox1.Enabled Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i).ItemAliasName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfo(i).ItemAlias
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i).AccPostName_name
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i).ItemPriceCategory
            ' The group name is found in two steps: item code to parent group code, then that code
            ' to a name, both through GlobalConstant.C_MS.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode))
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i).TaxAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfo(i).TaxAmt_MultiCurr
            ' Currency code and rate are written again with the multi-currency amounts further
            ' down, with the same values.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfo(i).CurrencyCode
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfo(i).CurrencyRate

            ' Types 40, 41, 5 and 31 appear in both lists, but the first list is tested first, so
            ' they always take this branch. A type in neither list leaves these cells untouched.
            ' Multiplying by 1 leaves the number as it is.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' FreeQty and FreeMU both get the raw FreeMU value here. Later in this loop
                ' FreeQty is replaced by the formatted FreeQty and FreeMU by the formatted FreeMU.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU * 1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU * 1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU
            End If
            ' Conversion factors use their own precision: the alternate factor uses AltQtyDecimal
            ' and the sub factor uses SubUnitDecimal. The sub factor is written again, with the
            ' same format, a few lines below.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)


            ' The remaining plain copies in this block pass values through without formatting.
            ' Para1 to Para5 are rewritten with identical values later in the loop.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i).ListPriceAllUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfo(i).BCN
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5
            ' Free quantity in the alternate unit, formatted with QtyDecimal rather than
            ' AltQtyDecimal. It is rewritten with the same value in the free-quantity block near
            ' the descriptions.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' The raw ConFTypeSU code is stored first. When the code is 0 to 3, the unit-ratio
            ' text built later in the loop replaces it.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i).ConFTypeSU
            ' Free quantity in the sub unit follows the same two type lists and again uses
            ' QtyDecimal.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' The main-unit list price is formatted with ItemPriceDecimal. The rate-per-unit step
            ' reads this cell back when the per-unit selection is the main unit.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' This check runs before the Unit and MainUnit cells are refreshed from vchData below,
            ' so it compares whatever the row held beforehand. The unit-based net price choice
            ' made later in the loop replaces the value written here.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Main, alternate and sub quantities each use their own decimal setting: QtyDecimal,
            ' AltQtyDecimal and SubUnitDecimal.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ' The unit names must be in the cells before the Qty choice below, because that choice
            ' compares these cells with one another.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfo(i).GrdTag_UnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName

            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName
            ' The displayed Qty is the stored quantity for whichever unit the row's Unit cell
            ' names. Example: Unit Box, MainUnit Pcs and AltUnit Box give AltQty with
            ' AltQtyDecimal. If Unit matches none of the three, Qty keeps its earlier value.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                ' FreeQty now gets the formatted FreeQty value, replacing the raw FreeMU written
                ' at the top of the loop.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                ' Same unit-based choice of Qty as the other branch, for the second group of
                ' voucher types.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName
            End If

            ' A code of 0 renders the conversion as alternate over main unit, for example Box/Pcs.
            ' A code of 1 gives the reverse, Pcs/Box. Any other code leaves the cell as it was.
            If vchData.GridInfo(i).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value


            ' Codes 0 to 3 pick one of four unit pairs: sub/alt, alt/sub, sub/main and main/sub.
            ' Example: code 2 with sub unit Strip and main unit Pcs gives Strip/Pcs. Other codes
            ' keep the raw number written earlier.
            If vchData.GridInfo(i).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value

            ' Discount and markup structure names and the material centre name are copied as text.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(i).ItemDisStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(i).ItemMarkStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfo(i).MatCentName
            ' The additional numbers are read only when Info holds an array, and only from its
            ' first element. The AddFld1 to AddFld3 values from vchData overwrite these three
            ' cells near the end of the loop.
            If IsArray(MasterStuctures.udtAddFieldMultiple_Details(i).Info) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = MasterStuctures.udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = MasterStuctures.udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = MasterStuctures.udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
            End If
            ' This is the last write to FreeMU, FreeAU and FreeSU in the loop, so these formatted
            ' values are what remain.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeMU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' tmpUdtVchInfo(i) is filled in parallel with grid row i, so the two share the same
            ' index. ItemDesc must have at least 20 entries. Each Desc number is one more than its
            ' ItemDesc index, so Desc1 goes to ItemDesc(0) and Desc20 goes to ItemDesc(19).
            tmpUdtVchInfo(i).AddFld = vchData.GridInfo(i).AddFld
            tmpUdtVchInfo(i).ItemDesc(0).DesciptionValue = vchData.GridInfo(i).Desc1
            tmpUdtVchInfo(i).ItemDesc(1).DesciptionValue = vchData.GridInfo(i).Desc2
            tmpUdtVchInfo(i).ItemDesc(2).DesciptionValue = vchData.GridInfo(i).Desc3
            tmpUdtVchInfo(i).ItemDesc(3).DesciptionValue = vchData.GridInfo(i).Desc4
            tmpUdtVchInfo(i).ItemDesc(4).DesciptionValue = vchData.GridInfo(i).Desc5
            tmpUdtVchInfo(i).ItemDesc(5).DesciptionValue = vchData.GridInfo(i).Desc6
            tmpUdtVchInfo(i).ItemDesc(6).DesciptionValue = vchData.GridInfo(i).Desc7
            tmpUdtVchInfo(i).ItemDesc(7).DesciptionValue = vchData.GridInfo(i).Desc8
            tmpUdtVchInfo(i).ItemDesc(8).DesciptionValue = vchData.GridInfo(i).Desc9
            tmpUdtVchInfo(i).ItemDesc(9).DesciptionValue = vchData.GridInfo(i).Desc10
            tmpUdtVchInfo(i).ItemDesc(10).DesciptionValue = vchData.GridInfo(i).Desc11
            tmpUdtVchInfo(i).ItemDesc(11).DesciptionValue = vchData.GridInfo(i).Desc12
            tmpUdtVchInfo(i).ItemDesc(12).DesciptionValue = vchData.GridInfo(i).Desc13
            tmpUdtVchInfo(i).ItemDesc(13).DesciptionValue = vchData.GridInfo(i).Desc14
            tmpUdtVchInfo(i).ItemDesc(14).DesciptionValue = vchData.GridInfo(i).Desc15
            tmpUdtVchInfo(i).ItemDesc(15).DesciptionValue = vchData.GridInfo(i).Desc16
            tmpUdtVchInfo(i).ItemDesc(16).DesciptionValue = vchData.GridInfo(i).Desc17
            tmpUdtVchInfo(i).ItemDesc(17).DesciptionValue = vchData.GridInfo(i).Desc18
            tmpUdtVchInfo(i).ItemDesc(18).DesciptionValue = vchData.GridInfo(i).Desc19
            tmpUdtVchInfo(i).ItemDesc(19).DesciptionValue = vchData.GridInfo(i).Desc20

            ' These repeat the parameter values already written earlier in the loop.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5

            ' The net amount uses the general CurrencyDecimalPlace. The GST percentages and
            ' amounts that follow use a fixed 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).IGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).CGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).SGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)
            ' The alternate and sub list prices are fixed at 2 decimals here. The rate-per-unit
            ' step later reads these already formatted cells.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).ListPriceAU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).ListPriceSU, 2)

            ' The five discount rates use ItemDiscountPriceDecimal. The discount amounts further
            ' down use 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Runs for this row after Discount1 to Discount5 hold their formatted values and
            ' before any markup cell is filled.
            discountDecimalsetting(i)

            ' The markup rates are written here and again, with identical values, after the
            ' discount amounts.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount amounts for slots 1 to 5, each fixed at 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt5, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt5, 2)

            ' These formatted totals are replaced by the raw TotalDiscount and TotalMarkup values
            ' further down, so the cells end up unformatted.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).TotalDiscount, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).TotalMarkup, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)
            ' The MRP is formatted with 2 decimals regardless of the item price setting.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).ItemMRP, 2)

            ' NetPriceAllUnit is the fallback. The unit-based choice just below replaces it
            ' whenever the Unit cell matches the main, alternate or sub unit.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' RatePerUnit is built from the list price cell of the unit named by PerUnitSelection,
            ' re-formatted with ItemPriceDecimal. The main-unit source was formatted with
            ' ItemPriceDecimal. The alternate and sub sources were formatted with 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i).PerUnitSelectionName
            ' If none of the three unit cells matches, RatePerUnit is left unchanged.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If


            ' Final net price for the entered unit. Example: Unit equals SubUnit, so NetPriceSU is
            ' shown with ItemPriceDecimal. The three per-unit net prices are then always written
            ' to their own cells.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


            ' Raw values here replace the formatted total discount and total markup written above.
            ' The amount before tax is formatted with 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(i).TotalDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(i).AfterDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(i).TotalMarkup
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).AmtBeforeTax, 2)
            ' Cess and additional cess percentages and amounts are copied without formatting.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessIGSTPer).Value = vchData.GridInfo(i).CessIGSTPer
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessIGSTAmt).Value = vchData.GridInfo(i).CessIGSTAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessIGSTPer).Value = vchData.GridInfo(i).ACessIGSTPer
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessIGSTAmt).Value = vchData.GridInfo(i).ACessIGSTAmt
            ' The tax amount is written again with the same value as at the top of the loop.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i).TaxAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(i).HSNCode
            ' Up to three salesmen per row, each with name, mode, percentage, amount and applied
            ' flag, copied slot by slot.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(i).Saleman1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(i).Saleman2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(i).Saleman3

            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(i).SalemanMode1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(i).SalemanMode2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(i).SalemanMode3

            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(i).SalemanPer1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(i).SalemanPer2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(i).SalemanPer3

            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(i).SalemanAmt1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(i).SalemanAmt2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(i).SalemanAmt3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(i).SpcSalemanApplied1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(i).SpcSalemanApplied2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(i).SpcSalemanApplied3
            ' TaxPer is reset to 0 for every row. vchData is not used for this cell.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxPer).Value = 0
            ' Tax type codes 0 to 4 map to Exempt, Zero Rated, Nil Rated, Non GST and Taxable. Any
            ' other code leaves the cell's previous text in place.
            If vchData.GridInfo(i).TaxType = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf vchData.GridInfo(i).TaxType = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf vchData.GridInfo(i).TaxType = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf vchData.GridInfo(i).TaxType = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf vchData.GridInfo(i).TaxType = 4 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Taxable"
            End If


            ' Multi-currency amounts are copied raw. The currency code and rate repeat the values
            ' set at the start of the row.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = vchData.GridInfo(i).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt_MultiCurr).Value = vchData.GridInfo(i).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = vchData.GridInfo(i).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = vchData.GridInfo(i).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt_MultiCurr).Value = vchData.GridInfo(i).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt_MultiCurr).Value = vchData.GridInfo(i).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfo(i).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt_MultiCurr).Value = vchData.GridInfo(i).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfo(i).CurrencyCode
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfo(i).CurrencyRate


            ' Account names for discount slots 1 to 5 and markup slots 1 to 5. They pair with the
            ' amount cells that follow, slot by slot.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(i).DiscountAccount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(i).DiscountAccount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(i).DiscountAccount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(i).DiscountAccount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(i).DiscountAccount5

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(i).MarkupAccount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(i).MarkupAccount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(i).MarkupAccount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(i).MarkupAccount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(i).MarkupAccount5

            ' Discount and markup amounts per slot are copied without formatting, unlike the
            ' DisAmt and MarkAmt cells above.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(i).DiscountAmount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(i).DiscountAmount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(i).DiscountAmount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(i).DiscountAmount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(i).DiscountAmount5

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(i).MarkupAmount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(i).MarkupAmount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(i).MarkupAmount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(i).MarkupAmount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(i).MarkupAmount5


            ' The original IGST, CGST and SGST tax categories are kept alongside the posting
            ' accounts for each tax, cess and additional cess.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_SGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(i).AccPostTax_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(i).AccPostTax_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(i).AccPostTax_SGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameACess
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(i).ItemAfterBSundryAdjustment
            ' The stored price list index is written raw first. When ListBox1 has entries, the
            ' block below may replace it with an adjusted index.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
            ' Skipped entirely when ListBox1 is empty, so the row keeps the raw index and no price
            ' list name is set.
            If Not txtFindIDPostion.ListBox1.Items.Count <= 0 Then
                ' With a single list entry, or a stored value of -10, the index is forced to 0.
                ' This also writes 0 back into vchData.GridInfo(i). Example: Count 1 and stored 3
                ' gives 0.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(i).ItemMultiPriceLst = 0
                End If
                ' The index must be below the list count. Example: Count 4 and index 2 selects the
                ' third entry. Index 4 skips the block, so the cells keep the raw value written
                ' earlier.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i).ItemMultiPriceLst Then
                    ' Setting SelectedIndex makes ListBox1.Text return that entry's text, which is
                    ' then copied into the price list name cell.
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If
            ' Val reads only the leading numeric part of the credit days, so "30 days" gives 30
            ' and non-numeric text gives 0.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i).GrdTag_RefGrpName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i).GrdTag_RefGrpCreditDays)
            ' CDbl turns the notional amount and percentage into Double. Each stored value must be
            ' convertible to a number.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(i).NotionalAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(i).NotionalPer)

            ''Add Item
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i).ItemSerialNo
            ' These replace the additional field numbers taken from udtAddFieldMultiple_Details
            ' earlier, so vchData's AddFld1 to AddFld3 are what remain.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = vchData.GridInfo(i).AddFld1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = vchData.GridInfo(i).AddFld2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = vchData.GridInfo(i).AddFld3

            ' Bill quantities, bill free quantities and their main, alternate and sub totals
            ' including free are copied raw.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BillMainQty).Value = vchData.GridInfo(i).BillMainQty
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BillAltQty).Value = vchData.GridInfo(i).BillAltQty
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BillSubQty).Value = vchData.GridInfo(i).BillSubQty
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BillFreeMU).Value = vchData.GridInfo(i).BillFreeMU
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BillFreeAU).Value = vchData.GridInfo(i).BillFreeAU
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BillFreeSU).Value = vchData.GridInfo(i).BillFreeSU
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BillMainPlusFree).Value = vchData.GridInfo(i).BillMainPlusFree
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BillAltPlusFree).Value = vchData.GridInfo(i).BillAltPlusFree
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BillSubPlusFree).Value = vchData.GridInfo(i).BillSubPlusFree

            ' QC quantities for the main, alternate and sub units are copied raw.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_QC_MainQty).Value = vchData.GridInfo(i).QCMainQty
            KpGridW1.Grid.Rows(i).Cells(GrdTag_QC_AltQty).Value = vchData.GridInfo(i).QCAltQty
            KpGridW1.Grid.Rows(i).Cells(GrdTag_QC_SubQty).Value = vchData.GridInfo(i).QCSubQty
            ' This needs the grid to have a current cell. Only the row matching its index can
            ' reach InsertParameterSaleGrid, so it runs at most once per cvset call.
            If i = KpGridW1.Grid.CurrentCell.RowIndex Then
                ' Or evaluates every operand. The call happens when the BCN cell or any of Para1
                ' to Para5 is visible in this row.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Visible = True _
                   Or KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Visible = True _
                   Or KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Visible = True _
                   Or KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Visible = True _
                   Or KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Visible = True _
                   Or KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Visible = True Then
                    InsertParameterSaleGrid(i)
                End If
            End If
        Next

    End Sub

End Class
