' Fills the consumed-items grid of an inventory voucher form from loaded voucher data, one grid
' row per entry of vchData.GridInfoConsumed, and stops at the first entry whose ItemCode is 0.
' cvset_Consumed reads each entry and writes quantities, prices, discounts, markups, tax and
' multi-currency values into named grid columns, formatted with the decimal settings in
' GlobalConstant. It then derives some cells from unit names already placed in the same row: the
' displayed quantity, the conversion labels and the rate per unit. It also copies descriptions
' into tmpUdtVchInfo. It depends on form state: InventryVchtype picks how quantities are written,
' the image boxes show the first row's item, and the multi-price list box turns a stored index
' into a name. Several cells are written more than once, so the last assignment in the loop body
' decides what a row shows.
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' Walks vchData.GridInfoConsumed from index 0 and writes each entry into the matching row of
    ''' KpGridConsumed. The loop exits only on an ItemCode of 0 or after index 999, so at most 1000
    ''' rows are filled. Rows(i) is indexed directly, so the grid must already hold a row for every
    ''' entry that will be read. tmpUdtVchInfo and udtAddFieldMultiple_Details must be indexable at
    ''' the same i.
    ''' </summary>
    Private Sub cvset_Consumed()
        ' Example: entries 0 to 2 carry item codes and entry 3 has ItemCode 0, so rows 0, 1 and 2
        ' are filled and the loop exits before touching row 3. The source array must hold 1000
        ' entries unless a zero code appears earlier, or the index runs past its end.
        For i As Integer = 0 To 999
            ' A zero ItemCode marks the end of the used entries; grid rows after that point are
            ' neither cleared nor written here.
            If vchData.GridInfoConsumed(i).ItemCode = 0 Then Exit For
            ' The item name goes in first because the image paths just below read it back from
            ' this cell rather than from vchData.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(i).ItemName
            If i = 0 And ItemImage.Enabled = True Then
                ' Only the first row drives the image boxes, and only while the box is enabled.
                ' With folder Img and item name Bolt the path becomes Img\Bolt.jpg.
                Me.ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            ' The same path is given to the second picture box under its own Enabled check, so
            ' either box can be switched off without affecting the other.
            If i = 0 And PictureBox1.Enabled = True Then
                Me.PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            ' Alias columns and the account posting name come straight from the entry with no
            ' lookup.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(i).ItemAliasName
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(i).ItemAlias
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(i).AccPostName_name
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(i).ItemPriceCategory

            ' The group column is derived, not stored. C_MS.MasterCode2ParGrpCode maps the item
            ' code to its parent group code, and MasterCode2Name turns that code into the display
            ' name.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(i).ItemCode))

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(i).TaxAmt 'TaxAmt
            ' Currency code and rate are written again near the end of the row alongside the other
            ' multi-currency amounts, with the same values.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).TaxAmt_MultiCurr
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfoConsumed(i).CurrencyCode
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfoConsumed(i).CurrencyRate
            ' Voucher types are split into two lists that recur throughout this method, and the
            ' first list is always checked first. Types 40, 41, 5 and 31 appear in both lists, so
            ' they always take this first branch. A type in neither list, for example 1 or 7,
            ' skips both branches, and the cells those branches write keep their previous
            ' contents.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' Both free cells start out as the main-unit free amount. FreeQty is replaced by
                ' the entry's FreeQty further down, and FreeMU by a formatted value near the end
                ' of the row. The * 1 leaves the amount unchanged, so both branches pass on the
                ' same number.
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(i).FreeMU * 1
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(i).FreeMU * 1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(i).FreeMU
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(i).FreeMU
            End If
            ' Conversion factors use the decimals configured for alternate units and for sub units
            ' respectively, not the main quantity decimals.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' RatePerUnit starts as the stored rate. It is replaced further down when the per-unit
            ' selection matches one of the row's three unit names.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(i).ListPriceAllUnit
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(i).RatePerUnit
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(i).BCN
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i).Para1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i).Para2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i).Para3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i).Para4
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i).Para5

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' The free alternate quantity is formatted with QtyDecimal, the main quantity
                ' setting, rather than AltQtyDecimal; the free sub quantity below follows the same
                ' rule.
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' The raw conversion type code lands here first. It stays only when the code is
            ' outside 0 to 3, because the checks further down replace it with a unit-pair label.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(i).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            ' List and net prices use ItemPriceDecimal. The ListPriceMU cell written here is read
            ' back later to set RatePerUnit when the main unit is the per-unit selection.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Main, alternate and sub quantities each get their own decimal setting: QtyDecimal,
            ' AltQtyDecimal and SubUnitDecimal. The displayed quantity below repeats one of them
            ' with the same setting.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ' Unit names must be in place before the quantity, conversion-label and rate steps
            ' below, which compare and join these cells rather than the vchData fields.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(i).GrdTag_UnitName
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(i).MainUnitName
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(i).AltUnitName
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(i).SubUnitName
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' The displayed quantity follows the unit the line was entered in. The Unit cell
                ' is compared with the main, alternate and sub unit names in that order, and the
                ' first match supplies the quantity. Example: Unit Box, MainUnit Pcs and AltUnit
                ' Box give the alternate quantity with AltQtyDecimal. If no name matches, Qty is
                ' not written; if two unit names are equal, the earlier one in the order wins.
                If Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf (Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value) Then
                    Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf (Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value) Then
                    Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                ' FreeQty replaces the free main-unit amount written to this cell at the start of
                ' the row. It is formatted with QtyDecimal whatever the free unit is.
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                ' Same unit matching as the first branch, applied to the second list of voucher
                ' types.
                If Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf (Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value) Then
                    Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf (Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value) Then
                    Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i).FreeUnitName
            End If
            ' The alternate conversion label joins this row's unit names: type 0 gives alternate
            ' over main, type 1 main over alternate. Example: AltUnit Box, MainUnit Pcs and type 0
            ' give Box/Pcs. Any other type leaves the cell as this method found it.
            If vchData.GridInfoConsumed(i).ConFTypeAU = 0 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfoConsumed(i).ConFTypeAU = 1 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            End If

            ' Sub conversion labels: type 0 gives sub/alternate, 1 alternate/sub, 2 sub/main and 3
            ' main/sub. Example: SubUnit Gm, MainUnit Kg and type 2 give Gm/Kg. Other codes keep
            ' the raw code written earlier.
            If vchData.GridInfoConsumed(i).ConFTypeSU = 0 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfoConsumed(i).ConFTypeSU = 1 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            End If
            If vchData.GridInfoConsumed(i).ConFTypeSU = 2 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfoConsumed(i).ConFTypeSU = 3 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            End If
            ' Discount and markup structure names and the MatCentName value are copied as stored.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(i).ItemDisStrature
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(i).ItemMarkStrature
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(i).MatCentName
            ' IsArray guards the Info(0) reads, so a row whose Info is not an array is skipped
            ' here; an array must hold at least one element. These three cells are overwritten at
            ' the end of the loop body from AddFld1 to AddFld3, and those are the values the row
            ' finally shows.
            If IsArray(udtAddFieldMultiple_Details(i).Info) Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
            End If
            ' Free quantities are written a last time, formatted with QtyDecimal. This is the
            ' value FreeMU finally keeps, replacing the unformatted copy from the start of the
            ' row.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeMU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' Descriptions go into tmpUdtVchInfo, not the grid. Desc1 to Desc20 map onto indexes 0
            ' to 19, so ItemDesc must hold at least 20 entries for this row.
            tmpUdtVchInfo(i).AddFld = vchData.GridInfoConsumed(i).AddFld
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

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i).Para1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i).Para2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i).Para3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i).Para4
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i).Para5
            ' The net amount uses the currency decimal place from ConfDefaultInfoVij, while the
            ' GST percentages and amounts below are fixed at 2 decimals.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTPer, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTPer, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTPer, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTAmt, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTAmt, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTAmt, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceAU, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceSU, 2)
            ' Discount percentages use ItemDiscountPriceDecimal. discountDecimalsetting is called
            ' with this row's index only after all five are in their cells.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            discountDecimalsetting(i)

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount and markup amounts are fixed at 2 decimals, unlike the percentages, which
            ' follow the configured discount decimals.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt1, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt2, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt3, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt4, 2)

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt5, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt1, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt2, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt3, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt4, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt5, 2)

            ' The totals are formatted here, but unformatted entry values replace them further
            ' down, so those later writes decide what the cells hold.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).TotalDiscount, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).TotalMarkup, 2)

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTAmt, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTAmt, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTAmt, 2)
            ' MRP is fixed at 2 decimals. NetPriceAllUnit is rewritten with the same value and
            ' format as before.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).ItemMRP, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' The rate per unit is rederived from the list price of whichever unit name the
            ' per-unit selection matches. The price is read back from the cells written earlier
            ' and formatted to 2 decimals. Example: a selection equal to AltUnit makes RatePerUnit
            ' the ListPriceAU value at 2 decimals. With no match, the stored rate written near the
            ' top stays. The three checks are separate Ifs, so when unit names repeat the last
            ' match wins.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(i).PerUnitSelectionName
            If Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
            End If
            If Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, 2)
            End If
            If Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, 2)
            End If
            ' Net prices for each of the three units use ItemPriceDecimal, matching
            ' NetPriceAllUnit.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Total discount, after-discount and total markup go in unformatted, replacing the
            ' formatted totals written above.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(i).TotalDiscount
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(i).AfterDiscount
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(i).TotalMarkup
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(i).AmtBeforeTax, 2)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(i).TaxAmt
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(i).HSNCode
            ' Salesman columns copy three parallel sets of name, mode, percentage, amount and
            ' applied flag straight from the entry, without formatting.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(i).Saleman1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(i).Saleman2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(i).Saleman3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(i).SalemanMode1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(i).SalemanMode2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(i).SalemanMode3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(i).SalemanPer1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(i).SalemanPer2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(i).SalemanPer3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(i).SalemanAmt1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(i).SalemanAmt2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(i).SalemanAmt3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied3

            ' The tax percentage is reset to 0 for every row, whatever GST percentages the entry
            ' carries.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxPer).Value = 0

            ' Tax type codes map to labels: 0 Exempt, 1 Zero Rated, 2 Nil Rated, 3 Non GST, 4
            ' Taxable. Any other code writes nothing, so the cell keeps whatever it held before.
            If vchData.GridInfoConsumed(i).TaxType = 0 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf vchData.GridInfoConsumed(i).TaxType = 1 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf vchData.GridInfoConsumed(i).TaxType = 2 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf vchData.GridInfoConsumed(i).TaxType = 3 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf vchData.GridInfoConsumed(i).TaxType = 4 Then
                Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Taxable"
            End If

            ' Multi-currency amounts are copied unformatted, unlike their base-currency
            ' counterparts above.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = vchData.GridInfoConsumed(i).AmtBeforTax_MultiCurr
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).IGSTAmt_MultiCurr
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).CessIGSTAmt_MultiCurr
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).ACessIGSTAmt_MultiCurr
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).CGSTAmt_MultiCurr
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).SGSTAmt_MultiCurr
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).TaxAmt_MultiCurr
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetAmt_MultiCurr).Value = vchData.GridInfoConsumed(i).NetAmt_MultiCurr
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfoConsumed(i).CurrencyCode
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfoConsumed(i).CurrencyRate
            ' Discount and markup accounts and amounts fill five slots each, with slot n of the
            ' entry going to column n.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(i).DiscountAccount1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(i).DiscountAccount2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(i).DiscountAccount3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(i).DiscountAccount4
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(i).DiscountAccount5

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(i).MarkupAccount1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(i).MarkupAccount2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(i).MarkupAccount3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(i).MarkupAccount4
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(i).MarkupAccount5

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(i).DiscountAmount1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(i).DiscountAmount2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(i).DiscountAmount3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(i).DiscountAmount4
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(i).DiscountAmount5

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(i).MarkupAmount1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(i).MarkupAmount2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(i).MarkupAmount3
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(i).MarkupAmount4
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(i).MarkupAmount5
            ' Original tax categories and tax posting accounts are copied per GST component (IGST,
            ' CGST and SGST) without conversion.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_IGST

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_CGST
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_SGST

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(i).AccPostTax_IGST
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(i).AccPostTax_CGST
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(i).AccPostTax_SGST
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(i).ItemAfterBSundryAdjustment
            ' The stored multi-price index goes in first; the block below may reset and rewrite it
            ' when the price list box has items.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i).ItemMultiPriceLst
            ' Turns the stored multi-price index into a name by selecting it in
            ' txtFindIDPostion.ListBox1 and reading the list box's Text. With an empty list box
            ' the block is skipped and the name cell is left as it was.
            If txtFindIDPostion.ListBox1.Items.Count > 0 Then
                ' A list with one item, or a stored index of -10, forces index 0. This writes back
                ' into vchData, so the entry itself now holds 0. Example: four items and a stored
                ' -10 give index 0, and the first item's text becomes the name.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfoConsumed(i).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(i).ItemMultiPriceLst = 0
                ' The list index and name cells are written only when the list count is greater than
                ' the stored index. Otherwise the index cell keeps the value written just above
                ' and the name cell is not touched.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(i).ItemMultiPriceLst Then
                    ' Setting SelectedIndex moves the list box selection as a side effect, so
                    ' afterwards it points at the index of the last row that reached this line.
                    ' Example: three items and a stored index of 2 select the third item, and 2
                    ' and that item's text are written.
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(i).ItemMultiPriceLst
                    Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i).ItemMultiPriceLst
                    Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(i).GrdTag_RefGrpName
            ' Val reads the leading number of the credit-days text and gives 0 when there is none.
            ' For example, 30 days becomes 30, and text with no leading digits becomes 0.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(i).GrdTag_RefGrpCreditDays)
            ' Unlike Val, CDbl raises an exception when the notional amount or percentage holds
            ' text that is not a number. This method has no handler, so the fill stops at that
            ' row.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(i).NotionalAmt)
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(i).NotionalPer)

            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(i).ItemSerialNo

            ' These are the last writes of the row: the add-field values here replace anything
            ' taken from udtAddFieldMultiple_Details above.
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = vchData.GridInfoConsumed(i).AddFld1
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = vchData.GridInfoConsumed(i).AddFld2
            Me.KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = vchData.GridInfoConsumed(i).AddFld3

        Next
    End Sub
End Class
