' Fills the grid row the user is on with starting values for a newly chosen item, reading the item
' record held in Itm and the decimal settings in ConfInventoryVij. It writes the group, material
' centre, MRP and ten description texts, then the quantities, choosing between 1, the item's
' multi-item quantity and the POS default quantity. Next it writes the unit names and conversion
' factors, picks the line's unit from the item's purchase or sale default according to
' InventryVchtype, and builds the conversion-type captions. It finishes by zeroing the price, rate
' and discount cells. Steps that read cells filled earlier in the method depend on this order.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    'Inventory Voucher Entry

    'Access Specifier for the Form Level Variables

    'Enter from List Masters Start ->
    'Enter from List Masters <- End

#Region " Grid Columns "


    'Grid Column Index tags

#End Region

    ''' <summary>
    ''' Every write targets KpGridW1.Grid.CurrentRow.Index, so a current row must exist. Itm must
    ''' already hold the selected item, and tmpUdtVchInfo must have an entry at that index whose
    ''' ItemDesc holds at least ten elements.
    ''' </summary>
    Private Sub LoadNewItem_Grid_C()

        ' Every new item line starts in price category "A", whatever the item.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceCategory).Value = "A"

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemGRP).Value = Itm.UnderGrpName
        ' Only an item flagged with a default material centre changes tmpItemMCCode and the MC
        ' cell; otherwise both keep the values they had before.
        If Itm.SpcDefMC = True Then
            tmpItemMCCode = Itm.MCName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Itm.MatCentreName
        End If
        ' MRP is always formatted to 2 decimals, unlike the list price and rate below, which use
        ' ItemPriceDecimal.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value = GlobalConstant.KPCurrencyFormat(Itm.MainMRPPrice, 2)

        ' The per-row info array shares the grid's row index, so these ten descriptions belong to
        ' the same line as the grid cells.
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(0).DesciptionValue = Itm.ItmDesc1
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(1).DesciptionValue = Itm.ItmDesc2
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(2).DesciptionValue = Itm.ItmDesc3
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(3).DesciptionValue = Itm.ItmDesc4
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(4).DesciptionValue = Itm.ItmDesc5
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(5).DesciptionValue = Itm.ItmDesc6
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(6).DesciptionValue = Itm.ItmDesc7
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(7).DesciptionValue = Itm.ItmDesc8
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(8).DesciptionValue = Itm.ItmDesc9
        tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(9).DesciptionValue = Itm.ItmDesc10

        'Qty
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSrno).Visible = True Then
            ' With the serial-number cell visible, all four quantity cells start at 1. Otherwise
            ' they take Itm.MultiItemQty, so an item with a MultiItemQty of 6 fills each cell with
            ' 6 formatted to QtyDecimal.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(Itm.MultiItemQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(Itm.MultiItemQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(Itm.MultiItemQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(Itm.MultiItemQty, ConfInventoryVij.QtyDecimal)
        End If

        ' This runs after the block above and overwrites whatever it wrote. With POS enabled, all
        ' four quantity cells take the POS default quantity, whatever the item or the visible
        ' columns say.
        If VchSer.EnablePOS = True Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(VchSer.udtPOSSetting.DefaultQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(VchSer.udtPOSSetting.DefaultQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(VchSer.udtPOSSetting.DefaultQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(VchSer.udtPOSSetting.DefaultQty, ConfInventoryVij.QtyDecimal)
        End If


        'Main Unit
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = Itm.MainUnitName
        'Free Main Unit
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

        'Alt Con fact
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(Itm.AltConFact, ConfInventoryVij.AltQtyDecimal)
        ' Val gives 0 for a zero or non-numeric value, and the cell is then rewritten as a
        ' formatted zero. Because AltQty was just set to the same quantity as the main cell, this
        ' only happens when that quantity was zero or unreadable.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
        End If

        'Alt Unit
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = Itm.AltUnitName
        'Free Alt Unit 
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

        'unit based DefUnit condition from System Default

        If (InventryVchtype = 2 Or _
            InventryVchtype = 28 Or _
            InventryVchtype = 32 Or _
            InventryVchtype = 8 Or _
            InventryVchtype = 6 Or _
            InventryVchtype = 40 Or _
            InventryVchtype = 41 Or _
            InventryVchtype = 5 Or _
            InventryVchtype = 31 Or _
            InventryVchtype = 4 Or _
            InventryVchtype = 39 Or _
            InventryVchtype = 39 Or _
            InventryVchtype = 13 Or _
            InventryVchtype = 27 Or _
            InventryVchtype = 10) And tmpEnterFromListMasters = True Then

            ' Runs only when the line was entered from list masters and the voucher type is in the
            ' first list. Types 40, 41, 5 and 31 are also in the sale list, but this branch is
            ' tested first, so they always use DefUnitPur. A DefUnitPur outside 0 to 2 leaves Unit
            ' and PerUnitSelection unchanged. Each case copies the chosen unit into
            ' PerUnitSelection as well.
            If Itm.DefUnitPur = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            ElseIf Itm.DefUnitPur = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            ElseIf Itm.DefUnitPur = 2 Then
                ' The sub unit name comes straight from Itm because the SubUnit cell is filled
                ' only further down.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = Itm.SubUnitName
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            End If

        ElseIf (InventryVchtype = 9 Or _
                InventryVchtype = 29 Or _
                InventryVchtype = 11 Or _
                InventryVchtype = 12 Or _
                InventryVchtype = 40 Or _
                InventryVchtype = 41 Or _
                InventryVchtype = 5 Or _
                InventryVchtype = 31 Or _
                InventryVchtype = 26 Or _
                InventryVchtype = 3) And tmpEnterFromListMasters = True Then

            ' Reached only for sale-list types not already caught by the purchase list, such as 9,
            ' 29, 11, 12, 26 and 3. A DefUnitSale of 0, 1 or 2 picks the main, alt or sub unit,
            ' and any other value leaves the cells as they were.
            If Itm.DefUnitSale = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            ElseIf Itm.DefUnitSale = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            ElseIf Itm.DefUnitSale = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            End If
        End If

        ' The caption relies on the MainUnit and AltUnit cells written above. With an alt unit
        ' "Box" and a main unit "Pcs", AltConType 0 gives "Box/Pcs" and any other value gives
        ' "Pcs/Box".
        If Itm.AltConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        End If

        ' The sub conversion factor uses SubUnitDecimal, while the alt factor above uses
        ' AltQtyDecimal.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(Itm.SubConFact, ConfInventoryVij.SubUnitDecimal)
        ' Same zero normalisation as for AltQty. SubQty was set with the other quantities, so this
        ' only changes a zero or unreadable value.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
        End If

        'Sub Unit
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = Itm.SubUnitName
        'Free Sub Unit 
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

        ' List price and rate are reset to zero at ItemPriceDecimal precision. The list price
        ' passes the text "0.00" and the rate passes the number 0.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat("0.00", ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)

        ' This has to follow the SubUnit write above, since every caption reads that cell. With
        ' sub "Strip", alt "Box" and main "Tab", types 0 to 3 give "Strip/Box", "Box/Strip",
        ' "Strip/Tab" and "Tab/Strip". Any other subConType leaves ConFTypeSU unchanged.
        If Itm.subConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        Else
            If Itm.subConType = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            ElseIf Itm.subConType = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            ElseIf Itm.subConType = 3 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            End If
        End If

        ' The five discount amounts, the total discount and the after-discount amount are written
        ' as the literal "0.00" without the currency formatter, so they do not follow
        ' ItemPriceDecimal.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalDis).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = "0.00"
       
    End Sub
    
End Class
