' Builds two parallel list boxes from the GridSetting rows of the current series. ListBox1 gets
' the text shown for each column and ListBox2 gets its GridID at the same index. Rows are read in
' SrNo order, and one If/ElseIf chain decides for each row whether it is left out, added because a
' configuration flag enables it, or added only because its Visible column is False. Discount and
' markup structures are loaded once before the loop, so that only the slot matching the configured
' count is listed.
Imports ADODB
Partial Public Class frmConfigGridSetting3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends to ListBox1 and ListBox2 without clearing them first, so a second call lists each
    ''' qualifying row again. The tmp* flags, udtMasterConfigAddFld and GlobalConstant settings it
    ''' reads must be set before the call.
    ''' </summary>
    Private Sub SetupGrid_Trans()
        Dim chkbox As New System.Windows.Forms.DataGridViewCheckBoxColumn
        Dim cmbbox As New System.Windows.Forms.DataGridViewTextBoxColumn
        chkbox.HeaderText = "Select Items"
        cmbbox.HeaderText = "Field Type"
        Dim i As Integer = 0
        Dim rsSupp As New Recordset
        rsSupp.CursorLocation = CursorLocationEnum.adUseClient

        ' Rows come back ordered by SrNo, which fixes the order of entries in both list boxes.
        ' tmpSeriesCode goes into the SQL text as it is, without quotes, so it must already be a
        ' literal the SeriesCode column can compare against.
        rsSupp = C_EQ.RunSqlQueryReturn("select * from GridSetting where [SeriesCode] = " & tmpSeriesCode & "  order by SrNo", 1)
        Dim FNo As Integer = 0


        Dim udtConfInv As MasterStuctures.udtConfigInventory
        udtConfInv = LoadConfigInventry(1)

        Dim DisDet As GALRAZO.MasterConfig.udtMasterDisStruc
        Dim MkDet As GALRAZO.MasterConfig.udtMasterDisStruc

        ' DisDet.MaxNo and MkDet.MaxNo, from the structures loaded for tmpItemDis_Acc and
        ' tmpItemMark_Acc, choose which single Discount and Markup slot is listed further down.
        DisDet = C_MConfig.LoadDisStruct(tmpItemDis_Acc)
        MkDet = C_MConfig.LoadDisStruct(tmpItemMark_Acc)
        ' The loop ends at EOF, so an empty result leaves both list boxes unchanged.
        Do While Not rsSupp.EOF
            ' Branches with empty bodies act as exclusions. ElseIf stops at the first match, so a
            ' row caught here gets no entry and never reaches the adding branches or the Visible
            ' test below, which makes their order matter. GrdTag_MainQty, GrdTag_MainUnit,
            ' GrdTag_AccountPost, GrdTag_PriceCategory, GrdTag_FreeAU, GrdTag_FreeSU and the two
            ' structure tags are never listed. GrdTag_FreeMU is dropped only when free quantity in
            ' vouchers is off; otherwise it falls through to the Visible test.
            If GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = False And rsSupp.Fields("GridID").Value = "GrdTag_MC" Then
            ElseIf rsSupp.Fields("GridID").Value = "GrdTag_AccountPost" Then
            ElseIf rsSupp.Fields("GridID").Value = "GrdTag_PriceCategory" Then
            ElseIf GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = False And rsSupp.Fields("GridID").Value = "GrdTag_FreeMU" Then
            ElseIf rsSupp.Fields("GridID").Value = "GrdTag_FreeAU" Then
            ElseIf rsSupp.Fields("GridID").Value = "GrdTag_FreeSU" Then
            ElseIf tmpItemNotionalField = False And (rsSupp.Fields("GridID").Value = "GrdTag_NotionalPer" Or rsSupp.Fields("GridID").Value = "GrdTag_NotionalAmt") Then
            ElseIf rsSupp.Fields("GridID").Value = "GrdTag_DisStructure" Or rsSupp.Fields("GridID").Value = "GrdTag_DisStructure" Then
            ElseIf rsSupp.Fields("GridID").Value = "GrdTag_MarkStructure" Or rsSupp.Fields("GridID").Value = "GrdTag_MarkStructure" Then
            ElseIf rsSupp.Fields("GridID").Value = "GrdTag_MainUnit" Or rsSupp.Fields("GridID").Value = "GrdTag_MainUnit" Then
            ElseIf rsSupp.Fields("GridID").Value = "GrdTag_MainQty" Or rsSupp.Fields("GridID").Value = "GrdTag_MainQty" Then
            ElseIf (tmpItemDisc = False And tmpItemMarkup = False) And (rsSupp.Fields("GridID").Value = "GrdTag_AfterDiscount" Or rsSupp.Fields("GridID").Value = "GrdTag_ListPriceAllUnit" Or rsSupp.Fields("GridID").Value = "GrdTag_ListPriceMU" Or rsSupp.Fields("GridID").Value = "GrdTag_ListPriceAU" Or rsSupp.Fields("GridID").Value = "GrdTag_ListPriceSU") Then
            ElseIf (udtMasterConfigAddFld.EnableMultiline = False Or tmpItemAddFld = False) And (rsSupp.Fields("GridID").Value = "GrdTag_ItemAddFld1" Or rsSupp.Fields("GridID").Value = "GrdTag_ItemAddFld2" Or rsSupp.Fields("GridID").Value = "GrdTag_ItemAddFld3") Then
            ElseIf tmpItemDisc = False And (rsSupp.Fields("GridID").Value = "GrdTag_Discount1" Or rsSupp.Fields("GridID").Value = "GrdTag_Discount2" Or rsSupp.Fields("GridID").Value = "GrdTag_Discount3" Or rsSupp.Fields("GridID").Value = "GrdTag_Discount4" Or rsSupp.Fields("GridID").Value = "GrdTag_Discount5") Then
            ElseIf tmpItemDisc = False And (rsSupp.Fields("GridID").Value = "GrdTag_DisAmt1" Or rsSupp.Fields("GridID").Value = "GrdTag_DisAmt2" Or rsSupp.Fields("GridID").Value = "GrdTag_DisAmt3" Or rsSupp.Fields("GridID").Value = "GrdTag_DisAmt4" Or rsSupp.Fields("GridID").Value = "GrdTag_DisAmt5" Or rsSupp.Fields("GridID").Value = "GrdTag_TotalDis") Then
            ElseIf tmpItemMarkup = False And (rsSupp.Fields("GridID").Value = "GrdTag_Markup1" Or rsSupp.Fields("GridID").Value = "GrdTag_Markup2" Or rsSupp.Fields("GridID").Value = "GrdTag_Markup3" Or rsSupp.Fields("GridID").Value = "GrdTag_Markup4" Or rsSupp.Fields("GridID").Value = "GrdTag_Markup5" Or rsSupp.Fields("GridID").Value = "GrdTag_TotalMrk") Then
            ElseIf tmpItemMarkup = False And (rsSupp.Fields("GridID").Value = "GrdTag_MarkAmt1" Or rsSupp.Fields("GridID").Value = "GrdTag_MarkAmt2" Or rsSupp.Fields("GridID").Value = "GrdTag_MarkAmt3" Or rsSupp.Fields("GridID").Value = "GrdTag_MarkAmt4" Or rsSupp.Fields("GridID").Value = "GrdTag_MarkAmt5") Then
            ElseIf tmpItemDisc = False And (rsSupp.Fields("GridID").Value = "GrdTag_BCN" Or rsSupp.Fields("GridID").Value = "GrdTag_Para1" Or rsSupp.Fields("GridID").Value = "GrdTag_Para2" Or rsSupp.Fields("GridID").Value = "GrdTag_Para3" Or rsSupp.Fields("GridID").Value = "GrdTag_Para4" Or rsSupp.Fields("GridID").Value = "GrdTag_Para5") Then
                'I DID THIS BECAUSE INSTEAD OF ADDITIONAL FIELDS WE ARE USING THIS THING
            ElseIf tmpItemMRP = False And rsSupp.Fields("GridID").Value = "GrdTag_ItemMRP" Then
            ElseIf GlobalConstant.ConfInventoryVij.AltUnit = False And (rsSupp.Fields("GridID").Value = "GrdTag_AltQty" Or rsSupp.Fields("GridID").Value = "GrdTag_ConFAU" Or rsSupp.Fields("GridID").Value = "GrdTag_ConFTypeAU" Or rsSupp.Fields("GridID").Value = "GrdTag_AltUnit" Or rsSupp.Fields("GridID").Value = "GrdTag_ListPriceAU" Or rsSupp.Fields("GridID").Value = "GrdTag_NetPriceAU") Then
            ElseIf GlobalConstant.ConfInventoryVij.SubUnit = False And (rsSupp.Fields("GridID").Value = "GrdTag_SubQty" Or rsSupp.Fields("GridID").Value = "GrdTag_ConFSU" Or rsSupp.Fields("GridID").Value = "GrdTag_ConFTypeSU" Or rsSupp.Fields("GridID").Value = "GrdTag_SubUnit" Or rsSupp.Fields("GridID").Value = "GrdTag_ListPriceSU" Or rsSupp.Fields("GridID").Value = "GrdTag_NetPriceSU") Then
            ElseIf tmpItemGroup = False And rsSupp.Fields("GridID").Value = "GrdTag_ItemGRP" Then
            ElseIf rsSupp.Fields("GridID").Value = "GrdTag_MC" Then
                ' GrdTag_MC reaches this point only when the first branch did not drop it, and the
                ' inner test repeats that flag. The row is listed whatever its Visible value.
                If GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True Then
                    ' Caption and GridID are always added as a pair, so both lists keep the same
                    ' length and stay aligned by index; adding to only one would misalign every
                    ' later entry.
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                End If
            ElseIf tmpItemAddFld = True And (rsSupp.Fields("GridID").Value = "GrdTag_ItemAddFld1" Or rsSupp.Fields("GridID").Value = "GrdTag_ItemAddFld2" Or rsSupp.Fields("GridID").Value = "GrdTag_ItemAddFld3") Then
                ' Reached only when tmpItemAddFld is True and EnableMultiline is not False, since
                ' the exclusion above drops these tags otherwise. NoofAddFld limits which GridIDs
                ' pass: 1 admits only GrdTag_ItemAddFld1, 2 admits 1 and 2, 3 admits all three,
                ' and any other count lists none. The shown text comes from AFields, with the
                ' stored Caption picking the index: for example, "Item AdFld2" gives
                ' AFields(1).Caption. Visible is not checked.
                If udtMasterConfigAddFld.NoofAddFld = 1 And rsSupp.Fields("GridID").Value = "GrdTag_ItemAddFld1" Then
                    If rsSupp.Fields("Caption").Value = "Item AdFld1" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(0).Caption)
                        ' GridID still comes from the row, so ListBox2 holds the GrdTag_ItemAddFld
                        ' value while ListBox1 shows the configured field name.
                        ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                    End If
                    If rsSupp.Fields("Caption").Value = "Item AdFld2" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(1).Caption)
                        ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                    End If
                    If rsSupp.Fields("Caption").Value = "Item AdFld3" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(2).Caption)
                        ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                    End If
                ElseIf udtMasterConfigAddFld.NoofAddFld = 2 And (rsSupp.Fields("GridID").Value = "GrdTag_ItemAddFld1" Or rsSupp.Fields("GridID").Value = "GrdTag_ItemAddFld2") Then
                    ' With two fields, GrdTag_ItemAddFld3 rows fail this test and are not listed.
                    If rsSupp.Fields("Caption").Value = "Item AdFld1" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(0).Caption)
                        ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                    End If
                    If rsSupp.Fields("Caption").Value = "Item AdFld2" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(1).Caption)
                        ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                    End If
                    If rsSupp.Fields("Caption").Value = "Item AdFld3" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(2).Caption)
                        ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                    End If
                ElseIf udtMasterConfigAddFld.NoofAddFld = 3 Then
                    ' With three fields no GridID filter applies, and only the stored Caption text
                    ' decides the AFields index; a Caption matching none of the three strings adds
                    ' nothing.
                    If rsSupp.Fields("Caption").Value = "Item AdFld1" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(0).Caption)
                        ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                    End If
                    If rsSupp.Fields("Caption").Value = "Item AdFld2" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(1).Caption)
                        ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                    End If
                    If rsSupp.Fields("Caption").Value = "Item AdFld3" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(2).Caption)
                        ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
                    End If
                End If
            ElseIf tmpItemDisc = True And (rsSupp.Fields("GridID").Value = "GrdTag_Discount1" Or rsSupp.Fields("GridID").Value = "GrdTag_Discount2" Or rsSupp.Fields("GridID").Value = "GrdTag_Discount3" Or rsSupp.Fields("GridID").Value = "GrdTag_Discount4" Or rsSupp.Fields("GridID").Value = "GrdTag_Discount5") Then

                ' Only the discount slot whose number equals DisDet.MaxNo is listed. With MaxNo =
                ' 3, Discount1, 2, 4 and 5 match no inner test and are dropped, while
                ' GrdTag_Discount3 is added regardless of Visible. A MaxNo outside 1 to 5 lists
                ' none.
                If DisDet.MaxNo = 1 And rsSupp.Fields("GridID").Value = "GrdTag_Discount1" Then
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)

                ElseIf DisDet.MaxNo = 2 And rsSupp.Fields("GridID").Value = "GrdTag_Discount2" Then
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)

                ElseIf DisDet.MaxNo = 3 And rsSupp.Fields("GridID").Value = "GrdTag_Discount3" Then
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)

                ElseIf DisDet.MaxNo = 4 And rsSupp.Fields("GridID").Value = "GrdTag_Discount4" Then
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)

                ElseIf DisDet.MaxNo = 5 And rsSupp.Fields("GridID").Value = "GrdTag_Discount5" Then

                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)



                End If
            ElseIf tmpItemMarkup = True And (rsSupp.Fields("GridID").Value = "GrdTag_Markup1" Or rsSupp.Fields("GridID").Value = "GrdTag_Markup2" Or rsSupp.Fields("GridID").Value = "GrdTag_Markup3" Or rsSupp.Fields("GridID").Value = "GrdTag_Markup4" Or rsSupp.Fields("GridID").Value = "GrdTag_Markup5") Then

                ' Follows the same rule as discounts, driven by MkDet.MaxNo: with MaxNo = 2, only
                ' GrdTag_Markup2 is listed. GrdTag_TotalMrk is not part of this branch, so when
                ' tmpItemMarkup is True it goes on to the Visible test.
                If MkDet.MaxNo = 1 And rsSupp.Fields("GridID").Value = "GrdTag_Markup1" Then
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)

                ElseIf MkDet.MaxNo = 2 And rsSupp.Fields("GridID").Value = "GrdTag_Markup2" Then
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)


                ElseIf MkDet.MaxNo = 3 And rsSupp.Fields("GridID").Value = "GrdTag_Markup3" Then
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)


                ElseIf MkDet.MaxNo = 4 And rsSupp.Fields("GridID").Value = "GrdTag_Markup4" Then
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)


                ElseIf MkDet.MaxNo = 5 And rsSupp.Fields("GridID").Value = "GrdTag_Markup5" Then
                    ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                    ListBox2.Items.Add(rsSupp.Fields("GridID").Value)

                End If
            ElseIf tmpItemMRP = True And rsSupp.Fields("GridID").Value = "GrdTag_ItemMRP" Then
                ' Once enabled, MRP is listed without the Visible test that fall-through rows
                ' need.
                ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
            ElseIf GlobalConstant.ConfInventoryVij.AltUnit = True And (rsSupp.Fields("GridID").Value = "GrdTag_AltQty" Or rsSupp.Fields("GridID").Value = "GrdTag_ConFAU" Or rsSupp.Fields("GridID").Value = "GrdTag_ConFTypeAU" Or rsSupp.Fields("GridID").Value = "GrdTag_AltUnit" Or rsSupp.Fields("GridID").Value = "GrdTag_ListPriceAU") Then
                ' Alternate-unit columns are listed without the Visible test. GrdTag_NetPriceAU is
                ' not in this set, so with AltUnit on it appears only if its Visible is False.
                ' GrdTag_ListPriceAU can still have been dropped earlier when both tmpItemDisc and
                ' tmpItemMarkup are False.
                ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
            ElseIf GlobalConstant.ConfInventoryVij.SubUnit = True And (rsSupp.Fields("GridID").Value = "GrdTag_SubQty" Or rsSupp.Fields("GridID").Value = "GrdTag_ConFSU" Or rsSupp.Fields("GridID").Value = "GrdTag_ConFTypeSU" Or rsSupp.Fields("GridID").Value = "GrdTag_SubUnit" Or rsSupp.Fields("GridID").Value = "GrdTag_ListPriceSU") Then
                ' Mirrors the alternate-unit branch for sub units, with GrdTag_NetPriceSU likewise
                ' left to the Visible test.
                ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
            ElseIf tmpItemGroup = True And rsSupp.Fields("GridID").Value = "GrdTag_ItemGRP" Then
                ' Item group is listed when tmpItemGroup is True, again without checking Visible.
                ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
            ElseIf rsSupp.Fields("Visible").Value = False Then
                ' Catch-all for rows that no earlier branch matched: such a row is listed only
                ' when its stored Visible flag is False. Examples that end up here are
                ' GrdTag_DisAmt1 with tmpItemDisc True and GrdTag_FreeMU with free quantity
                ' enabled.
                ListBox1.Items.Add(rsSupp.Fields("Caption").Value)
                ListBox2.Items.Add(rsSupp.Fields("GridID").Value)
            End If
            i += 1
            ' Excluded rows fall straight through to this line, so MoveNext runs for every row and
            ' the loop advances to EOF.
            rsSupp.MoveNext()
        Loop
    End Sub

End Class
