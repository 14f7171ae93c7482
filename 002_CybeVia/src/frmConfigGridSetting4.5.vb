' Lets the user bring back a hidden field of a grid layout. KpGridV2 holds one settings row per
' column of KpGridV1, while ListBox1 and ListBox2 hold, index by index, the caption and tag name
' of each field that is not shown yet. When Button3 is clicked, the tag name selected in ListBox2
' picks which settings row to unhide and move the cursor to. Every settings row is then copied
' onto its matching KpGridV1 column. Last, the chosen entry is removed from both lists at the same
' index, so the two lists have to stay aligned for the next click to pick a matching pair.
Partial Public Class frmConfigGridSetting4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of work matters. The row is unhidden first and the column layout is rebuilt from
    ''' all rows second, so the newly shown row reaches KpGridV1. The list entries are removed last,
    ''' because removing them changes the selection that the earlier steps read.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' The selected ListBox2 item is matched by its exact text against the GrdTag_ names listed
        ' in the Case lines below.
        Select Case ListBox2.Text
            ' Each GrdTag_ value is used as a row index into KpGridV2, and the loop below pairs
            ' row n with column n of KpGridV1, so these values must be valid column positions.
            Case "GrdTag_ItmName"
                ' Visible has to be set before CurrentCell: a DataGridView refuses to make a cell
                ' in a hidden row current and throws instead.
                KpGridV2.Grid.Rows(GrdTag_ItmName).Visible = True
                ' Moving the current cell to column 0 of the shown row puts the user on that row,
                ' ready to edit its settings next.
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ItmName).Cells(0)
            Case "GrdTag_ItemGRP"
                KpGridV2.Grid.Rows(GrdTag_ItemGRP).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ItemGRP).Cells(0)
            Case "GrdTag_MC"
                KpGridV2.Grid.Rows(GrdTag_MC).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_MC).Cells(0)
            Case "GrdTag_ItemAddFld1"
                ' The three extra-field cases are the only ones that write the caption into cell
                ' 0; every other case keeps whatever cell 0 already held.
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld1).Visible = True
                ' The extra item fields are captioned by the field's name as listed, and typed in the
                ' voucher (Semi-Variable: Enter stops there), as the field is there to take a value.
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld1).Cells(0).Value = ListBox1.Text
                ' Cell 5 is not copied to KpGridV1 by the loop below, so this value lives only in
                ' the settings row.
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld1).Cells(5).Value = "Semi-Variable"
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ItemAddFld1).Cells(0)
            ' The steps are the same as for the first extra field. Because the caption comes from
            ' ListBox1.Text at click time, the column is named by the text selected in ListBox1,
            ' not by the tag name in ListBox2.
            Case "GrdTag_ItemAddFld2"
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld2).Visible = True
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld2).Cells(0).Value = ListBox1.Text
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld2).Cells(5).Value = "Semi-Variable"
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ItemAddFld2).Cells(0)
            Case "GrdTag_ItemAddFld3"
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld3).Visible = True
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld3).Cells(0).Value = ListBox1.Text
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld3).Cells(5).Value = "Semi-Variable"
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ItemAddFld3).Cells(0)
            ' From here on, apart from the first discount, each case only unhides its row and
            ' moves the cursor there, leaving every cell value in that row as it was.
            Case "GrdTag_ItemMRP"
                KpGridV2.Grid.Rows(GrdTag_ItemMRP).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ItemMRP).Cells(0)
            Case "GrdTag_Qty"
                KpGridV2.Grid.Rows(GrdTag_Qty).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Qty).Cells(0)
            Case "GrdTag_FreeQty"
                KpGridV2.Grid.Rows(GrdTag_FreeQty).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_FreeQty).Cells(0)
            Case "GrdTag_Unit"
                KpGridV2.Grid.Rows(GrdTag_Unit).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Unit).Cells(0)
            Case "GrdTag_FreeMU"
                KpGridV2.Grid.Rows(GrdTag_FreeMU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_FreeMU).Cells(0)
            Case "GrdTag_ItemSrno"
                KpGridV2.Grid.Rows(GrdTag_ItemSrno).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ItemSrno).Cells(0)
            Case "GrdTag_AltQty"
                KpGridV2.Grid.Rows(GrdTag_AltQty).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_AltQty).Cells(0)
            Case "GrdTag_AltUnit"
                KpGridV2.Grid.Rows(GrdTag_AltUnit).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_AltUnit).Cells(0)
            Case "GrdTag_FreeAU"
                KpGridV2.Grid.Rows(GrdTag_FreeAU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_FreeAU).Cells(0)
            Case "GrdTag_ConFAU"
                KpGridV2.Grid.Rows(GrdTag_ConFAU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ConFAU).Cells(0)
            Case "GrdTag_ConFTypeAU"
                KpGridV2.Grid.Rows(GrdTag_ConFTypeAU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ConFTypeAU).Cells(0)
            Case "GrdTag_SubQty"
                KpGridV2.Grid.Rows(GrdTag_SubQty).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_SubQty).Cells(0)
            Case "GrdTag_SubUnit"
                KpGridV2.Grid.Rows(GrdTag_SubUnit).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_SubUnit).Cells(0)
            Case "GrdTag_FreeSU"
                KpGridV2.Grid.Rows(GrdTag_FreeSU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_FreeSU).Cells(0)
            Case "GrdTag_ConFSU"
                KpGridV2.Grid.Rows(GrdTag_ConFSU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ConFSU).Cells(0)
            Case "GrdTag_ConFTypeSU"
                KpGridV2.Grid.Rows(GrdTag_ConFTypeSU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ConFTypeSU).Cells(0)
            Case "GrdTag_ListPriceAllUnit"
                KpGridV2.Grid.Rows(GrdTag_ListPriceAllUnit).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ListPriceAllUnit).Cells(0)
            Case "GrdTag_RatePerUnit"
                KpGridV2.Grid.Rows(GrdTag_RatePerUnit).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_RatePerUnit).Cells(0)
            Case "GrdTag_ListPriceMU"
                KpGridV2.Grid.Rows(GrdTag_ListPriceMU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ListPriceMU).Cells(0)
            Case "GrdTag_ListPriceAU"
                KpGridV2.Grid.Rows(GrdTag_ListPriceAU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ListPriceAU).Cells(0)
            Case "GrdTag_ListPriceSU"
                KpGridV2.Grid.Rows(GrdTag_ListPriceSU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ListPriceSU).Cells(0)
            Case "GrdTag_BCN"
                KpGridV2.Grid.Rows(GrdTag_BCN).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_BCN).Cells(0)
            Case "GrdTag_ItemMultiPriceName"
                KpGridV2.Grid.Rows(GrdTag_ItemMultiPriceName).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ItemMultiPriceName).Cells(0)
            Case "GrdTag_Para1"
                KpGridV2.Grid.Rows(GrdTag_Para1).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Para1).Cells(0)
            Case "GrdTag_Para2"
                KpGridV2.Grid.Rows(GrdTag_Para2).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Para2).Cells(0)
            Case "GrdTag_Para3"
                KpGridV2.Grid.Rows(GrdTag_Para3).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Para3).Cells(0)
            Case "GrdTag_Para4"
                KpGridV2.Grid.Rows(GrdTag_Para4).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Para4).Cells(0)
            Case "GrdTag_Para5"
                KpGridV2.Grid.Rows(GrdTag_Para5).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Para5).Cells(0)
            Case "GrdTag_PriceCategory"
                KpGridV2.Grid.Rows(GrdTag_PriceCategory).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_PriceCategory).Cells(0)

            ' The first discount is the only row outside the extra fields whose cell 5 is set to
            ' Semi-Variable when shown; its caption in cell 0 is left unchanged.
            Case "GrdTag_Discount1"
                KpGridV2.Grid.Rows(GrdTag_Discount1).Visible = True
                KpGridV2.Grid.Rows(GrdTag_Discount1).Cells(5).Value = "Semi-Variable"
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Discount1).Cells(0)
            ' Showing a discount percentage does not unhide its amount row. Each name in ListBox2
            ' controls only its own row, so each must be picked separately.
            Case "GrdTag_DisAmt1"
                KpGridV2.Grid.Rows(GrdTag_DisAmt1).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_DisAmt1).Cells(0)

            ' Discounts 2 to 5 and their amounts do not touch cell 5, so whatever value the row
            ' already held there is kept.
            Case "GrdTag_Discount2"
                KpGridV2.Grid.Rows(GrdTag_Discount2).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Discount2).Cells(0)
            Case "GrdTag_DisAmt2"
                KpGridV2.Grid.Rows(GrdTag_DisAmt2).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_DisAmt2).Cells(0)

            Case "GrdTag_Discount3"
                KpGridV2.Grid.Rows(GrdTag_Discount3).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Discount3).Cells(0)
            Case "GrdTag_DisAmt3"
                KpGridV2.Grid.Rows(GrdTag_DisAmt3).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_DisAmt3).Cells(0)

            Case "GrdTag_Discount4"
                KpGridV2.Grid.Rows(GrdTag_Discount4).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Discount4).Cells(0)
            Case "GrdTag_DisAmt4"
                KpGridV2.Grid.Rows(GrdTag_DisAmt4).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_DisAmt4).Cells(0)

            Case "GrdTag_Discount5"
                KpGridV2.Grid.Rows(GrdTag_Discount5).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Discount5).Cells(0)
            Case "GrdTag_DisAmt5"
                KpGridV2.Grid.Rows(GrdTag_DisAmt5).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_DisAmt5).Cells(0)
            Case "GrdTag_TotalDis"
                KpGridV2.Grid.Rows(GrdTag_TotalDis).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_TotalDis).Cells(0)
            Case "GrdTag_AfterDiscount"
                KpGridV2.Grid.Rows(GrdTag_AfterDiscount).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_AfterDiscount).Cells(0)


            ' The markup rows work like the discounts: percentage and amount rows numbered 1 to 5,
            ' each unhidden on its own.
            Case "GrdTag_Markup1"
                KpGridV2.Grid.Rows(GrdTag_Markup1).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Markup1).Cells(0)
            Case "GrdTag_MarkAmt1"
                KpGridV2.Grid.Rows(GrdTag_MarkAmt1).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_MarkAmt1).Cells(0)

            Case "GrdTag_Markup2"
                KpGridV2.Grid.Rows(GrdTag_Markup2).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Markup2).Cells(0)
            Case "GrdTag_MarkAmt2"
                KpGridV2.Grid.Rows(GrdTag_MarkAmt2).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_MarkAmt2).Cells(0)
            Case "GrdTag_Markup3"
                KpGridV2.Grid.Rows(GrdTag_Markup3).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Markup3).Cells(0)
            Case "GrdTag_MarkAmt3"
                KpGridV2.Grid.Rows(GrdTag_MarkAmt3).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_MarkAmt3).Cells(0)
            Case "GrdTag_Markup4"
                KpGridV2.Grid.Rows(GrdTag_Markup4).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Markup4).Cells(0)
            Case "GrdTag_MarkAmt4"
                KpGridV2.Grid.Rows(GrdTag_MarkAmt4).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_MarkAmt4).Cells(0)
            Case "GrdTag_Markup5"
                KpGridV2.Grid.Rows(GrdTag_Markup5).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Markup5).Cells(0)
            Case "GrdTag_MarkAmt5"
                KpGridV2.Grid.Rows(GrdTag_MarkAmt5).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_MarkAmt5).Cells(0)

            ' The totals and net-price rows follow the same two steps and carry no values of their
            ' own from this handler.
            Case "GrdTag_TotalMrk"
                KpGridV2.Grid.Rows(GrdTag_TotalMrk).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_TotalMrk).Cells(0)
            Case "GrdTag_NetPriceAllUnit"
                KpGridV2.Grid.Rows(GrdTag_NetPriceAllUnit).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_NetPriceAllUnit).Cells(0)
            Case "GrdTag_PerUnitSelection"
                KpGridV2.Grid.Rows(GrdTag_PerUnitSelection).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_PerUnitSelection).Cells(0)
            Case "GrdTag_NetPriceMU"
                KpGridV2.Grid.Rows(GrdTag_NetPriceMU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_NetPriceMU).Cells(0)
            Case "GrdTag_NetPriceAU"
                KpGridV2.Grid.Rows(GrdTag_NetPriceAU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_NetPriceAU).Cells(0)
            Case "GrdTag_NetPriceSU"
                KpGridV2.Grid.Rows(GrdTag_NetPriceSU).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_NetPriceSU).Cells(0)

            ' From this point the tax rows are shown one at a time as well. Nothing here shows a
            ' percentage and its amount together.
            Case "GrdTag_AmtBeforTax"
                KpGridV2.Grid.Rows(GrdTag_AmtBeforTax).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_AmtBeforTax).Cells(0)

            Case "GrdTag_IGSTPer"
                KpGridV2.Grid.Rows(GrdTag_IGSTPer).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_IGSTPer).Cells(0)
            Case "GrdTag_IGSTAmt"
                KpGridV2.Grid.Rows(GrdTag_IGSTAmt).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_IGSTAmt).Cells(0)
            Case "GrdTag_IGSTPer"
                KpGridV2.Grid.Rows(GrdTag_IGSTPer).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_IGSTPer).Cells(0)
            Case "GrdTag_CessIGSTPer"
                KpGridV2.Grid.Rows(GrdTag_CessIGSTPer).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_CessIGSTPer).Cells(0)
            Case "GrdTag_CessIGSTAmt"
                KpGridV2.Grid.Rows(GrdTag_CessIGSTAmt).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_CessIGSTAmt).Cells(0)
            Case "GrdTag_ACessIGSTPer"
                KpGridV2.Grid.Rows(GrdTag_ACessIGSTPer).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ACessIGSTPer).Cells(0)
            Case "GrdTag_ACessIGSTAmt"
                KpGridV2.Grid.Rows(GrdTag_ACessIGSTAmt).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ACessIGSTAmt).Cells(0)


            ' CGST and SGST rows are independent too; showing the CGST percentage leaves the SGST
            ' rows hidden until they are chosen.
            Case "GrdTag_CGSTPer"
                KpGridV2.Grid.Rows(GrdTag_CGSTPer).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_CGSTPer).Cells(0)
            Case "GrdTag_CGSTAmt"
                KpGridV2.Grid.Rows(GrdTag_CGSTAmt).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_CGSTAmt).Cells(0)


            Case "GrdTag_SGSTPer"
                KpGridV2.Grid.Rows(GrdTag_SGSTPer).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_SGSTPer).Cells(0)
            Case "GrdTag_SGSTAmt"
                KpGridV2.Grid.Rows(GrdTag_SGSTAmt).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_SGSTAmt).Cells(0)

            Case "GrdTag_TaxPer"
                KpGridV2.Grid.Rows(GrdTag_TaxPer).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_TaxPer).Cells(0)
            Case "GrdTag_TaxType"
                KpGridV2.Grid.Rows(GrdTag_TaxType).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_TaxType).Cells(0)
            Case "GrdTag_TaxAmt"
                KpGridV2.Grid.Rows(GrdTag_TaxAmt).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_TaxAmt).Cells(0)
            Case "GrdTag_NetAmt"
                KpGridV2.Grid.Rows(GrdTag_NetAmt).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_NetAmt).Cells(0)
            Case "GrdTag_HSNCode"
                KpGridV2.Grid.Rows(GrdTag_HSNCode).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_HSNCode).Cells(0)
            Case "GrdTag_AccountPost"
                KpGridV2.Grid.Rows(GrdTag_AccountPost).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_AccountPost).Cells(0)

            Case "GrdTag_Alias"
                KpGridV2.Grid.Rows(GrdTag_Alias).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_Alias).Cells(0)
            Case "GrdTag_ItemMasterAlias"
                KpGridV2.Grid.Rows(GrdTag_ItemMasterAlias).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_ItemMasterAlias).Cells(0)
            Case "GrdTag_NotionalPer"
                KpGridV2.Grid.Rows(GrdTag_NotionalPer).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_NotionalPer).Cells(0)
            Case "GrdTag_NotionalAmt"
                KpGridV2.Grid.Rows(GrdTag_NotionalAmt).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_NotionalAmt).Cells(0)


            ' The structure rows change only their visibility; cell values stay as they are.
            Case "GrdTag_DisStructure"
                KpGridV2.Grid.Rows(GrdTag_DisStructure).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_DisStructure).Cells(0)
            Case "GrdTag_MarkStructure"
                KpGridV2.Grid.Rows(GrdTag_MarkStructure).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_MarkStructure).Cells(0)


            Case "GrdTag_MainUnit"
                KpGridV2.Grid.Rows(GrdTag_MainUnit).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_MainUnit).Cells(0)
            Case "GrdTag_MainQty"
                KpGridV2.Grid.Rows(GrdTag_MainQty).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_MainQty).Cells(0)


            ' Any tag name that ListBox2 can hold needs its own Case. If none matches, no row is
            ' shown, yet the loop and the list removals below still run, so the entry leaves both
            ' lists without appearing in the grid.
            Case "GrdTag_TrackingID"
                KpGridV2.Grid.Rows(GrdTag_TrackingID).Visible = True
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(GrdTag_TrackingID).Cells(0)
        End Select
        ' j keeps ListBox1's selected position so it can be applied to ListBox2 once ListBox1 has
        ' changed.
        Dim j As Integer
        Dim i As Integer = 0
        ' The loop runs over KpGridV1's columns rather than KpGridV2's rows. KpGridV2 therefore
        ' needs at least ColumnCount rows, or Rows(i) fails, and any rows past that count are
        ' ignored.
        For i = 0 To KpGridV1.Grid.ColumnCount - 1
            ' The column name comes from cell 0. For an extra field, this is the ListBox1 caption
            ' written a moment ago.
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            ' Cell 1 is converted implicitly to the Integer width. For example, a cell holding 80
            ' makes the column 80 pixels wide. A value that cannot convert raises an error here,
            ' partway through the loop.
            KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
            ' Column visibility follows row visibility for every column, not just the one chosen.
            ' The row just unhidden makes its column appear, and rows hidden elsewhere hide theirs
            ' in the same pass.
            KpGridV1.Grid.Columns(i).Visible = KpGridV2.Grid.Rows(i).Visible
            ' A row's Visible state is not a cell value, so it is written back into cell 3. This
            ' lets the row's own data carry the setting.
            KpGridV2.Grid.Rows(i).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            ' The tag is copied from cell 4 as the object it holds, with no conversion.
            KpGridV1.Grid.Columns(i).Tag = KpGridV2.Grid.Rows(i).Cells(4).Value
        Next
        ' This is read before any removal, because removing the selected item from ListBox1
        ' changes its selection and SelectedIndex would no longer point at the chosen position.
        j = ListBox1.SelectedIndex
        ListBox1.Items.Remove(ListBox1.SelectedItem)
        ' ListBox2 is selected by ListBox1's old position. For example, picking the third entry
        ' gives j = 2: ListBox1 drops its item 2, then ListBox2 selects and drops its own item 2.
        ' Both lists shift their later entries up by one and stay paired.
        ListBox2.SelectedIndex = j
        ListBox2.Items.Remove(ListBox2.SelectedItem)
        ' Focus returns to the settings grid, where CurrentCell already sits on the row just
        ' shown, so typing goes straight into that row.
        KpGridV2.Focus()
    End Sub

End Class
