' Loads a stored inventory voucher's lines from vchData.GridInfo into the rows of KpGridW1.Grid,
' one grid row per array entry, and stops at the first entry with no item code. Numbers pass
' through GlobalConstant.KPQuantityFormat or KPCurrencyFormat, with decimal counts taken from
' ConfInventoryVij or ConfDefaultInfoVij. Several cells are written more than once, so the last
' write in the loop decides what the user sees. The voucher type in InventryVchtype picks the
' quantity branch, and cells that depend on the unit need the unit-name cells to be filled first.
' Besides the grid, the loop fills tmpUdtVchInfo, may reset ItemMultiPriceLst inside vchData,
' moves the selection of txtFindIDPostion.ListBox1 and, for the current row, calls
' InsertParameterSaleGrid.
Imports CybeVia.Global_Delegates
Imports CybeVia.GlobalConstant
Imports CybeVia.Global_Notifications_TP

Partial Public Class frmInventryVch_ReStr
    Inherits Form
#Region "Function"

    ''' <summary>
    ''' Fills the grid row by row from vchData.GridInfo and uses one index for the grid row, the
    ''' GridInfo entry, MasterStuctures.udtAddFieldMultiple_Details and tmpUdtVchInfo. All four must
    ''' line up and hold as many entries as the loop reaches. It returns nothing; its results land
    ''' in grid cells, in tmpUdtVchInfo, in the list box selection and, for ItemMultiPriceLst, back
    ''' in vchData itself.
    ''' </summary>
    Private Sub cvset()
        Dim CurRowIndex As Integer
        ' Scans at most 1000 entries, indexes 0 to 999. An entry whose ItemCode is 0 marks the end
        ' of the filled lines. With items at 0, 1 and 2 and a zero code at 3, the loop fills three
        ' rows and leaves, and any filled entry after the first zero is never shown.
        For CurRowIndex = 0 To 999
            ' The check runs before any cell is touched, so the entry that ends the loop leaves
            ' its grid row as it was.
            If vchData.GridInfo(CurRowIndex).ItemCode = 0 Then Exit For
            '==================================================================
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItmName).Value = vchData.GridInfo(CurRowIndex).ItemName
            ' Only the first line sets the pictures, and only while the control is enabled. The
            ' path joins ImgItmFolder, a backslash, the item name and ".jpg", so folder "Img" and
            ' name "Pen" give "Img\Pen.jpg".
            If CurRowIndex = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItmName).Value & ".jpg"
            ' Builds the same path as above for the second picture box under its own Enabled test,
            ' so either box can be switched off by itself.
            If CurRowIndex = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItmName).Value & ".jpg"

            ' Master alias, line alias, posting account name and price category are copied with no
            ' formatting, so the cells show the stored values as they are.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(CurRowIndex).ItemAliasName
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Alias).Value = vchData.GridInfo(CurRowIndex).ItemAlias
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(CurRowIndex).AccPostName_name
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(CurRowIndex).ItemPriceCategory

            ' The group shown is not stored on the line. Two C_MS lookups turn the item code into
            ' its parent group code and that code into a name, so the cell reflects the master
            ' data at load time.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(CurRowIndex).ItemCode))
            ' Tax amount, its multi-currency twin, currency code and rate are written here
            ' unformatted, and the end of the loop writes them again from the same fields.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(CurRowIndex).TaxAmt
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfo(CurRowIndex).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfo(CurRowIndex).CurrencyCode
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfo(CurRowIndex).CurrencyRate
            '==============================Free Material Qty=============================================================================
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' Both free cells get FreeMU here, unformatted, and multiplying by 1 leaves the
                ' number unchanged. The FreeQty step further down replaces FreeQty, and the second
                ' free-material block replaces FreeMU, both with formatted values.
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(CurRowIndex).FreeMU * 1
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(CurRowIndex).FreeMU * 1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                ' Makes the same assignment as the first branch without the multiplication, so
                ' both branches leave the same cell values.
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(CurRowIndex).FreeMU
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(CurRowIndex).FreeMU
            End If

            ' Each conversion factor has its own decimal setting: AltQtyDecimal for the alternate
            ' unit and SubUnitDecimal for the sub unit.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).ConFSU, ConfInventoryVij.SubUnitDecimal)


            ' ListPriceAllUnit is copied raw, while the per-unit list prices further down are
            ' formatted.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(CurRowIndex).ListPriceAllUnit

            ' The batch code and the five parameter cells are filled here and again after the
            ' descriptions, with the same values. Whether these cells are visible decides the call
            ' to InsertParameterSaleGrid at the bottom of the loop.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BCN).Value = vchData.GridInfo(CurRowIndex).BCN
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para1).Value = vchData.GridInfo(CurRowIndex).Para1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para2).Value = vchData.GridInfo(CurRowIndex).Para2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para3).Value = vchData.GridInfo(CurRowIndex).Para3
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para4).Value = vchData.GridInfo(CurRowIndex).Para4
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para5).Value = vchData.GridInfo(CurRowIndex).Para5

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' FreeAU uses QtyDecimal, not AltQtyDecimal. FreeSU below and all three cells in
                ' the later free block do the same, so free quantities share one decimal setting
                ' across units.
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeAU * 1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeAU, ConfInventoryVij.QtyDecimal)
            End If

            ' ConFSU is written a second time with the same value as above. ConFTypeSU first gets
            ' the raw type number, and the label block further down replaces it with a unit-pair
            ' text when that number is 0 to 3.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(CurRowIndex).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeSU * 1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeSU, ConfInventoryVij.QtyDecimal)
            End If


            ' The main-unit list price uses ItemPriceDecimal, unlike the alternate and sub unit
            ' list prices, which use a fixed 2. The RatePerUnit step later reads this cell back,
            ' so this write must come before it.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            ' Unit and MainUnit are compared before this pass writes them, so the test sees
            ' whatever the row held beforehand. NetPriceAllUnit is written again later, first with
            ' no condition and then by a unit check made after the unit names are filled, so the
            ' value this block leaves does not last to the end of the loop.
            If KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)

            ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)

            End If
            ' Each unit's quantity gets its own decimal setting: QtyDecimal for main,
            ' AltQtyDecimal for alternate, SubUnitDecimal for sub. The same type lists as the
            ' free-quantity block pick the branch, and both branches give the same values.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).MainQty * 1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).AltQty * 1, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).SubQty * 1, ConfInventoryVij.SubUnitDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).MainQty, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).AltQty, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).SubQty, ConfInventoryVij.SubUnitDecimal)
            End If

            ' The selected unit and the three unit names must be in place before the quantity
            ' choice below, the conversion labels and the final net price check, because all of
            ' these compare against these cells.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = vchData.GridInfo(CurRowIndex).GrdTag_UnitName



            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(CurRowIndex).MainUnitName
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(CurRowIndex).AltUnitName
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(CurRowIndex).SubUnitName
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' The line quantity follows the selected unit by name. With Unit "Box", MainUnit
                ' "Pcs" and AltUnit "Box", the main test fails, the alternate test matches, and
                ' Qty gets AltQty with AltQtyDecimal. If main and alternate share a name the main
                ' quantity wins, and if the unit matches none of the three, Qty keeps its previous
                ' value.
                If KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).MainQty * 1, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).AltQty * 1, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).SubQty * 1, ConfInventoryVij.SubUnitDecimal)
                End If
                ' FreeQty is replaced by the formatted FreeQty field, over the raw FreeMU written
                ' at the start of the loop for these types.
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeQty * 1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(CurRowIndex).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                ' Makes the same unit-based choice as the branch above, without the multiplication
                ' by 1.
                If KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(CurRowIndex).FreeUnitName
            End If

            ' The alternate conversion label orders the unit names by type: 0 puts alternate over
            ' main, and 1 puts main over alternate. With AltUnit "Box" and MainUnit "Pcs", type 0
            ' shows "Box/Pcs" and type 1 shows "Pcs/Box", and any other type leaves the cell as it
            ' was.
            If vchData.GridInfo(CurRowIndex).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(CurRowIndex).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltUnit).Value
            End If
            ' The sub-unit conversion label covers four cases: 0 is sub over alternate, 1
            ' alternate over sub, 2 sub over main and 3 main over sub. Any other number leaves the
            ' raw type number written earlier, so the cell then holds a number instead of a unit
            ' pair.
            If vchData.GridInfo(CurRowIndex).ConFTypeSU = 0 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfo(CurRowIndex).ConFTypeSU = 1 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubUnit).Value
            End If
            If vchData.GridInfo(CurRowIndex).ConFTypeSU = 2 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(CurRowIndex).ConFTypeSU = 3 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubUnit).Value
            End If

            ' The discount and markup structure names and MatCentName are copied without lookups.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(CurRowIndex).ItemDisStrature
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(CurRowIndex).ItemMarkStrature
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MC).Value = vchData.GridInfo(CurRowIndex).MatCentName

            ' The extra field values come only from element 0 of the line's Info array, and only
            ' when Info is an array, so an entry never dimensioned is skipped without error. The
            ' end of the loop overwrites these three cells from AddFld1 to AddFld3 of GridInfo,
            ' and those decide the final values.
            If IsArray(MasterStuctures.udtAddFieldMultiple_Details(CurRowIndex).Info) Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemAddFld1).Value = MasterStuctures.udtAddFieldMultiple_Details(CurRowIndex).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemAddFld2).Value = MasterStuctures.udtAddFieldMultiple_Details(CurRowIndex).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemAddFld3).Value = MasterStuctures.udtAddFieldMultiple_Details(CurRowIndex).Info(0).AddfldNumber3
            End If
            '==============================Free Material Qty=============================================================================
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeMU * 1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeAU * 1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeSU * 1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(CurRowIndex).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            ' Line data that has no grid column is kept in tmpUdtVchInfo at the same index as the
            ' grid row. ItemDesc must hold at least 20 entries, since Desc1 to Desc20 go to
            ' positions 0 to 19.
            tmpUdtVchInfo(CurRowIndex).AddFld = vchData.GridInfo(CurRowIndex).AddFld

            tmpUdtVchInfo(CurRowIndex).ItemDesc(0).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc1
            tmpUdtVchInfo(CurRowIndex).ItemDesc(1).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc2
            tmpUdtVchInfo(CurRowIndex).ItemDesc(2).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc3
            tmpUdtVchInfo(CurRowIndex).ItemDesc(3).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc4
            tmpUdtVchInfo(CurRowIndex).ItemDesc(4).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc5
            tmpUdtVchInfo(CurRowIndex).ItemDesc(5).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc6
            tmpUdtVchInfo(CurRowIndex).ItemDesc(6).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc7
            tmpUdtVchInfo(CurRowIndex).ItemDesc(7).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc8
            tmpUdtVchInfo(CurRowIndex).ItemDesc(8).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc9
            tmpUdtVchInfo(CurRowIndex).ItemDesc(9).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc10
            tmpUdtVchInfo(CurRowIndex).ItemDesc(10).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc11
            tmpUdtVchInfo(CurRowIndex).ItemDesc(11).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc12
            tmpUdtVchInfo(CurRowIndex).ItemDesc(12).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc13
            tmpUdtVchInfo(CurRowIndex).ItemDesc(13).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc14
            tmpUdtVchInfo(CurRowIndex).ItemDesc(14).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc15
            tmpUdtVchInfo(CurRowIndex).ItemDesc(15).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc16
            tmpUdtVchInfo(CurRowIndex).ItemDesc(16).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc17
            tmpUdtVchInfo(CurRowIndex).ItemDesc(17).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc18
            tmpUdtVchInfo(CurRowIndex).ItemDesc(18).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc19
            tmpUdtVchInfo(CurRowIndex).ItemDesc(19).DesciptionValue = vchData.GridInfo(CurRowIndex).Desc20


            ' The parameter cells get the same values a second time, so they are in place before
            ' the row may be passed to InsertParameterSaleGrid at the end of the loop.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para1).Value = vchData.GridInfo(CurRowIndex).Para1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para2).Value = vchData.GridInfo(CurRowIndex).Para2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para3).Value = vchData.GridInfo(CurRowIndex).Para3
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para4).Value = vchData.GridInfo(CurRowIndex).Para4
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para5).Value = vchData.GridInfo(CurRowIndex).Para5

            ' Net amount uses the general currency decimal setting, while GST percentages and
            ' amounts use a fixed 2. NetAmt and the three GST amounts are written again a little
            ' further down with the same formatting.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_IGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).IGSTPer, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).CGSTPer, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).SGSTPer, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).IGSTAmt, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).CGSTAmt, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).SGSTAmt, 2)

            ' The alternate and sub unit list prices use 2 decimals. The RatePerUnit step reads
            ' these cells back, so they must be written before it.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).ListPriceAU, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).ListPriceSU, 2)

            ' Discount rates use ItemDiscountPriceDecimal. They are written before
            ' discountDecimalsetting is called for this row, so anything that routine reads from
            ' these cells sees the values just loaded.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Discount1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Discount1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Discount2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Discount2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Discount3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Discount3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Discount4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Discount4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Discount5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Discount5, ConfInventoryVij.ItemDiscountPriceDecimal)

            'function for decimal valued discounts
            discountDecimalsetting(CurRowIndex)

            ' Markup rates use the same decimal setting as the discounts and are written again,
            ' unchanged, after the discount amounts.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount amounts, and the markup amounts below, use a fixed 2 decimals, not
            ' ItemDiscountPriceDecimal.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).DisAmt1, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).DisAmt2, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).DisAmt3, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).DisAmt4, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).DisAmt5, 2)

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markamt1, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markamt2, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markamt3, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markamt4, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).Markamt5, 2)

            ' The totals are formatted here, but the block after the net prices writes TotalDis
            ' and TotalMrk again from the raw fields, so the final cells hold unformatted numbers.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).TotalDiscount, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).TotalMarkup, 2)

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).IGSTAmt, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).CGSTAmt, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).SGSTAmt, 2)


            ' MRP uses a fixed 2 decimals, whatever ItemPriceDecimal is.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemMRP).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).ItemMRP, 2)

            ' NetPriceAllUnit first gets the stored all-unit net price. The unit check below
            ' replaces it when the selected unit matches one of the three unit names, so this
            ' value stays only when the unit matches none of them.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' Rate per unit follows the pricing unit, which may differ from the quantity unit. It
            ' reads the list price already in the grid and formats it again with ItemPriceDecimal:
            ' if PerUnitSelection equals the sub unit name and ListPriceSU is 12.5, the sub list
            ' price cell holds 12.5 at 2 decimals and RatePerUnit gets that value at
            ' ItemPriceDecimal. If no unit name matches, RatePerUnit keeps its previous value.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(CurRowIndex).PerUnitSelectionName
            If KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            ' This check runs after the unit names are loaded, unlike the earlier one, so it picks
            ' the net price for this line's quantity unit. Main gives NetPriceMU, alternate
            ' NetPriceAU and sub NetPriceSU, each with ItemPriceDecimal.
            If KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)

            End If

            ' All three per-unit net prices also go into their own cells, whatever unit is
            ' selected.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)



            ' These raw values replace the formatted totals written above, and AfterDiscount is
            ' written only here.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(CurRowIndex).TotalDiscount
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(CurRowIndex).AfterDiscount
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(CurRowIndex).TotalMarkup

            ' The amount before tax uses 2 decimals, while the cess percentages and amounts, the
            ' tax amount and the HSN code are copied raw.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(CurRowIndex).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CessIGSTPer).Value = vchData.GridInfo(CurRowIndex).CessIGSTPer
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CessIGSTAmt).Value = vchData.GridInfo(CurRowIndex).CessIGSTAmt
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ACessIGSTPer).Value = vchData.GridInfo(CurRowIndex).ACessIGSTPer
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ACessIGSTAmt).Value = vchData.GridInfo(CurRowIndex).ACessIGSTAmt

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(CurRowIndex).TaxAmt
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(CurRowIndex).HSNCode

            ' Each of the three salesman slots carries a name, mode, percentage, amount and
            ' applied flag, copied without conversion, and slot n in the grid always takes field n
            ' from GridInfo.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(CurRowIndex).Saleman1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(CurRowIndex).Saleman2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(CurRowIndex).Saleman3

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(CurRowIndex).SalemanMode1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(CurRowIndex).SalemanMode2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(CurRowIndex).SalemanMode3

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(CurRowIndex).SalemanPer1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(CurRowIndex).SalemanPer2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(CurRowIndex).SalemanPer3

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(CurRowIndex).SalemanAmt1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(CurRowIndex).SalemanAmt2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(CurRowIndex).SalemanAmt3

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(CurRowIndex).SpcSalemanApplied1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(CurRowIndex).SpcSalemanApplied2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(CurRowIndex).SpcSalemanApplied3


            ' Tax percentage is reset to 0 for every line, whatever the stored data says. Tax type
            ' numbers 0 to 4 become display labels, so TaxType 4 reads "Taxable", and a number
            ' outside 0 to 4 leaves the cell unchanged.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxPer).Value = 0
            If vchData.GridInfo(CurRowIndex).TaxType = 0 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf vchData.GridInfo(CurRowIndex).TaxType = 1 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf vchData.GridInfo(CurRowIndex).TaxType = 2 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf vchData.GridInfo(CurRowIndex).TaxType = 3 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf vchData.GridInfo(CurRowIndex).TaxType = 4 Then
                KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxType).Value = "Taxable"
            End If
            ' The multi-currency amounts are copied raw, with no decimal formatting, next to the
            ' base-currency amounts filled earlier.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = vchData.GridInfo(CurRowIndex).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_IGSTAmt_MultiCurr).Value = vchData.GridInfo(CurRowIndex).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = vchData.GridInfo(CurRowIndex).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = vchData.GridInfo(CurRowIndex).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CGSTAmt_MultiCurr).Value = vchData.GridInfo(CurRowIndex).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_SGSTAmt_MultiCurr).Value = vchData.GridInfo(CurRowIndex).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfo(CurRowIndex).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NetAmt_MultiCurr).Value = vchData.GridInfo(CurRowIndex).NetAmt_MultiCurr


            ' Currency code and rate are written again with the values set at the top of the loop.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfo(CurRowIndex).CurrencyCode
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfo(CurRowIndex).CurrencyRate

            ' Discount and markup account names, the discount and markup amounts per slot, the
            ' original tax categories and the tax posting accounts are plain copies, one slot per
            ' grid column.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(CurRowIndex).DiscountAccount1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(CurRowIndex).DiscountAccount2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(CurRowIndex).DiscountAccount3
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(CurRowIndex).DiscountAccount4
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(CurRowIndex).DiscountAccount5

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(CurRowIndex).MarkupAccount1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(CurRowIndex).MarkupAccount2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(CurRowIndex).MarkupAccount3
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(CurRowIndex).MarkupAccount4
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(CurRowIndex).MarkupAccount5


            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(CurRowIndex).DiscountAmount1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(CurRowIndex).DiscountAmount2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(CurRowIndex).DiscountAmount3
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(CurRowIndex).DiscountAmount4
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(CurRowIndex).DiscountAmount5

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(CurRowIndex).MarkupAmount1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(CurRowIndex).MarkupAmount2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(CurRowIndex).MarkupAmount3
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(CurRowIndex).MarkupAmount4
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(CurRowIndex).MarkupAmount5

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(CurRowIndex).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(CurRowIndex).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(CurRowIndex).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(CurRowIndex).AccPostTax_IGST
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(CurRowIndex).AccPostTax_CGST
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(CurRowIndex).AccPostTax_SGST

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(CurRowIndex).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(CurRowIndex).AccPostTaxableNameACess

            ' ItemMultiPriceLst is first copied as stored, and the list box block below may
            ' replace this cell with a corrected index.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(CurRowIndex).ItemAfterBSundryAdjustment
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(CurRowIndex).ItemMultiPriceLst

            ' Runs only when the shared list box has entries. A stored index of -10, or a list
            ' with a single entry, is forced to 0, and the change is written back into vchData as
            ' well as the grid. With 3 entries and a stored index of 2, entry 2 is selected and
            ' its text goes into the price list name cell. With a stored index of 5, the next test
            ' fails and both the selection and the name cell stay as they were.
            If txtFindIDPostion.ListBox1.Items.Count > 0 Then
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(CurRowIndex).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(CurRowIndex).ItemMultiPriceLst = 0
                End If
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(CurRowIndex).ItemMultiPriceLst Then
                    ' Setting SelectedIndex moves the shared list box, so after the loop it stays
                    ' on the index of the last line that got this far. ListBox1.Text then returns
                    ' the text of the item just selected.
                    txtFindIDPostion.ListBox1.SelectedIndex() = vchData.GridInfo(CurRowIndex).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(CurRowIndex).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(CurRowIndex).GrdTag_RefGrpName
            ''=================================2 Vch Deposit Grd_Deposit_RefSelnovia_RefPay_CreditDays=======================
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(CurRowIndex).GrdTag_RefGrpCreditDays)
            ' Notional amount and percentage are copied raw.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NotionalAmt).Value = vchData.GridInfo(CurRowIndex).NotionalAmt
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_NotionalPer).Value = vchData.GridInfo(CurRowIndex).NotionalPer
            '==================================Item Sr No================================
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(CurRowIndex).ItemSerialNo
            ' These writes replace the three extra field cells filled from MasterStuctures
            ' earlier, so AddFld1 to AddFld3 of GridInfo decide what is shown.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemAddFld1).Value = vchData.GridInfo(CurRowIndex).AddFld1
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemAddFld2).Value = vchData.GridInfo(CurRowIndex).AddFld2
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_ItemAddFld3).Value = vchData.GridInfo(CurRowIndex).AddFld3

            ' Bill quantities, free bill quantities, bill-plus-free totals and QC quantities for
            ' each unit are copied raw, without the decimal formatting used for the line
            ' quantities.
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BillMainQty).Value = vchData.GridInfo(CurRowIndex).BillMainQty
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BillAltQty).Value = vchData.GridInfo(CurRowIndex).BillAltQty
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BillSubQty).Value = vchData.GridInfo(CurRowIndex).BillSubQty

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BillFreeMU).Value = vchData.GridInfo(CurRowIndex).BillFreeMU
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BillFreeAU).Value = vchData.GridInfo(CurRowIndex).BillFreeAU
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BillFreeSU).Value = vchData.GridInfo(CurRowIndex).BillFreeSU

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BillMainPlusFree).Value = vchData.GridInfo(CurRowIndex).BillMainPlusFree
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BillAltPlusFree).Value = vchData.GridInfo(CurRowIndex).BillAltPlusFree
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BillSubPlusFree).Value = vchData.GridInfo(CurRowIndex).BillSubPlusFree

            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_QC_MainQty).Value = vchData.GridInfo(CurRowIndex).QCMainQty
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_QC_AltQty).Value = vchData.GridInfo(CurRowIndex).QCAltQty
            KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_QC_SubQty).Value = vchData.GridInfo(CurRowIndex).QCSubQty

            ' Only the row that holds the grid's current cell goes on to InsertParameterSaleGrid,
            ' and only when at least one of the batch code or five parameter cells is visible;
            ' with all six hidden, no call is made. Because this test comes last in the row's
            ' work, the called routine runs after every cell of that row is filled.
            If CurRowIndex = KpGridW1.Grid.CurrentCell.RowIndex Then
                If KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_BCN).Visible <> False Or KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para1).Visible <> False Or KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para2).Visible <> False Or KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para3).Visible <> False Or KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para4).Visible <> False Or KpGridW1.Grid.Rows(CurRowIndex).Cells(GrdTag_Para5).Visible <> False Then
                    InsertParameterSaleGrid(CurRowIndex)
                End If
            End If

        Next
    End Sub

#End Region


End Class
