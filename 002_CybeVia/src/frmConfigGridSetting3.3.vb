' Records where each of a fixed set of tagged rows currently sits in KpGridV2.Grid. Grd2TagSetting
' scans rows 0 up to tmpGrdIndex - 1 and reads each row's Tag. When the Tag equals one of the
' listed strings, it copies that row's Index into the class field spelled the same way. These
' fields are shared form state. Each keeps its earlier value unless a matching row turns up in the
' scanned range, so the fields reflect row order only as of the last call. tmpGrdIndex must be
' set, and the grid filled, before calling.
Imports WBXML
Imports All_IN_the_BOX
Imports Dollar_In_The_BOX
Imports DialogBox

Partial Public Class frmConfigGridSetting3
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Builds the name-to-position lookup by brute force: each row is compared with every tag
    ''' string in turn, with no early exit and no ElseIf chain, so the work is rows times tag names.
    ''' Each test is an independent If, so the order of the blocks below does not affect the result;
    ''' only the order of the rows does.
    ''' </summary>
    Private Sub Grd2TagSetting()

        ' The bound comes from tmpGrdIndex, not Rows.Count, so rows at or past tmpGrdIndex are
        ' never examined. tmpGrdIndex must not exceed the row count, or Rows(RowIndex) throws
        ' ArgumentOutOfRangeException. With tmpGrdIndex at 0 the body never runs and every field
        ' keeps its previous value.
        For RowIndex As Integer = 0 To tmpGrdIndex - 1
            ' Tag is typed Object, so this equality is a late-bound comparison with the string; a
            ' row whose Tag matches none of the names is simply passed over. Inside the Rows
            ' collection a row's Index equals its position, so the value stored is RowIndex
            ' itself. Example: with tmpGrdIndex = 3 and tags "GrdTag_Qty", "GrdTag_Unit",
            ' "GrdTag_ItmName" on rows 0 to 2, this block sets GrdTag_ItmName to 2, and the later
            ' blocks set GrdTag_Qty to 0 and GrdTag_Unit to 1.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ItmName" Then
                GrdTag_ItmName = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            ' If two rows carry the same tag, the later row overwrites the earlier assignment, so
            ' the field ends up with the highest matching index below tmpGrdIndex. Example:
            ' "GrdTag_ItemGRP" on rows 4 and 9 with tmpGrdIndex = 12 leaves GrdTag_ItemGRP at 9.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ItemGRP" Then
                GrdTag_ItemGRP = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_MC" Then
                GrdTag_MC = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            ' The three additional-field tags are looked up separately. A tag absent from the
            ' scanned rows leaves its field untouched rather than reset, so a position found by an
            ' earlier call can survive into this one.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ItemAddFld1" Then
                GrdTag_ItemAddFld1 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ItemAddFld2" Then
                GrdTag_ItemAddFld2 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ItemAddFld3" Then
                GrdTag_ItemAddFld3 = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            ' The quantity, unit and free-quantity names are all distinct strings, so any one row
            ' matches at most one of these blocks.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ItemMRP" Then
                GrdTag_ItemMRP = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Qty" Then
                GrdTag_Qty = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Unit" Then
                GrdTag_Unit = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_FreeQty" Then
                GrdTag_FreeQty = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_FreeUnit" Then
                GrdTag_FreeUnit = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_FreeMU" Then
                GrdTag_FreeMU = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            ' Alternate-unit rows are matched the same way, as are their free and conversion
            ' entries further down. Nothing ties related positions together, so a grid containing
            ' "GrdTag_AltQty" but no "GrdTag_AltUnit" updates only GrdTag_AltQty.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_AltQty" Then
                GrdTag_AltQty = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_AltUnit" Then
                GrdTag_AltUnit = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_FreeAU" Then
                GrdTag_FreeAU = KpGridV2.Grid.Rows(RowIndex).Index
            End If


            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ConFAU" Then
                GrdTag_ConFAU = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ConFTypeAU" Then
                GrdTag_ConFTypeAU = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            ' The sub-unit group repeats the alternate-unit pattern, with quantity, unit, free,
            ' conversion and conversion-type rows each located on its own.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_SubQty" Then
                GrdTag_SubQty = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_SubUnit" Then
                GrdTag_SubUnit = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_FreeSU" Then
                GrdTag_FreeSU = KpGridV2.Grid.Rows(RowIndex).Index
            End If


            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ConFSU" Then
                GrdTag_ConFSU = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ConFTypeSU" Then
                GrdTag_ConFTypeSU = KpGridV2.Grid.Rows(RowIndex).Index
            End If


            ' The stored value is the row's place in the grid, not any price held in the row's
            ' cells, so moving a price row changes the field even though its contents stay the
            ' same.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ListPriceAllUnit" Then
                GrdTag_ListPriceAllUnit = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_RatePerUnit" Then
                GrdTag_RatePerUnit = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ListPriceMU" Then
                GrdTag_ListPriceMU = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ListPriceAU" Then
                GrdTag_ListPriceAU = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ListPriceSU" Then
                GrdTag_ListPriceSU = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            ' The whole Tag text must match one of these strings exactly. If a row's tag is
            ' renamed without the string here being changed to match, the corresponding field
            ' silently keeps its old position.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_BCN" Then
                GrdTag_BCN = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            ' The five parameter tags are checked in numeric order. Because each check is
            ' independent, the parameter rows may appear anywhere in the grid, in any order.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Para1" Then
                GrdTag_Para1 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Para2" Then
                GrdTag_Para2 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Para3" Then
                GrdTag_Para3 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Para4" Then
                GrdTag_Para4 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Para5" Then
                GrdTag_Para5 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_PriceCategory" Then
                GrdTag_PriceCategory = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            ' Percentage and amount tags alternate in pairs numbered 1 to 5, followed by the
            ' total. Each member of a pair is found on its own, so GrdTag_Discount1 and
            ' GrdTag_DisAmt1 need not be adjacent rows.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Discount1" Then
                GrdTag_Discount1 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_DisAmt1" Then
                GrdTag_DisAmt1 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Discount2" Then
                GrdTag_Discount2 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_DisAmt2" Then
                GrdTag_DisAmt2 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Discount3" Then
                GrdTag_Discount3 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_DisAmt3" Then
                GrdTag_DisAmt3 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Discount4" Then
                GrdTag_Discount4 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_DisAmt4" Then
                GrdTag_DisAmt4 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Discount5" Then
                GrdTag_Discount5 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_DisAmt5" Then
                GrdTag_DisAmt5 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_TotalDis" Then
                GrdTag_TotalDis = KpGridV2.Grid.Rows(RowIndex).Index
            End If


            ' The markup tags mirror the discount layout: five percentage/amount pairs and a
            ' total, each resolved independently of the others.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_AfterDiscount" Then
                GrdTag_AfterDiscount = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Markup1" Then
                GrdTag_Markup1 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_MarkAmt1" Then
                GrdTag_MarkAmt1 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Markup2" Then
                GrdTag_Markup2 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_MarkAmt2" Then
                GrdTag_MarkAmt2 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Markup3" Then
                GrdTag_Markup3 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_MarkAmt3" Then
                GrdTag_MarkAmt3 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Markup4" Then
                GrdTag_Markup4 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_MarkAmt4" Then
                GrdTag_MarkAmt4 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Markup5" Then
                GrdTag_Markup5 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_MarkAmt5" Then
                GrdTag_MarkAmt5 = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_TotalMrk" Then
                GrdTag_TotalMrk = KpGridV2.Grid.Rows(RowIndex).Index
            End If


            ' The net-price rows for all units and for each unit kind, together with the per-unit
            ' selection row, are located next.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_NetPriceAllUnit" Then
                GrdTag_NetPriceAllUnit = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_PerUnitSelection" Then
                GrdTag_PerUnitSelection = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_NetPriceMU" Then
                GrdTag_NetPriceMU = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_NetPriceAU" Then
                GrdTag_NetPriceAU = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_NetPriceSU" Then
                GrdTag_NetPriceSU = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            ' The string must stay spelled exactly as "GrdTag_AmtBeforTax" for this row to be
            ' found, since the comparison is on the literal text.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_AmtBeforTax" Then
                GrdTag_AmtBeforTax = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_IGSTPer" Then
                GrdTag_IGSTPer = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_IGSTAmt" Then
                GrdTag_IGSTAmt = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_IGSTPer" Then
                GrdTag_IGSTPer = KpGridV2.Grid.Rows(RowIndex).Index
            End If


            ' Each cess percentage and amount tag maps to its own field; none is derived from the
            ' tax rows above.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_CessIGSTPer" Then
                GrdTag_CessIGSTPer = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_CessIGSTAmt" Then
                GrdTag_CessIGSTAmt = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ACessIGSTPer" Then
                GrdTag_ACessIGSTPer = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_ACessIGSTAmt" Then
                GrdTag_ACessIGSTAmt = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_CGSTPer" Then
                GrdTag_CGSTPer = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_CGSTAmt" Then
                GrdTag_CGSTAmt = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_SGSTPer" Then
                GrdTag_SGSTPer = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_SGSTAmt" Then
                GrdTag_SGSTAmt = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            ' The tax summary rows (percentage, type, amount) and the net amount are matched last
            ' among the money-related tags.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_TaxPer" Then
                GrdTag_TaxPer = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_TaxType" Then
                GrdTag_TaxType = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_TaxAmt" Then
                GrdTag_TaxAmt = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_NetAmt" Then
                GrdTag_NetAmt = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_HSNCode" Then
                GrdTag_HSNCode = KpGridV2.Grid.Rows(RowIndex).Index
            End If

            ' The posting, alias and notional rows, and the two structure tags, have no ordering
            ' link to the price or tax rows. A missing tag leaves its field as it was.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_AccountPost" Then
                GrdTag_AccountPost = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_Alias" Then
                GrdTag_Alias = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_NotionalPer" Then
                GrdTag_NotionalPer = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_NotionalAmt" Then
                GrdTag_NotionalAmt = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_DisStructure" Then
                GrdTag_DisStructure = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_MarkStructure" Then
                GrdTag_MarkStructure = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            ' The main-unit and main-quantity tags close the list of names. After the loop, every
            ' field whose tag was found holds a value from 0 to tmpGrdIndex - 1.
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_MainUnit" Then
                GrdTag_MainUnit = KpGridV2.Grid.Rows(RowIndex).Index
            End If
            If KpGridV2.Grid.Rows(RowIndex).Tag = "GrdTag_MainQty" Then
                GrdTag_MainQty = KpGridV2.Grid.Rows(RowIndex).Index
            End If

        Next

    End Sub


End Class
